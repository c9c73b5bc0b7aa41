''' <summary>
''' Cash in another currency: the amount is taken in Monex1 or Monex2, its total goes to
''' lblespecial1 or lblespecial2 and its value in the local currency to lblespecial.
''' </summary>
Partial Public Class tpay_moneydif
    Inherits PagoMedioDialogo

    ''' <summary>
    ''' Origen 0 Pagos, 2 PagoCtrl, 3 Egresosmultip; ExactoN 1 pays the whole total; NMoneda 1 or 2
    ''' is the currency, 0 lets it be chosen and starts with Monex1.
    ''' </summary>
    Friend Sub SerieAcciLocalDepTrans(ByVal NOrigen As Short, ByVal ExactoN As Short, ByVal Final As Double, ByVal Pagado As Double, ByVal NLista As String, ByVal NMoneda As Integer)
        ConReferencia = False
        Dim Divisa As Integer = If(NMoneda = 2, 2, 1)
        Preparar(If(NOrigen = 0, "Pagos", If(NOrigen = 2, "PagoCtrl", "Egresosmultip")), "especial", "especial", NLista, ExactoN = 1, Final, Pagado, Divisa, DevMedioPagoSTR(5))
        If NMoneda = 0 Then LblMoneda.Text = Monex1.ToString & " / " & Monex2.ToString
        CmbDivisa.Items.Clear()
        CmbDivisa.Items.AddRange({Monex1.ToString, Monex2.ToString})
        CmbDivisa.SelectedIndex = Divisa - 1
        CmbDivisa.Enabled = (NMoneda = 0)
    End Sub

    Private Sub CmbDivisa_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbDivisa.SelectedIndexChanged
        If Not CmbDivisa.Focused Then Exit Sub
        Moneda = CmbDivisa.SelectedIndex + 1
    End Sub

    Protected Overrides Function LineaDetalle(ByVal Monto As Double, ByVal Referencia As String) As String
        Return DevMonedaSTR(Moneda) & "*" & My_Formati(PriceInDifMoneyUPS(Monto, Tasa()), decTot) & "*" & My_Formati(Monto, decTot) & "|"
    End Function

    Protected Overrides Sub Escribir(ByVal Monto As Double, ByVal Referencia As String)
        If Origen = "Egresosmultip" Then
            MyBase.Escribir(Monto, Referencia)
            Exit Sub
        End If
        ' Each line holds its currency, its local value and its amount in that currency.
        Dim NuevaLista As String = LineaDetalle(Monto, Referencia)
        If Not Exacto Then NuevaLista = Lista & NuevaLista
        Dim Local As Double = 0, Divisas() As Double = {0, 0, 0}
        For Each Linea As String In Split(NuevaLista, "|")
            Dim Campos() As String = Split(Linea, "*")
            If UBound(Campos) >= 2 AndAlso IsNumeric(Campos(1)) Then
                Local += CDbl(Campos(1))
                Divisas(DevMonedaID(Campos(0)) Mod 3) += CDbl(Campos(2))
            End If
        Next
        Poner("lbldet_especial", NuevaLista)
        Poner("lblespecial", My_Formati(Local, decTot, 1))
        Poner("lblespecial1", My_Formati(Divisas(1), decTot, 1))
        Poner("lblespecial2", My_Formati(Divisas(2), decTot, 1))
    End Sub
End Class
