' Prints or previews an order document in one of several layouts. PedidosTodos copies the order
' header, amounts, tax figures and the item table into class-level fields, then builds a
' PrintDocument whose PrintPage handler (PedidoTicket, PedidoTicketSF or PedidoCarta) reads those
' fields while drawing. Every field must be set before Print or ShowDialog, because the handlers
' run during those calls and keep no state of their own. The model name picks the configuration,
' the handler and, for tickets, the TipoTicket variant. The function returns True unless printing
' or preview threw an exception.
Imports System.Drawing.Printing
Imports System.Text

Partial Public Class Facturacion

#Region "Variables Privadas"

#End Region
#Region "Pedidos"

    ''' <summary>
    ''' The Boolean result is only assigned inside a matching Case. A model name outside the five
    ''' listed still loads configuration and sets every field, but prints nothing and returns the
    ''' default False.
    ''' </summary>
    Public Function PedidosTodos(ByVal ModelodeImpresionDoc As String, ByVal ImpresoraAsignada As String,
                                 ByVal NombreConcepto As String, ByVal Obji As Object,
                                 ByVal SubTotal As Double, ByVal MontoApagar As Double,
                                 ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean,
                                 ByVal clinti As String,
                                 ByVal cii As String, ByVal diri As String, ByVal tili As String, ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String, ByVal Transporte As String, ByVal CajasBul As String,
                                 ByVal Mipago As Double, ByVal mensajeNuevo As String, ByVal PedNum As Integer,
                                 ByVal b1a As Double, ByVal b2a As Double, ByVal b3a As Double, ByVal b4a As Double, ByVal bea As Double,
                                 ByVal i1a As Double, ByVal i2a As Double, ByVal i3a As Double, ByVal Monedal As Short, ByVal VeroImprimir As Boolean) As Boolean

        ' Configuration is keyed by "PE" plus the model name, so "Ticket Mini" loads "PETicket
        ' Mini". It must load before the handlers run.
        CargarConfDoc("PE" & ModelodeImpresionDoc)
        ' Val returns 0 for a non-numeric option value. The counters and coordinates are reset on
        ' every call so the handlers start from the first item and the initial position, not from
        ' where a previous print stopped.
        MaxItems = Val(Plt_Opciones(20))
        ItemsImpresos = 0
        ItemsActuales = 0
        CorX = 0
        Cory = 20

        ' This flag is set to True on each call, so the handlers see it fresh for every document.
        Encabeza1 = True

        Objtt = Obji

        ' Each StringBuilder is reused between calls. Setting Length to 0 empties it first, so
        ' text from the previous order cannot remain in front of the new value.
        det_pago1.Length = 0 : det_pago1.Append(NombreConcepto)
        clinti1.Length = 0
        Dim demi As String = ""
        ' The client name is uppercased and prefixed with "DEMO " unless Ltrue is True or LdemoX
        ' is 2. For example, Ltrue False and LdemoX 1 turn "juan" into "DEMO JUAN".
        If Not Ltrue And Not (LdemoX = 2) Then demi = "DEMO "
        clinti1.Append(demi & clinti.ToUpper)
        cii1.Length = 0 : cii1.Append(cii)
        diri1.Length = 0 : diri1.Append(diri)
        tili1.Length = 0 : tili1.Append(tili)

        FechaEmite1.Length = 0 : FechaEmite1.Append(FechaEmite)
        FechaVence1.Length = 0 : FechaVence1.Append(FechaVence)

        vendedor1.Length = 0 : vendedor1.Append(vendedor)
        Transportes1.Length = 0 : Transportes1.Append(Transporte)
        CajasBulticos1.Length = 0 : CajasBulticos1.Append(CajasBul)
        mensajeNuevo1.Length = 0 : mensajeNuevo1.Append(mensajeNuevo)

        montoSub = SubTotal
        MontoApagar1 = MontoApagar

        prdes1 = prdes
        Tot_Desc1 = Tot_Desc
        prRec1 = prRec
        Tot_Recargo1 = Tot_Recargo

        Mipago1 = Mipago


        ' The currency code becomes its string form, and that string looks up the exchange value
        ' the handlers use.
        MonedaSe.Length = 0 : MonedaSe.Append(DevMonedaSTR(Monedal))
        LocalVmoneda1 = DevMonedaValorcambioInternaDBL(MonedaSe.ToString)

        B1 = b1a
        B2 = b2a
        B3 = b3a
        B4 = b4a

        Be = bea

        I1 = i1a
        I2 = i2a
        I3 = i3a

        Cond_pago1 = Cond_pago

        PedNum1 = PedNum

        ' The page counter restarts at 1 for each document.
        Page1 = 1

        ' This holds the index of the last row, so three rows give 2 and an empty table gives -1.
        MaximoTotal = Objtt.Rows.Count - 1
        Dim docu As New PrintDocument
        Dim Resultado As Boolean = True

        Select Case ModelodeImpresionDoc
            Case "Ticket"
                ' "Ticket" and "Ticket Mini" share PedidoTicket and differ only by TipoTicket, 0
                ' or 1. "Carta I" never sets TipoTicket, so it keeps whatever value an earlier
                ' call left.
                TipoTicket = 0
                If VeroImprimir = False Then
                    Try
                        ' The handler must be attached before Print, which raises PrintPage once
                        ' per page until the handler reports no more pages.
                        AddHandler docu.PrintPage, AddressOf PedidoTicket
                        ' The chosen printer is applied only when ValPrinter accepts it. Otherwise
                        ' the document prints on the system default printer.
                        If ValPrinter(ImpresoraAsignada) = True Then docu.DefaultPageSettings.PrinterSettings.PrinterName = ImpresoraAsignada
                        docu.DefaultPageSettings.Landscape = False
                        ' StandardPrintController prints without the progress dialog that
                        ' PrintDocument shows by default.
                        docu.PrintController = New System.Drawing.Printing.StandardPrintController
                        docu.Print()
                    Catch ex As Exception
                        ' A print failure is reported with the full exception text and makes the
                        ' function return False.
                        MsgBox("No se puede imprimir " & ex.ToString, vbOKOnly + vbCritical, "Error de impresora")
                        Resultado = False
                    End Try
                Else
                    Try
                        ' Preview replaces the default page settings with a new PageSettings and
                        ' never applies ImpresoraAsignada. ShowDialog blocks until the dialog
                        ' closes, and the result stays True whether or not the user prints from
                        ' the preview.
                        Dim flib As New System.Drawing.Printing.PageSettings
                        Dim vistaPrevia As New System.Windows.Forms.PrintPreviewDialog
                        docu.DefaultPageSettings = flib
                        AddHandler docu.PrintPage, AddressOf PedidoTicket
                        vistaPrevia.Document = docu
                        vistaPrevia.Document.DefaultPageSettings.Landscape = False
                        vistaPrevia.ShowDialog()
                        vistaPrevia.Dispose()
                    Catch ex As Exception
                        ' Only the exception message is shown here, unlike the full text in the
                        ' direct-print branch, and the result becomes False.
                        MessageBox.Show(ex.Message)
                        Resultado = False
                    End Try
                End If
                PedidosTodos = Resultado
            ' This branch matches "Ticket" except that TipoTicket is 1.
            Case "Ticket Mini"
                TipoTicket = 1
                If VeroImprimir = False Then
                    Try
                        AddHandler docu.PrintPage, AddressOf PedidoTicket
                        If ValPrinter(ImpresoraAsignada) = True Then docu.DefaultPageSettings.PrinterSettings.PrinterName = ImpresoraAsignada
                        docu.DefaultPageSettings.Landscape = False
                        docu.PrintController = New System.Drawing.Printing.StandardPrintController
                        docu.Print()
                    Catch ex As Exception
                        MsgBox("No se puede imprimir " & ex.ToString, vbOKOnly + vbCritical, "Error de impresora")
                        Resultado = False
                    End Try
                Else
                    Try
                        Dim flib As New System.Drawing.Printing.PageSettings
                        Dim vistaPrevia As New System.Windows.Forms.PrintPreviewDialog
                        docu.DefaultPageSettings = flib
                        AddHandler docu.PrintPage, AddressOf PedidoTicket
                        vistaPrevia.Document = docu
                        vistaPrevia.Document.DefaultPageSettings.Landscape = False
                        vistaPrevia.ShowDialog()
                        vistaPrevia.Dispose()
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                        Resultado = False
                    End Try
                End If
                PedidosTodos = Resultado
            ' The SF models use PedidoTicketSF, with TipoTicket 0 for "Ticket SF 40" and 1 for
            ' "Ticket SF 30". The print and preview steps match the Ticket branch.
            Case "Ticket SF 40"
                TipoTicket = 0
                If VeroImprimir = False Then
                    Try
                        AddHandler docu.PrintPage, AddressOf PedidoTicketSF
                        If ValPrinter(ImpresoraAsignada) = True Then docu.DefaultPageSettings.PrinterSettings.PrinterName = ImpresoraAsignada
                        docu.DefaultPageSettings.Landscape = False
                        docu.PrintController = New System.Drawing.Printing.StandardPrintController
                        docu.Print()
                    Catch ex As Exception
                        MsgBox("No se puede imprimir " & ex.ToString, vbOKOnly + vbCritical, "Error de impresora")
                        Resultado = False
                    End Try
                Else
                    Try
                        Dim flib As New System.Drawing.Printing.PageSettings
                        Dim vistaPrevia As New System.Windows.Forms.PrintPreviewDialog
                        docu.DefaultPageSettings = flib
                        AddHandler docu.PrintPage, AddressOf PedidoTicketSF
                        vistaPrevia.Document = docu
                        vistaPrevia.Document.DefaultPageSettings.Landscape = False
                        vistaPrevia.ShowDialog()
                        vistaPrevia.Dispose()
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                        Resultado = False
                    End Try
                End If
                PedidosTodos = Resultado
            Case "Ticket SF 30"
                TipoTicket = 1
                If VeroImprimir = False Then
                    Try
                        AddHandler docu.PrintPage, AddressOf PedidoTicketSF
                        If ValPrinter(ImpresoraAsignada) = True Then docu.DefaultPageSettings.PrinterSettings.PrinterName = ImpresoraAsignada
                        docu.DefaultPageSettings.Landscape = False
                        docu.PrintController = New System.Drawing.Printing.StandardPrintController
                        docu.Print()
                    Catch ex As Exception
                        MsgBox("No se puede imprimir " & ex.ToString, vbOKOnly + vbCritical, "Error de impresora")
                        Resultado = False
                    End Try
                Else
                    Try
                        Dim flib As New System.Drawing.Printing.PageSettings
                        Dim vistaPrevia As New System.Windows.Forms.PrintPreviewDialog
                        docu.DefaultPageSettings = flib
                        AddHandler docu.PrintPage, AddressOf PedidoTicketSF
                        vistaPrevia.Document = docu
                        vistaPrevia.Document.DefaultPageSettings.Landscape = False
                        vistaPrevia.ShowDialog()
                        vistaPrevia.Dispose()
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                        Resultado = False
                    End Try
                End If
                PedidosTodos = Resultado
            ' The letter layout uses PedidoCarta with the same print and preview steps as the
            ' ticket branches.
            Case "Carta I"
                If VeroImprimir = False Then
                    Try
                        AddHandler docu.PrintPage, AddressOf PedidoCarta
                        If ValPrinter(ImpresoraAsignada) = True Then docu.DefaultPageSettings.PrinterSettings.PrinterName = ImpresoraAsignada
                        docu.DefaultPageSettings.Landscape = False
                        docu.PrintController = New System.Drawing.Printing.StandardPrintController
                        docu.Print()
                    Catch ex As Exception
                        MsgBox("No se puede imprimir " & ex.ToString, vbOKOnly + vbCritical, "Error de impresora")
                        Resultado = False
                    End Try
                Else
                    Try
                        Dim flib As New System.Drawing.Printing.PageSettings
                        Dim vistaPrevia As New System.Windows.Forms.PrintPreviewDialog
                        docu.DefaultPageSettings = flib
                        AddHandler docu.PrintPage, AddressOf PedidoCarta
                        vistaPrevia.Document = docu
                        vistaPrevia.Document.DefaultPageSettings.Landscape = False
                        vistaPrevia.ShowDialog()
                        vistaPrevia.Dispose()
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                        Resultado = False
                    End Try
                End If
                PedidosTodos = Resultado

        End Select
        docu.Dispose()
    End Function

#End Region

End Class
