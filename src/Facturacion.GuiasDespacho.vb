' Prints or previews a dispatch guide for a sale. GuiaDespachos copies the caller's header values
' into shared builder and counter fields of the partial class. It then picks one of three
' PrintPage handlers by the print model name and lets the PrintDocument call it. The handlers read
' those shared fields rather than parameters, so every field must be set before Print or
' ShowDialog runs. A new guide gets its number from AumentarNumbers("d"), and
' DisminuirNumbers("d") gives it back if printing fails at the first copy; preview mode never
' takes a number.
Imports System.Data.Odbc
Partial Public Class Facturacion

    ''' <summary>
    ''' Returns True only after every copy was sent to the printer, and False when printing throws.
    ''' The preview path ends at Return Nothing, which as a Boolean is False. nrft of "0" means a
    ''' new guide; any other value is reprinted under that number. VeroImprimir True selects preview
    ''' instead of printing.
    ''' </summary>
    Public Function GuiaDespachos(ByVal nrft As String, ByVal ModelodeImpresionDoc As String, ByVal ImpresoraAsignada As String, ByVal Obji As Object, ByVal clinti As String, ByVal cii As String, ByVal diri As String, ByVal Diridesp As String, ByVal tili As String, ByVal ndocvincula As String, ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String, ByVal Transporte As String, ByVal CajasBul As String, ByVal Ndetalles As String, ByVal mensajeNuevo As String, ByVal PedNum As Integer, ByVal VeroImprimir As Boolean) As Boolean

        ' The layout configuration is looked up by "GD" plus the model name, so "GDTicket" and
        ' "GDTicket Mini" are separate entries; it has to load before any handler runs.
        CargarConfDoc("GD" & ModelodeImpresionDoc)

        ' Val yields 0 when option 20 is not numeric. The item counters are reset because they are
        ' class fields that the page handlers advance, and they would otherwise carry over from
        ' the previous guide.
        MaxItems = Val(Plt_Opciones(20))
        ItemsImpresos = 0
        ItemsActuales = 0
        ' CorX and Cory form the drawing cursor that the handlers move; Y restarts 20 units down
        ' the page for each call.
        CorX = 0
        'initial y de la linea a imprimir
        Cory = 20
        'define Y inicial para linea
        Encabeza1 = True
        ' Obji is held as Object, so the handlers and the MaximoTotal line below reach its Rows
        ' late-bound; it must expose Rows.Count at run time.
        Objtt = Obji
        'DataGridProductosVenta
        clinti1.Length = 0
        Dim Permiso1 As String = ""
        ' Not binds looser than =, so this reads as: prefix "DEMO " unless Ltrue is set or LdemoX
        ' equals 2. Example: with Ltrue False and LdemoX 1, client "casa rosa" prints as "DEMO
        ' CASA ROSA" after ToUpper.
        If Not Ltrue And Not LdemoX = 2 Then
            Permiso1 = "DEMO "
        End If
        clinti1.Append(Permiso1 & clinti.ToUpper)
        ' Like clinti1 above, each builder is emptied with Length = 0 before appending, so text
        ' from the previous guide never carries over. These builders are what the handlers draw in
        ' the header.
        cii1.Length = 0
        cii1.Append(cii)
        diri1.Length = 0
        diri1.Append(diri)
        'Dirección del cliente
        diri2.Length = 0
        diri2.Append(Diridesp)
        tili1.Length = 0
        tili1.Append(tili)
        FechaEmite1.Length = 0
        FechaEmite1.Append(FechaEmite)
        FechaVence1.Length = 0
        FechaVence1.Append(FechaVence)
        vendedor1.Length = 0
        vendedor1.Append(vendedor)
        Transportes1.Length = 0
        Transportes1.Append(Transporte)
        CajasBulticos1.Length = 0
        CajasBulticos1.Append(CajasBul)
        mensajeNuevo1.Length = 0
        mensajeNuevo1.Append(mensajeNuevo)

        ' Extra detail text and the linked document number reach the handlers the same way;
        ' itipocon1 carries ndocvincula.
        NdetallesExtras.Length = 0
        NdetallesExtras.Append(Ndetalles)
        itipocon1.Length = 0
        itipocon1.Append(ndocvincula) ' para guardar el numero de documento vinculado en el encabezado

        ' PedNum1 keeps the order number for the handlers.
        PedNum1 = PedNum
        ' Page numbering restarts at 1. MaximoTotal, set just below, is the last zero-based row
        ' index: 5 rows give 4, and an empty table gives -1.
        Page1 = 1
        'Maximo items de productos
        MaximoTotal = Val(Objtt.Rows.Count) - 1

        ' A fresh PrintDocument on each call means the handler added below is attached once and
        ' does not stay attached into later calls.
        Dim DocumentoaImprimir As New System.Drawing.Printing.PrintDocument        'nombre de la cavecera al imprimir
        ' The model name picks both the handler and TipoTicket. "Ticket" and "Ticket SF 40" set
        ' type 0, and "Ticket Mini" and "Ticket SF 30" set type 1. The first pair of models draws
        ' with GuiaDespachoTicket_CF, the SF models draw with GuiaDespachoTicket_SF, and any other
        ' name uses GuiaDespacho1 and leaves TipoTicket as it was.
        Select Case ModelodeImpresionDoc
            Case "Ticket"
                TipoTicket = 0
                ' All five branches repeat the same print and preview sequence; only the handler
                ' and TipoTicket differ, so a change to one branch usually belongs in each of
                ' them.
                If VeroImprimir = False Then
                    ' i is declared outside the Try so the Catch can tell whether the loop had
                    ' moved past the first copy.
                    Dim i As Integer
                    Try

                        'evento de impresión
                        AddHandler DocumentoaImprimir.PrintPage, AddressOf GuiaDespachoTicket_CF
                        'aquí preguntamos por el valor de nueva y lo capturamos
                        If nrft = "0" Then
                            'imprimimos el número de nota de entrega nuevo
                            NGuiaDespacho = AumentarNumbers("d")
                            ' A new guide prints NroCopiasGuia extra copies; a reprint sets
                            ' Localcopias to 0 and prints once.
                            Localcopias = NroCopiasGuia
                        Else
                            'reimprimimos el número de nota de entrega ingresado
                            NGuiaDespacho = nrft
                            Localcopias = 0
                        End If

                        ' The bounds are inclusive, so Localcopias + 1 prints run: with
                        ' NroCopiasGuia set to 2, a new guide prints 3 times.
                        For i = 0 To Localcopias

                            ' When ValPrinter rejects the assigned name, the document keeps its
                            ' default printer.
                            If ValPrinter(ImpresoraAsignada) Then
                                DocumentoaImprimir.DefaultPageSettings.PrinterSettings.PrinterName = ImpresoraAsignada
                            End If
                            'orientación del papel
                            DocumentoaImprimir.DefaultPageSettings.Landscape = False
                            ' StandardPrintController sends the job without the progress dialog
                            ' that Windows Forms shows by default. Print returns only after the
                            ' handler has produced every page.
                            DocumentoaImprimir.PrintController = New Printing.StandardPrintController
                            'ejecutamos el evento de impresión
                            DocumentoaImprimir.Print()

                        Next
                        Return True

                    Catch EX As Exception
                        ' The number is given back only for a new guide whose failure came while i
                        ' was still 0. Once a later copy fails, the number stays used because at
                        ' least one copy already printed.
                        If nrft = "0" And i = 0 Then
                            DisminuirNumbers("d")
                        End If
                        MsgBox("No se puede imprimir, Error: " & EX.ToString, MsgBoxStyle.Critical, "Error de impresora")
                        Return False
                    End Try
                Else
                    Try
                        'generar vista previa
                        Dim PageSetupPrint As New Printing.PageSettings
                        Dim PrintPreDelani As New PrintPreviewDialog
                        ' Preview uses fresh PageSettings instead of the assigned printer, and
                        ' NGuiaDespacho is not set on this path, so the handlers draw whatever
                        ' number it already holds.
                        DocumentoaImprimir.DefaultPageSettings = PageSetupPrint
                        'evento de impresión
                        AddHandler DocumentoaImprimir.PrintPage, AddressOf GuiaDespachoTicket_CF
                        PrintPreDelani.Document = DocumentoaImprimir
                        PrintPreDelani.Document.DefaultPageSettings.Landscape = False
                        ' Using disposes the dialog once ShowDialog returns; the dialog renders
                        ' its pages through the same PrintPage handler.
                        Using PrintPreDelani
                            PrintPreDelani.ShowDialog()
                        End Using

                    Catch EX As Exception
                        ' Preview errors are only shown to the user; execution then falls through
                        ' to Return Nothing at the end.
                        MessageBox.Show(EX.Message)

                    End Try
                End If
            ' Same sequence as "Ticket", with TipoTicket 1 for the handler.
            Case "Ticket Mini"
                TipoTicket = 1
                If VeroImprimir = False Then
                    Dim i As Integer
                    Try
                        'evento de impresión
                        AddHandler DocumentoaImprimir.PrintPage, AddressOf GuiaDespachoTicket_CF
                        'aquí preguntamos por el valor de nueva y lo capturamos
                        If nrft = "0" Then
                            'imprimimos el número de nota de entrega nuevo
                            NGuiaDespacho = AumentarNumbers("d")
                            Localcopias = NroCopiasGuia
                        Else
                            'reimprimimos el número de nota de entrega ingresado
                            NGuiaDespacho = nrft
                            Localcopias = 0
                        End If

                        For i = 0 To Localcopias

                            If ValPrinter(ImpresoraAsignada) Then
                                DocumentoaImprimir.DefaultPageSettings.PrinterSettings.PrinterName = ImpresoraAsignada
                            End If
                            'orientación del papel
                            DocumentoaImprimir.DefaultPageSettings.Landscape = False
                            DocumentoaImprimir.PrintController = New Printing.StandardPrintController
                            'ejecutamos el evento de impresión
                            DocumentoaImprimir.Print()

                        Next
                        Return True
                    Catch EX As Exception
                        ' Same rollback rule as in the first branch: only a new guide failing at
                        ' the first copy returns its number.
                        If nrft = "0" And i = 0 Then
                            DisminuirNumbers("d")
                        End If
                        MsgBox("No se puede imprimir, Error: " & EX.ToString, MsgBoxStyle.Critical, "Error de impresora")
                        Return False
                    End Try
                Else
                    Try
                        'generar proceso de visualización
                        Dim PageSetupPrint As New Printing.PageSettings()
                        Dim PrintPreDelani As New PrintPreviewDialog
                        DocumentoaImprimir.DefaultPageSettings = PageSetupPrint
                        'evento de impresión
                        AddHandler DocumentoaImprimir.PrintPage, AddressOf GuiaDespachoTicket_CF
                        PrintPreDelani.Document = DocumentoaImprimir
                        PrintPreDelani.Document.DefaultPageSettings.Landscape = False
                        Using PrintPreDelani
                            PrintPreDelani.ShowDialog()
                        End Using

                    Catch EX As Exception
                        MessageBox.Show(EX.Message)

                    End Try
                End If
            ' SF models switch to GuiaDespachoTicket_SF; type 0 here matches "Ticket".
            Case "Ticket SF 40"
                TipoTicket = 0
                If VeroImprimir = False Then
                    Dim i As Integer
                    Try
                        'evento de impresión
                        AddHandler DocumentoaImprimir.PrintPage, AddressOf GuiaDespachoTicket_SF
                        'aquí preguntamos por el valor de nueva y lo capturamos
                        If nrft = "0" Then
                            'imprimimos el número de nota de entrega nuevo
                            NGuiaDespacho = AumentarNumbers("d")
                            Localcopias = NroCopiasGuia
                        Else
                            'reimprimimos el número de nota de entrega ingresado
                            NGuiaDespacho = nrft
                            Localcopias = 0
                        End If

                        For i = 0 To Localcopias

                            If ValPrinter(ImpresoraAsignada) Then
                                DocumentoaImprimir.DefaultPageSettings.PrinterSettings.PrinterName = ImpresoraAsignada
                            End If
                            'orientación del papel
                            DocumentoaImprimir.DefaultPageSettings.Landscape = False
                            DocumentoaImprimir.PrintController = New Printing.StandardPrintController
                            'ejecutamos el evento de impresión
                            DocumentoaImprimir.Print()

                        Next
                        Return True
                    Catch EX As Exception
                        If nrft = "0" And i = 0 Then
                            DisminuirNumbers("d")
                        End If
                        MsgBox("No se puede imprimir, Error: " & EX.ToString, MsgBoxStyle.Critical, "Error de impresora")
                        Return False
                    End Try
                Else
                    Try
                        'generar proceso de visualización
                        Dim PageSetupPrint As New Printing.PageSettings()
                        Dim PrintPreDelani As New PrintPreviewDialog
                        DocumentoaImprimir.DefaultPageSettings = PageSetupPrint
                        'evento de impresión
                        AddHandler DocumentoaImprimir.PrintPage, AddressOf GuiaDespachoTicket_SF
                        PrintPreDelani.Document = DocumentoaImprimir
                        PrintPreDelani.Document.DefaultPageSettings.Landscape = False
                        Using PrintPreDelani
                            PrintPreDelani.ShowDialog()
                        End Using

                    Catch EX As Exception
                        MessageBox.Show(EX.Message)

                    End Try
                End If
            ' Type 1 with the SF handler, mirroring "Ticket Mini".
            Case "Ticket SF 30"
                TipoTicket = 1
                If VeroImprimir = False Then
                    Dim i As Integer
                    Try
                        'evento de impresión
                        AddHandler DocumentoaImprimir.PrintPage, AddressOf GuiaDespachoTicket_SF
                        'aquí preguntamos por el valor de nueva y lo capturamos
                        If nrft = "0" Then
                            'imprimimos el número de nota de entrega nuevo
                            NGuiaDespacho = AumentarNumbers("d")
                            Localcopias = NroCopiasGuia
                        Else
                            'reimprimimos el número de nota de entrega ingresado
                            NGuiaDespacho = nrft
                            Localcopias = 0
                        End If

                        For i = 0 To Localcopias

                            If ValPrinter(ImpresoraAsignada) Then
                                DocumentoaImprimir.DefaultPageSettings.PrinterSettings.PrinterName = ImpresoraAsignada
                            End If
                            'orientación del papel
                            DocumentoaImprimir.DefaultPageSettings.Landscape = False
                            DocumentoaImprimir.PrintController = New Printing.StandardPrintController
                            'ejecutamos el evento de impresión
                            DocumentoaImprimir.Print()

                        Next
                        Return True

                    Catch EX As Exception
                        If nrft = "0" And i = 0 Then
                            DisminuirNumbers("d")
                        End If
                        MsgBox("No se puede imprimir, Error: " & EX.ToString, MsgBoxStyle.Critical, "Error de impresora")
                        Return False
                    End Try
                Else
                    Try
                        'generar proceso de visualización
                        Dim PageSetupPrint As New Printing.PageSettings()
                        Dim PrintPreDelani As New PrintPreviewDialog
                        DocumentoaImprimir.DefaultPageSettings = PageSetupPrint
                        'evento de impresión
                        AddHandler DocumentoaImprimir.PrintPage, AddressOf GuiaDespachoTicket_SF
                        PrintPreDelani.Document = DocumentoaImprimir
                        PrintPreDelani.Document.DefaultPageSettings.Landscape = False
                        Using PrintPreDelani
                            PrintPreDelani.ShowDialog()
                        End Using

                    Catch EX As Exception
                        MessageBox.Show(EX.Message)

                    End Try
                End If
            ' Any model not named above, including an empty string, prints through GuiaDespacho1.
            Case Else
                If VeroImprimir = False Then
                    Dim i As Integer
                    Try
                        'evento de impresión
                        AddHandler DocumentoaImprimir.PrintPage, AddressOf GuiaDespacho1
                        'aquí preguntamos por el valor de nueva y lo capturamos
                        If nrft = "0" Then
                            'imprimimos el número de nota de entrega nuevo
                            NGuiaDespacho = AumentarNumbers("d")
                            Localcopias = NroCopiasGuia
                        Else
                            'reimprimimos el número de nota de entrega ingresado
                            NGuiaDespacho = nrft
                            Localcopias = 0
                        End If

                        For i = 0 To Localcopias

                            If ValPrinter(ImpresoraAsignada) Then
                                DocumentoaImprimir.DefaultPageSettings.PrinterSettings.PrinterName = ImpresoraAsignada
                            End If
                            'orientación del papel
                            DocumentoaImprimir.DefaultPageSettings.Landscape = False
                            DocumentoaImprimir.PrintController = New Printing.StandardPrintController
                            'ejecutamos el evento de impresión
                            DocumentoaImprimir.Print()

                        Next
                        Return True
                    Catch EX As Exception
                        If nrft = "0" And i = 0 Then
                            DisminuirNumbers("d")
                        End If
                        MsgBox("No se puede imprimir, Error: " & EX.ToString, MsgBoxStyle.Critical, "Error de impresora")
                        Return False
                    End Try
                Else
                    Try
                        'generar proceso de visualización
                        Dim PageSetupPrint As New Printing.PageSettings()
                        Dim PrintPreDelani As New PrintPreviewDialog
                        DocumentoaImprimir.DefaultPageSettings = PageSetupPrint
                        'evento de impresión
                        AddHandler DocumentoaImprimir.PrintPage, AddressOf GuiaDespacho1
                        PrintPreDelani.Document = DocumentoaImprimir
                        PrintPreDelani.Document.DefaultPageSettings.Landscape = False
                        Using PrintPreDelani
                            PrintPreDelani.ShowDialog()
                        End Using

                    Catch EX As Exception
                        MessageBox.Show(EX.Message)

                    End Try
                End If
        End Select
        ' Only the preview paths reach this line, because every print path returns inside its Try
        ' or Catch; Nothing converts to False for this Boolean function.
        Return Nothing
    End Function
End Class
