' Prints or previews a numbered note for the rows of a grid-like object, after loading a layout
' chosen by the layout name. The function first copies every argument into class fields and resets
' the paging counters, and only then builds a PrintDocument, so all values are in place before any
' PrintPage event fires. The layout name picks one of three page-drawing handlers and, for ticket
' layouts, the TipoTicket value. When printing, a new number comes from AumentarNumbers("q"), or
' is taken from nrft on a reprint, and the document is printed once per copy. A failure before the
' first copy finishes gives the number back through DisminuirNumbers("q"). Preview mode takes no
' number and ends without an explicit Return, so it yields False.
Imports System.Drawing.Printing
Imports System.Text
Imports System.Drawing.Drawing2D

Partial Public Class Facturacion

    Public Function NTEMake(ByVal nrft As String, ByVal ModelodeImpresionDoc As String, ByVal ImpresoraAsignada As String, ByVal det_Pago As String, ByVal Nserie As String, ByVal Obji As Object, ByVal SubTotal As Double,
            ByVal MontoApagar As Double, ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double,
            ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String, ByVal diri As String, ByVal tili As String,
            ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String, ByVal Transporte As String, ByVal CajasBul As String, ByVal Ndetalles As String,
            ByVal Mipago As Double, ByVal mensajeNuevo As String, ByVal PedNum As Integer, ByVal MoneD As String, ByVal Lahora As String, ByVal MoneTCambio As Double, ByVal VeroImprimir As Boolean) As Boolean

        ' The layout key is the name with "OE" in front. It runs before Plt_Opciones is read on
        ' the next line.
        CargarConfDoc("OE" & ModelodeImpresionDoc)
        ' Val turns text that is not numeric into 0, so a bad option value leaves MaxItems at 0.
        MaxItems = Val(Plt_Opciones(20))   'Maximo de filas antes de Totalizar
        ' These counters and positions are class fields that outlive a call, so they must be reset
        ' here or a second print would continue from where the last one stopped.
        ItemsImpresos = 0
        ItemsActuales = 0
        CorX = 0    'Posicion Inical del Eje X al imprimir
        Cory = 20   'posicion Inical del eje Y al imprimir
        Encabeza1 = True ' Imprime Encabezado
        ' The grid object is kept in a field so the page handlers can reach it. It is also where
        ' MaximoTotal is taken from below.
        Objtt = Obji 'toma el DataGride de la llama " Copy"
        ' Setting Length to 0 empties the existing StringBuilder before the new text is appended,
        ' so text from an earlier call never leaks in. Each text field below follows the same
        ' clear-then-append pattern.
        det_pago1.Length = 0
        det_pago1.Append(det_Pago)
        clinti1.Length = 0
        Dim dem As String = ""
        ' The prefix is added only when Ltrue is False and LdemoX is not 2. For example, a client
        ' "abc" in that state is stored as "DEMO ABC", otherwise as "ABC".
        If Ltrue = False And LdemoX <> 2 Then dem = "DEMO "
        clinti1.Append(dem & clinti.ToUpper)
        cii1.Length = 0
        cii1.Append(cii)
        diri1.Length = 0
        diri1.Append(diri)
        tili1.Length = 0
        tili1.Append(tili)
        FechaEmite1.Length = 0
        FechaEmite1.Append(FechaEmite)
        FechaVence1.Length = 0
        FechaVence1.Append(FechaVence)
        Lahora1.Length = 0
        Lahora1.Append(Lahora)
        vendedor1.Length = 0
        vendedor1.Append(vendedor)
        Transportes1.Length = 0
        Transportes1.Append(Transporte)
        CajasBulticos1.Length = 0
        CajasBulticos1.Append(CajasBul)
        mensajeNuevo1.Length = 0
        mensajeNuevo1.Append(mensajeNuevo)
        MonedaSe.Length = 0
        MonedaSe.Append(MoneD)
        NdetallesExtras.Length = 0
        NdetallesExtras.Append(Ndetalles)
        LocalVmoneda1 = MoneTCambio
        ' Clear has the same effect as setting Length to 0.
        NserieLocal.Clear()
        NserieLocal.Append(Nserie)

        ' The amounts are stored as received. Nothing here recomputes or checks them against each
        ' other.
        montoSub = SubTotal
        MontoApagar1 = MontoApagar
        prdes1 = prdes
        Tot_Desc1 = Tot_Desc
        prRec1 = prRec
        Tot_Recargo1 = Tot_Recargo
        Mipago1 = Mipago
        Cond_pago1 = Cond_pago
        PedNum1 = PedNum
        ' Paging restarts at page 1 on every call.
        Page1 = 1
        ' MaximoTotal is the index of the last grid row: 5 rows give 4, and an empty grid gives
        ' -1.
        MaximoTotal = Val(Objtt.Rows.Count) - 1 '- faltaron 1 item 31/10/07

        ' A single PrintDocument serves every copy, so the handler attached once is raised again
        ' by each Print call.
        Dim prtControl As System.Drawing.Printing.PrintDocument = New System.Drawing.Printing.PrintDocument
        ' The four named cases share one flow. "Ticket" and "Ticket SF 40" set TipoTicket to 0,
        ' "Ticket Mini" and "Ticket SF 30" set it to 1. The "SF" cases use the SF handler and the
        ' others use the CF handler.
        Select Case ModelodeImpresionDoc
            Case "Ticket"
                TipoTicket = 0
                ' False means send to the printer; True means show an on-screen preview instead.
                If VeroImprimir = False Then
                    ' i is declared outside the Try so the Catch can tell whether the loop got
                    ' past the first copy.
                    Dim i As Integer
                    Try
                        AddHandler prtControl.PrintPage, AddressOf NotadeEntrega_PRT_Ticket_CF
                        ' "0" asks for a new number. Any other text is used as the number of an
                        ' existing note being reprinted.
                        If nrft = "0" Then
                            NNotadeEntrega = AumentarNumbers("q")
                            ' A returned "0" stops the call before anything prints, so there is no
                            ' number to give back.
                            If NNotadeEntrega = "0" Then Return False
                            ' The loop runs from 0 to Localcopias, so ncopias2 = 2 prints 3 times,
                            ' while a reprint (Localcopias = 0) prints once.
                            Me.Localcopias = ncopias2
                        Else
                            NNotadeEntrega = nrft ' SOLO PARA REIMPRIMIR PEDIDOS
                            Me.Localcopias = 0
                        End If
                        For i = 0 To Me.Localcopias Step 1
                            ' The printer is only named when ValPrinter accepts it; otherwise the
                            ' document keeps its default printer.
                            If ValPrinter(ImpresoraAsignada) = True Then
                                prtControl.DefaultPageSettings.PrinterSettings.PrinterName = ImpresoraAsignada
                            End If
                            prtControl.DefaultPageSettings.Landscape = False
                            ' StandardPrintController prints without the progress dialog that
                            ' PrintDocument shows by default.
                            prtControl.PrintController = New System.Drawing.Printing.StandardPrintController()
                            prtControl.Print()
                        Next
                        ' True is returned only after every copy has been sent without an
                        ' exception.
                        Return True
                    Catch ex As Exception
                        ' The note number is only given back when this call took it and no copy
                        ' was sent yet. A reprint keeps the number it was handed.
                        If nrft = "0" And i = 0 Then DisminuirNumbers("q")
                        ' ex.ToString puts the full exception text, stack trace included, in the
                        ' message box.
                        MsgBox("No se puede imprimir, Error: " & ex.ToString, MsgBoxStyle.Critical, "Error de impresora")
                        Return False
                    End Try
                Else
                    Try
                        ' Preview starts from fresh PageSettings and never assigns NNotadeEntrega,
                        ' so that field keeps whatever value it held before.
                        Dim formato = New Printing.PageSettings()
                        Dim Vpre = New PrintPreviewDialog()
                        prtControl.DefaultPageSettings = formato
                        AddHandler prtControl.PrintPage, AddressOf NotadeEntrega_PRT_Ticket_CF
                        Vpre.Document = prtControl
                        Vpre.Document.DefaultPageSettings.Landscape = False
                        ' ShowDialog blocks until the user closes the preview, which renders its
                        ' pages by raising PrintPage.
                        Vpre.ShowDialog()
                        Vpre.Dispose()
                        ' Disposal happens only on this path. Execution then leaves the Select
                        ' with no Return, so the function yields False.
                        prtControl.Dispose()
                    Catch ex As Exception
                        ' Preview errors show only the message, and no number needs to be
                        ' returned.
                        MessageBox.Show(ex.Message)
                    End Try
                End If
            Case "Ticket Mini"
                ' This case uses the same CF handler as "Ticket" and differs only in TipoTicket
                ' being 1.
                TipoTicket = 1
                If VeroImprimir = False Then
                    Dim i As Integer
                    Try
                        AddHandler prtControl.PrintPage, AddressOf NotadeEntrega_PRT_Ticket_CF
                        If nrft = "0" Then
                            NNotadeEntrega = AumentarNumbers("q")
                            ' This has the same abort rule as the "Ticket" case: no number means
                            ' no printing and a False result.
                            If NNotadeEntrega = "0" Then Return False
                            Me.Localcopias = ncopias2
                        Else
                            NNotadeEntrega = nrft ' SOLO PARA REIMPRIMIR PEDIDOS
                            Me.Localcopias = 0
                        End If
                        For i = 0 To Me.Localcopias Step 1
                            If ValPrinter(ImpresoraAsignada) = True Then
                                prtControl.DefaultPageSettings.PrinterSettings.PrinterName = ImpresoraAsignada
                            End If

                            prtControl.DefaultPageSettings.Landscape = False
                            prtControl.PrintController = New System.Drawing.Printing.StandardPrintController()
                            prtControl.Print()
                        Next
                        Return True
                    Catch ex As Exception
                        ' A failure on the first copy of a new note gives its number back;
                        ' reprints never touch the counter.
                        If nrft = "0" And i = 0 Then DisminuirNumbers("q")
                        MsgBox("No se puede imprimir, Error: " & ex.ToString, MsgBoxStyle.Critical, "Error de impresora")
                        Return False
                    End Try
                Else
                    Try
                        Dim formato = New Printing.PageSettings()
                        Dim Vpre = New PrintPreviewDialog()
                        prtControl.DefaultPageSettings = formato
                        AddHandler prtControl.PrintPage, AddressOf NotadeEntrega_PRT_Ticket_CF
                        Vpre.Document = prtControl
                        Vpre.Document.DefaultPageSettings.Landscape = False
                        Vpre.ShowDialog()
                        Vpre.Dispose()
                        prtControl.Dispose()
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try
                End If
            ' This case uses the SF handler with TipoTicket 0, matching the width value of the
            ' plain "Ticket" case.
            Case "Ticket SF 40"
                TipoTicket = 0
                If VeroImprimir = False Then
                    Dim i As Integer
                    Try
                        AddHandler prtControl.PrintPage, AddressOf NotadeEntrega_PRT_Ticket_SF
                        If nrft = "0" Then
                            NNotadeEntrega = AumentarNumbers("q")
                            ' If no number can be taken, the call ends with False before the loop
                            ' starts.
                            If NNotadeEntrega = "0" Then Return False
                            Me.Localcopias = ncopias2
                        Else
                            NNotadeEntrega = nrft ' SOLO PARA REIMPRIMIR PEDIDOS
                            Me.Localcopias = 0
                        End If
                        For i = 0 To Me.Localcopias Step 1
                            If ValPrinter(ImpresoraAsignada) = True Then
                                prtControl.DefaultPageSettings.PrinterSettings.PrinterName = ImpresoraAsignada
                            End If
                            prtControl.DefaultPageSettings.Landscape = False
                            prtControl.PrintController = New System.Drawing.Printing.StandardPrintController()
                            prtControl.Print()
                        Next
                        Return True
                    Catch ex As Exception
                        ' As above, only a new note that failed on its first copy gives its number
                        ' back.
                        If nrft = "0" And i = 0 Then DisminuirNumbers("q")
                        MsgBox("No se puede imprimir, Error: " & ex.ToString, MsgBoxStyle.Critical, "Error de impresora")
                        Return False
                    End Try
                Else
                    Try
                        Dim formato = New Printing.PageSettings()
                        Dim Vpre = New PrintPreviewDialog()
                        prtControl.DefaultPageSettings = formato
                        ' The preview is drawn by the same SF handler that printing uses, so the
                        ' layout matches the printed output.
                        AddHandler prtControl.PrintPage, AddressOf NotadeEntrega_PRT_Ticket_SF
                        Vpre.Document = prtControl
                        Vpre.Document.DefaultPageSettings.Landscape = False
                        Vpre.ShowDialog()
                        Vpre.Dispose()
                        prtControl.Dispose()
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try
                End If
            Case "Ticket SF 30"
                ' This case uses the SF handler with TipoTicket 1, the same pairing as "Ticket
                ' Mini" uses with the CF handler.
                TipoTicket = 1
                If VeroImprimir = False Then
                    Dim i As Integer
                    Try
                        AddHandler prtControl.PrintPage, AddressOf NotadeEntrega_PRT_Ticket_SF
                        If nrft = "0" Then
                            NNotadeEntrega = AumentarNumbers("q")
                            If NNotadeEntrega = "0" Then Return False
                            Me.Localcopias = ncopias2
                        Else
                            NNotadeEntrega = nrft ' SOLO PARA REIMPRIMIR PEDIDOS
                            Me.Localcopias = 0
                        End If
                        For i = 0 To Me.Localcopias Step 1
                            If ValPrinter(ImpresoraAsignada) = True Then
                                prtControl.DefaultPageSettings.PrinterSettings.PrinterName = ImpresoraAsignada
                            End If

                            prtControl.DefaultPageSettings.Landscape = False
                            prtControl.PrintController = New System.Drawing.Printing.StandardPrintController()
                            prtControl.Print()
                        Next
                        Return True
                    Catch ex As Exception
                        ' This has the same give-back rule as the other cases, keyed on nrft and
                        ' the copy index.
                        If nrft = "0" And i = 0 Then DisminuirNumbers("q")
                        MsgBox("No se puede imprimir, Error: " & ex.ToString, MsgBoxStyle.Critical, "Error de impresora")
                        Return False
                    End Try
                Else
                    Try
                        Dim formato = New Printing.PageSettings()
                        Dim Vpre = New PrintPreviewDialog()
                        prtControl.DefaultPageSettings = formato
                        AddHandler prtControl.PrintPage, AddressOf NotadeEntrega_PRT_Ticket_SF
                        Vpre.Document = prtControl
                        Vpre.Document.DefaultPageSettings.Landscape = False
                        Vpre.ShowDialog()
                        Vpre.Dispose()
                        prtControl.Dispose()
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try
                End If
            ' Any other layout name, including an unknown one, uses NotadeEntrega_prt1. TipoTicket
            ' is not assigned here and keeps its value from an earlier call.
            Case Else
                If VeroImprimir = False Then
                    Dim i As Integer
                    Try
                        ' The handler is attached before the number is taken, so an early return
                        ' at the next check leaves an unused document.
                        AddHandler prtControl.PrintPage, AddressOf NotadeEntrega_prt1
                        If nrft = "0" Then
                            NNotadeEntrega = AumentarNumbers("q")
                            If NNotadeEntrega = "0" Then Return False
                            Me.Localcopias = ncopias2
                        Else
                            NNotadeEntrega = nrft ' SOLO PARA REIMPRIMIR PEDIDOS
                            Me.Localcopias = 0
                        End If
                        For i = 0 To Me.Localcopias Step 1
                            If ValPrinter(ImpresoraAsignada) = True Then
                                prtControl.DefaultPageSettings.PrinterSettings.PrinterName = ImpresoraAsignada
                            End If
                            prtControl.DefaultPageSettings.Landscape = False
                            prtControl.PrintController = New System.Drawing.Printing.StandardPrintController()
                            prtControl.Print()
                        Next
                        Return True
                    Catch ex As Exception
                        ' This uses the same give-back rule as the ticket cases.
                        If nrft = "0" And i = 0 Then DisminuirNumbers("q")
                        MsgBox("No se puede imprimir, Error: " & ex.ToString, MsgBoxStyle.Critical, "Error de impresora")
                        Return False
                    End Try
                Else
                    Try
                        Dim formato = New Printing.PageSettings()
                        Dim Vpre = New PrintPreviewDialog()
                        prtControl.DefaultPageSettings = formato
                        ' The preview uses the same handler as printing on this path.
                        AddHandler prtControl.PrintPage, AddressOf NotadeEntrega_prt1
                        Vpre.Document = prtControl
                        Vpre.Document.DefaultPageSettings.Landscape = False
                        Vpre.ShowDialog()
                        Vpre.Dispose()
                        prtControl.Dispose()
                    Catch ex As Exception
                        ' After this preview path the function ends without a Return, so its
                        ' result is False.
                        MessageBox.Show(ex.Message)
                    End Try
                End If
        End Select
    End Function

End Class
