''' <summary>
''' Cheques: each cheque is a line "number*amount".
''' </summary>
Partial Public Class tpay_cheque
    Inherits PagoMedioDialogo

    ''' <summary>
    ''' Origen 0 Pagos, 2 PagoCtrl, 3 Egresosmultip; ExactoN 1 pays the whole total.
    ''' </summary>
    Friend Sub SerieAccionesLocales(ByVal NOrigen As Short, ByVal ExactoN As Short, ByVal Final As Double, ByVal Pagado As Double, ByVal NLista As String)
        Preparar(If(NOrigen = 0, "Pagos", If(NOrigen = 2, "PagoCtrl", "Egresosmultip")), "cheque", "cheques", NLista, ExactoN = 1, Final, Pagado, 0, DevMedioPagoSTR(6))
        LblReferencia.Text = "Nro. Cheque"
    End Sub

    Protected Overrides Function LineaDetalle(ByVal Monto As Double, ByVal Referencia As String) As String
        Return Referencia & "*" & My_Formati(Monto, decTot) & "|"
    End Function
End Class
