''' <summary>
''' Debit or credit card payments. Each card is a line "number*amount*reference*status*voucher";
''' with the merchant link on, a line waits "Por Aprobar" until the terminal charges it
''' (MchSePotocols.LeerCardsVposN), otherwise the reference of the card terminal is typed and the
''' line is "Aprobado".
''' </summary>
Partial Public Class Tpay_CardsAll
    Inherits PagoMedioDialogo

    Private Enlace As Boolean = False

    ''' <summary>
    ''' Tarjeta 0 debit, 1 credit; Origen 0 Pagos, 1 PagoCtrl, 3 Egresosmultip; ExactoN 1 pays the
    ''' whole total with this means.
    ''' </summary>
    Friend Sub SerieAccionesLocales(ByVal Tarjeta As Short, ByVal NOrigen As Short, ByVal ExactoN As Short, ByVal Final As Double, ByVal Pagado As Double,
                                    ByVal NLista As String, ByVal EntraoSale As Integer, ByVal EnlaceVpos As Integer, ByVal TasaCambio As Double)
        Enlace = (EnlaceVpos > 0)
        ConReferencia = Not Enlace
        Dim Nombre As String = If(Tarjeta = 1, "tcredit", "tdebit")
        Preparar(If(NOrigen = 0, "Pagos", If(NOrigen = 1, "PagoCtrl", "Egresosmultip")), Nombre, Nombre, NLista, ExactoN = 1, Final, Pagado, 0,
                 If(Tarjeta = 1, "Tarjeta de Crédito", "Tarjeta de Débito"))
    End Sub

    Protected Overrides Function LineaDetalle(ByVal Monto As Double, ByVal Referencia As String) As String
        Dim Numero As Integer = UBound(Split(Lista, "|")) + 1
        Return Numero & "*" & My_Formati(Monto, decTot) & "*" & Referencia & "*" & If(Enlace, "Por Aprobar", "Aprobado") & "*|"
    End Function
End Class
