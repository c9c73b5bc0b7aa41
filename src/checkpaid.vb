''' <summary>
''' Cash or VAT retention paid on a payment screen: the amount replaces the one of that means. The
''' retention number goes to the retention label's Tag.
''' </summary>
Partial Public Class checkpaid
    Inherits PagoMedioDialogo

    ''' <summary>
    ''' Medio 0 is cash, 9 the VAT retention; Origen 0 Pagos, 1 PagoCtrl, 2 Egresosmultip, whose
    ''' MonedaEgreso (0 to 2) is the currency of the amount. Monto is the amount held so far.
    ''' </summary>
    Friend Sub GetInfoPaid(ByVal MedioPago As Short, ByVal NOrigen As Short, ByVal Bloqueado As Boolean, ByVal Retencion As String, ByVal Monto As Double,
                           ByVal Titulo As String, ByVal MonedaEgreso As Integer)
        ConLista = False
        ConReferencia = (MedioPago = 9)
        Preparar({"Pagos", "PagoCtrl", "Egresosmultip"}(Math.Min(NOrigen, 2)), If(MedioPago = 9, "reteniva", "cash"), "", "", False, Monto, 0, If(NOrigen = 2, MonedaEgreso, 0), Titulo)
        TxtReferencia.Text = Retencion
        TxtMonto.ReadOnly = Bloqueado
    End Sub

    Protected Overrides Sub Escribir(ByVal Monto As Double, ByVal Referencia As String)
        MyBase.Escribir(Monto, Referencia)
        If Medio = "reteniva" And Origen <> "Egresosmultip" Then
            Dim Hallados() As Control = FormaOrigen().Controls.Find("lblreteniva", True)
            If Hallados.Length > 0 Then Hallados(0).Tag = Referencia
        End If
    End Sub
End Class
