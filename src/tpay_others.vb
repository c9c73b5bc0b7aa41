''' <summary>
''' Transfers to the company's accounts, in the country (lblotros) or abroad in Monex1
''' (lblinternacional): each transfer is a line "reference*amount".
''' </summary>
Partial Public Class tpay_others
    Inherits PagoMedioDialogo

    ''' <summary>
    ''' NOrigen is the name of the screen that opens it; Internacional 1 is the transfer abroad;
    ''' ExactoN 1 pays the whole total.
    ''' </summary>
    Friend Sub SerieAcciLocalDepTrans(ByVal NOrigen As String, ByVal Internacional As Short, ByVal ExactoN As Short, ByVal Final As Double, ByVal Pagado As Double,
                                      ByVal Actual As Double, ByVal NLista As String, ByVal TipoDoc As String, ByVal EnlaceVpos As Integer, ByVal TasaCambio As Double)
        If Internacional = 1 Then
            Preparar(NOrigen, "internacional", "internacional", NLista, ExactoN = 1, Final, Pagado, 1, DevMedioPagoSTR(12))
        Else
            Preparar(NOrigen, "otros", "otrnacional", NLista, ExactoN = 1, Final, Pagado, 0, DevMedioPagoSTR(4))
        End If
    End Sub
End Class
