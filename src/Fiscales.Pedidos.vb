' Routes a pedido print request to a fiscal printer driver chosen by the printer model name.
' Set_Pedidos compares the model string with fixed literals and creates a fresh instance of the
' matching driver class: FiscalPrinters_TheFactory, FiscalPrinters_Pnp, FiscalPrinters_TorroBex or
' FiscalPrinters_Vmax. It forwards every argument unchanged, plus one trailing integer that is
' fixed for each model group. The driver's Boolean result becomes the method's result, and no
' driver object outlives the call.
Imports System.IO.Ports
Imports vmaxcomLib

Partial Public Class Fiscales


    ''' <summary>
    ''' Returns as soon as a branch matches, so each call makes at most one driver call. The
    ''' arguments from npedido through i3 go to the driver in the same order without being checked
    ''' or changed. The model name must equal one of the literals below; any other spelling, spacing
    ''' or suffix matches no branch.
    ''' </summary>
    Friend Function Set_Pedidos(ModelodeImpresionDoc As String, npedido As String, Obji As Object, n2 As String, n3 As String, n4 As String, n5 As String, n6 As String, prdes As Double, Tot_Desc As Double, prRec As Double, Tot_Recargo As Double, SubTotal As Double, TotalDoc As Double, b1 As Double, _
                             b2 As Double, b3 As Double, be As Double, i1 As Double, i2 As Double, i3 As Double) As Boolean
        If ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-280" Then
            Dim DCTO As New FiscalPrinters_TheFactory
            Return DCTO.BIO_Pedidos(npedido, Obji, n2, n3, n4, n5, n6, prdes, Tot_Desc, prRec, Tot_Recargo, SubTotal, TotalDoc, b1, b2, b3, be, i1, i2, i3, 42)
        End If
        ' Several models share one call. These three names all send 56 to the same driver, which
        ' is also the value used by the STAR HSP7000 and Dascom DT230 branches.
        If ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-350" Or ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-812" Or ModelodeImpresionDoc = "Impresora Fiscal Custom Kube" Then
            Dim DCTO As New FiscalPrinters_TheFactory
            Return DCTO.BIO_Pedidos(npedido, Obji, n2, n3, n4, n5, n6, prdes, Tot_Desc, prRec, Tot_Recargo, SubTotal, TotalDoc, b1, b2, b3, be, i1, i2, i3, 56)
        End If
        If ModelodeImpresionDoc = "Impresora Fiscal HKA 112" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 80" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 20" Then
            Dim DCTO As New FiscalPrinters_TheFactory
            Return DCTO.BIO_Pedidos(npedido, Obji, n2, n3, n4, n5, n6, prdes, Tot_Desc, prRec, Tot_Recargo, SubTotal, TotalDoc, b1, b2, b3, be, i1, i2, i3, 61)
        End If
        If ModelodeImpresionDoc = "Impresora Fiscal Pantum 3100DL" Then
            Dim DCTO As New FiscalPrinters_TheFactory
            Return DCTO.BIO_Pedidos(npedido, Obji, n2, n3, n4, n5, n6, prdes, Tot_Desc, prRec, Tot_Recargo, SubTotal, TotalDoc, b1, b2, b3, be, i1, i2, i3, 78)
        End If

        If ModelodeImpresionDoc = "Impresora Fiscal STAR HSP7000" Then
            Dim DCTO As New FiscalPrinters_TheFactory
            Return DCTO.BIO_Pedidos(npedido, Obji, n2, n3, n4, n5, n6, prdes, Tot_Desc, prRec, Tot_Recargo, SubTotal, TotalDoc, b1, b2, b3, be, i1, i2, i3, 56)
        End If

        If ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9" Or ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9 PLUS" Then
            Dim DCTO As New FiscalPrinters_TheFactory
            Return DCTO.BIO_Pedidos(npedido, Obji, n2, n3, n4, n5, n6, prdes, Tot_Desc, prRec, Tot_Recargo, SubTotal, TotalDoc, b1, b2, b3, be, i1, i2, i3, 48)
        End If

        ' The "_OLD" name is its own literal, so both Tally 1125 spellings are listed to reach the
        ' driver with 80.
        If ModelodeImpresionDoc = "Impresora Fiscal OKI" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1125" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1140" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1125_OLD" Then
            Dim DCTO As New FiscalPrinters_TheFactory
            Return DCTO.BIO_Pedidos(npedido, Obji, n2, n3, n4, n5, n6, prdes, Tot_Desc, prRec, Tot_Recargo, SubTotal, TotalDoc, b1, b2, b3, be, i1, i2, i3, 80)
        End If

        If ModelodeImpresionDoc = "Impresora Fiscal Dascom DT230" Then
            Dim DCTO As New FiscalPrinters_TheFactory
            Return DCTO.BIO_Pedidos(npedido, Obji, n2, n3, n4, n5, n6, prdes, Tot_Desc, prRec, Tot_Recargo, SubTotal, TotalDoc, b1, b2, b3, be, i1, i2, i3, 56)
        End If

        ' The trailing integer depends on the model, not on the driver class. PNP sends 38 here
        ' and 78 for the PFII 300, the same two values that other driver classes use for some of
        ' their models.
        If ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 220" Or ModelodeImpresionDoc = "Impresora Fiscal pnpd DT01" Then
            Dim DCTO As New FiscalPrinters_Pnp
            Return DCTO.PNP_Pedidos(npedido, Obji, n2, n3, n4, n5, n6, prdes, Tot_Desc, prRec, Tot_Recargo, SubTotal, TotalDoc, b1, b2, b3, be, i1, i2, i3, 38)
        End If

        If ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 300" Then
            Dim DCTO As New FiscalPrinters_Pnp
            Return DCTO.PNP_Pedidos(npedido, Obji, n2, n3, n4, n5, n6, prdes, Tot_Desc, prRec, Tot_Recargo, SubTotal, TotalDoc, b1, b2, b3, be, i1, i2, i3, 78)
        End If

        ' The Rigazsa model uses the TorroBex driver.
        If ModelodeImpresionDoc = "Impresora Fiscal Rigazsa" Then
            Dim DCTO As New FiscalPrinters_TorroBex
            Return DCTO.RIG_Pedidos(npedido, Obji, n2, n3, n4, n5, n6, prdes, Tot_Desc, prRec, Tot_Recargo, SubTotal, TotalDoc, b1, b2, b3, be, i1, i2, i3, 38)
        End If

        ' These three models return True without creating a driver or sending anything. Callers
        ' therefore see success even though this method printed nothing.
        If ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-2100" Or ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-4000" Or ModelodeImpresionDoc = "Impresora Fiscal Solux SX-MP-4200" Then
            Return True
        End If

        If ModelodeImpresionDoc = "Impresora Fiscal Vmax 280" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 223/224" Then
            Dim DCTO As New FiscalPrinters_Vmax
            ' The Vmax models use three values across their branches: 38 for the 280 and 223/224,
            ' 46 for the four models in the next branch, and 78 for the 300.
            Return DCTO.Vx_Pedidos(npedido, Obji, n2, n3, n4, n5, n6, prdes, Tot_Desc, prRec, Tot_Recargo, SubTotal, TotalDoc, b1, b2, b3, be, i1, i2, i3, 38)
        End If
        If ModelodeImpresionDoc = "Impresora Fiscal Vmax 580" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax ISC-880" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax Toshiba 6145" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 801" Then
            Dim DCTO As New FiscalPrinters_Vmax
            Return DCTO.Vx_Pedidos(npedido, Obji, n2, n3, n4, n5, n6, prdes, Tot_Desc, prRec, Tot_Recargo, SubTotal, TotalDoc, b1, b2, b3, be, i1, i2, i3, 46)
        End If
        If ModelodeImpresionDoc = "Impresora Fiscal Vmax 300" Then
            Dim DCTO As New FiscalPrinters_Vmax
            Return DCTO.Vx_Pedidos(npedido, Obji, n2, n3, n4, n5, n6, prdes, Tot_Desc, prRec, Tot_Recargo, SubTotal, TotalDoc, b1, b2, b3, be, i1, i2, i3, 78)
        End If

        ' A model name that no earlier branch returned for, including these Sewoo names and the
        ' Devtech name below, reaches End Function with no Return. Visual Basic then gives the
        ' Boolean default, False.
        If ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-TS400FP" Or ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-T212FP" Then

        End If
        If ModelodeImpresionDoc = "Impresora Fiscal Devtech DTP-80I" Then

        End If
    End Function


End Class
