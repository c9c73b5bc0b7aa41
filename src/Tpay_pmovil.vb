''' <summary>
''' Mobile payments. Each payment is a line of 12 "*" fields: 1 the bank reference, 4 the amount,
''' 5 the merchant number and 10 its status, "Por Aprobar" while the merchant link still has to
''' confirm it (MchSePotocols.LeerPagoMovil), otherwise "Aprobado".
''' </summary>
Partial Public Class Tpay_pmovil
    Inherits PagoMedioDialogo

    Private Enlace As Boolean = False

    ''' <summary>
    ''' Origen 0 Pagos, 1 PagoCtrl, 2 Egresosmultip; ExactoN 1 pays the whole total.
    ''' </summary>
    Friend Sub SerieAccionesLocales(ByVal NOrigen As Short, ByVal ExactoN As Short, ByVal Final As Double, ByVal Pagado As Double, ByVal NLista As String,
                                    ByVal Libre As Integer, ByVal EnlaceVpos As Integer, ByVal TasaCambio As Double)
        Enlace = (EnlaceVpos > 0)
        PosicionMonto = 4
        Preparar({"Pagos", "PagoCtrl", "Egresosmultip"}(Math.Min(NOrigen, 2)), "pmovil", "pmovil", NLista, ExactoN = 1, Final, Pagado, 0, DevMedioPagoSTR(9))
    End Sub

    Protected Overrides Function LineaDetalle(ByVal Monto As Double, ByVal Referencia As String) As String
        Dim Campos() As String = {"0", Referencia, "", "", My_Formati(Monto, decTot), "0", "", "", "", "", If(Enlace, "Por Aprobar", "Aprobado"), ""}
        Return Join(Campos, "*") & "|"
    End Function
End Class
