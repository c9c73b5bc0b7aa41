' Prints a budget quote (presupuesto) or a text receipt through System.Drawing.Printing.
' PresupuestoMake copies its many arguments into class-level fields and resets the page counters.
' It then picks a PrintPage handler from the print model and either prints straight to a named
' printer, prints after a printer dialog, or opens a preview. The fields are filled before any
' Print or ShowDialog call, so they are already in place when the handler runs during that call.
' ReciboPosV is a separate PrintPage handler: it reads the text file named by VarIstrD and draws
' its lines from the shared Cory position downward.
Imports MySql.Data.MySqlClient
Imports MySql.Data
Imports System.Security.Cryptography
Imports System.Text
Imports System.Drawing.Printing
Imports System.Drawing
Partial Public Class Facturacion
    'inicio area de variables privadas
    'Fin de area de variables privada

    Private Sub ReciboPosV(sender As Object, ev As System.Drawing.Printing.PrintPageEventArgs)
        ' A fresh 8-point Arial font is created here and again below; the Finally block disposes
        ' whichever instance is current.
        Dim FontiTem As String = "Arial"
        Dim TextoAprintD As New Font(FontiTem, 8, FontStyle.Regular)
        ' Vertical step per printed line, in page units, added to Cory after each row.
        Dim AltoNormal As Integer = 12
        '----------------------------------------------------------
        Dim MaxCarct As Int16 = 40
        '---------------------------------------------------
        Try
            ' With no file there is nothing to draw; the page ends empty because HasMorePages
            ' keeps its default of false.
            If My.Computer.FileSystem.FileExists(VarIstrD.ToString()) = False Then
                Exit Sub
            End If
            Dim TextToPrint As New System.Text.StringBuilder()
            TextToPrint.Length = 0

            Try
                ' File number 1 is fixed, so the FileClose calls below release that same handle.
                FileOpen(1, VarIstrD.ToString(), OpenMode.Input)
                Dim instruccA() As String = {"", "", "", "", "", "", ""}
                ' Each line is appended with a trailing "|", so a file with lines A and B becomes
                ' "A|B|"; that bar is the separator Split uses below.
                While Not EOF(1)
                    Dim texX As String = LineInput(1)
                    TextToPrint.Append(texX & "|")
                End While
                FileClose(1)
            Catch ex As Exception
            Finally
                ' Runs whether or not reading failed, so the file number is released even when
                ' LineInput throws.
                FileClose(1)
            End Try
            '--------------------------------------------------------------------------------------
            If TextToPrint.ToString() = Nothing Then
                Exit Sub
            End If
            '------------------------------------------
            Dim TotalDatosAimprimir() As String
            ' Trace for two lines: "A|B|" plus "|" gives "A|B||", which Split turns into
            ' {"A","B","",""} with UBound 3.
            Dim DatoAimprimir As String = TextToPrint.ToString() & "|"
            ' The loop below runs to UBound - 1, so the final empty element is skipped. For the
            ' example it draws A, B and one blank row, and the blank row still advances Cory.
            TotalDatosAimprimir = Split(DatoAimprimir, "|")

            TextoAprintD.Dispose()
            TextoAprintD = New Font(FontiTem, 8, FontStyle.Regular)
            '---------------------------------------------------------------------------
            For ir As Integer = 0 To UBound(TotalDatosAimprimir) - 1
                ' Left cuts each row to MaxCarct (40) characters and returns shorter rows whole. X
                ' is always 0, and Y comes from the shared Cory, which this method never resets.
                ev.Graphics.DrawString(Microsoft.VisualBasic.Left(TotalDatosAimprimir(ir), MaxCarct), TextoAprintD, Brushes.Black, 0, Cory)
                ' Starting from the 20 set by PresupuestoMake, three rows leave Cory at 20 + 3 ×
                ' 12 = 56.
                Cory += AltoNormal
            Next
        Catch ex As Exception
        Finally
            TextoAprintD.Dispose()
        End Try

        ' Everything is drawn on a single page.
        ev.HasMorePages = False
    End Sub
    ''' <summary>
    ''' Returns False only when a direct or dialog print throws. Preview errors show a message and
    ''' still return True, and an unrecognised model prints nothing and returns True.
    ''' </summary>
    Public Function PresupuestoMake(ByVal nrft As String, _
                               ByVal ModelodeImpresionDoc As String, ByVal ImpresoraAsignada As String, ByVal det_Pago As String, ByVal Obji As Object, ByVal SubTotal As Double, ByVal MontoaPagar As Double, _
                               ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String, _
                              ByVal diri As String, ByVal tili As String, ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String, ByVal Transporte As String, ByVal CajasBul As String, ByVal Mipago As Double, ByVal mensajeNuevo As String, ByVal PedNum As Integer, ByVal b1a As Double, ByVal b2a As Double, ByVal b3a As Double, ByVal b4a As Double, ByVal bea As Double, ByVal i1a As Double, ByVal i2a As Double, ByVal i3a As Double, ByVal MoneDa As String, ByVal MoneTCambio As Double, ByVal tasac As Double, ByVal retencionIva As Double, ByVal retencionislr As Double, ByVal VeroImprimir As Boolean) As Boolean
        ' Maps the numbered models to layout names, and other values pass through unchanged. The
        ' result, prefixed with "PR", picks the configuration: "Tipo 2" loads "PREstandar", and
        ' "Ticket" loads "PRTicket".
        If ModelodeImpresionDoc = "Tipo 3" Then
            ModelodeImpresionDoc = "Completo"
        ElseIf ModelodeImpresionDoc = "Tipo 2" Or ModelodeImpresionDoc = "Tipo 1" Then
            ModelodeImpresionDoc = "Estandar"
        End If
        CargarConfDoc("PR" & ModelodeImpresionDoc)
        'Definiendo Tamaño del papel
        MaxItems = Val(Plt_Opciones(20)) 'Maximo items por pagina
        ' These counters are reset on every call so a new job starts at the top of the first page
        ' instead of where the previous job ended.
        ItemsImpresos = 0 'Items Impresos
        ItemsActuales = 0 'Items Actuales
        CorX = 0 'Cordenada X
        Cory = 20 'Cordenada Y
        '--Fin de Definir Tamaño del papel

        Encabeza1 = True
        ' Obji is late-bound; it must expose Rows.Count, which MaximoTotal reads below.
        Objtt = Obji
        'Inicio de enviar datos a la impresora
        det_pago1.Length = 0
        det_pago1.Append(det_Pago)
        clinti1.Length = 0
        Dim EtiqD As String = ""
        ' The prefix is added when Ltrue is False and LdemoX is not 2. A client "cliente" is then
        ' stored as "DEMO CLIENTE", and otherwise it is only upper-cased.
        If Ltrue = False And LdemoX <> 2 Then
            EtiqD = "DEMO "
        End If
        clinti1.Append(EtiqD & clinti.ToUpper)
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
        vendedor1.Length = 0
        vendedor1.Append(vendedor)

        Transportes1.Length = 0
        Transportes1.Append(Transporte)
        CajasBulticos1.Length = 0
        CajasBulticos1.Append(CajasBul)
        mensajeNuevo1.Length = 0
        mensajeNuevo1.Append(mensajeNuevo)

        ' Numeric totals are plain assignments, which replace the previous job's values.
        montoSub = SubTotal
        MontoApagar1 = MontoaPagar
        prdes1 = prdes
        Tot_Desc1 = Tot_Desc
        prRec1 = prRec
        Tot_Recargo1 = Tot_Recargo
        RetIva = retencionIva
        RetIslr = retencionislr
        Mipago1 = Mipago
        MonedaSe.Length = 0
        MonedaSe.Append(MoneDa)
        LocalVmoneda1 = MoneTCambio
        'Detalle de Forma de Pago
        B1 = b1a
        B2 = b2a
        B3 = b3a
        B4 = b4a
        Be = bea
        I1 = i1a
        I2 = i2a
        I3 = i3a
        '-----

        Cond_pago1 = Cond_pago
        ' PedNum1 receives the nrft string; the PedNum argument is not stored.
        PedNum1 = nrft
        '-----------Comprobar si hay datos que imprimir---
        MaximoTotal = Objtt.Rows.Count - 1
        '-------------------------------------------------
        Dim pkDocument As New System.Drawing.Printing.PrintDocument
        ' Matches the mapped model name; any other value skips every case and prints nothing.
        Select Case ModelodeImpresionDoc
            Case "Estandar"
                '------------------------------Imprimir Encabezado para impresora POS-----------
                'Declaraciones para imprimir
                If VeroImprimir = False Then
                    Try
                        ' When ValPrinter accepts the assigned printer, output goes straight to
                        ' it. StandardPrintController prints without showing the progress window.
                        If ValPrinter(ImpresoraAsignada) = True Then
                            'Normal Mode
                            pkDocument.DefaultPageSettings.PrinterSettings.PrinterName = ImpresoraAsignada
                            AddHandler pkDocument.PrintPage, AddressOf ElpresuPuesto
                            pkDocument.PrintController = New System.Drawing.Printing.StandardPrintController
                            pkDocument.Print()
                        Else
                            'Modo Demo
                            Dim pkPageSettings1 As New PageSettings
                            Dim pkprintDialog1 As New PrintPreviewDialog
                            Dim pkPrintDialog As New PrintDialog
                            pkPrintDialog.UseEXDialog = True
                            pkDocument.DefaultPageSettings = pkPageSettings1
                            pkPrintDialog.Document = pkDocument
                            Dim Result As DialogResult = pkPrintDialog.ShowDialog()
                            If (Result = DialogResult.OK) Then
                                ' The handler is attached only after OK, so Cancel prints nothing
                                ' and the method still returns True.
                                AddHandler pkDocument.PrintPage, AddressOf ElpresuPuesto
                                pkDocument.DefaultPageSettings.Landscape = False
                                pkDocument.PrintController = New System.Drawing.Printing.StandardPrintController
                                pkDocument.Print()
                            End If

                        End If


                    Catch ex As Exception
                        ' The full exception text is shown, and False tells the caller the quote
                        ' was not printed.
                        MsgBox("No se puede imprimir, Error: " & ex.ToString, MsgBoxStyle.Critical, "Error de impresora")
                        Return False
                    End Try
                Else
                    Try
                        Dim pkPageSettings1 As New PageSettings
                        Dim pkprintDialog1 As New PrintPreviewDialog
                        pkDocument.DefaultPageSettings.Landscape = False
                        pkDocument.DefaultPageSettings = pkPageSettings1
                        AddHandler pkDocument.PrintPage, AddressOf ElpresuPuesto
                        pkprintDialog1.Document = pkDocument
                        pkprintDialog1.Document.DefaultPageSettings.Landscape = False
                        ' ShowDialog blocks while the preview renders pages by calling the
                        ' handler. The dialog and document are disposed only after the window
                        ' closes.
                        pkprintDialog1.ShowDialog()
                        pkprintDialog1.Dispose()
                        pkDocument.Dispose()

                    Catch ex As System.Exception
                        MessageBox.Show(ex.Message)
                    End Try
                End If
            ' Same three paths as "Estandar", but pages are drawn by ElpresuPuestoB.
            Case "Completo"
                '------------------------------Imprimir Encabezado para impresora POS-----------
                If VeroImprimir = False Then
                    Try
                        If ValPrinter(ImpresoraAsignada) = True Then
                            'Normal Mode
                            pkDocument.DefaultPageSettings.PrinterSettings.PrinterName = ImpresoraAsignada
                            AddHandler pkDocument.PrintPage, AddressOf ElpresuPuestoB
                            pkDocument.PrintController = New System.Drawing.Printing.StandardPrintController
                            pkDocument.Print()
                        Else
                            'Modo Demo
                            Dim pkPageSettings1 As New PageSettings
                            Dim pkprintDialog1 As New PrintPreviewDialog
                            Dim pkPrintDialog As New PrintDialog
                            pkPrintDialog.UseEXDialog = True
                            pkDocument.DefaultPageSettings = pkPageSettings1
                            pkPrintDialog.Document = pkDocument
                            Dim Result As DialogResult = pkPrintDialog.ShowDialog()
                            If (Result = DialogResult.OK) Then
                                AddHandler pkDocument.PrintPage, AddressOf ElpresuPuestoB
                                pkDocument.DefaultPageSettings.Landscape = False
                                pkDocument.PrintController = New System.Drawing.Printing.StandardPrintController
                                pkDocument.Print()
                            End If

                        End If


                    Catch ex As Exception
                        MsgBox("No se puede imprimir, Error: " & ex.ToString, MsgBoxStyle.Critical, "Error de impresora")
                        Return False
                    End Try
                Else
                    Try
                        Dim pkPageSettings1 As New PageSettings
                        Dim pkprintDialog1 As New PrintPreviewDialog
                        pkDocument.DefaultPageSettings.Landscape = False
                        pkDocument.DefaultPageSettings = pkPageSettings1
                        AddHandler pkDocument.PrintPage, AddressOf ElpresuPuestoB
                        pkprintDialog1.Document = pkDocument
                        pkprintDialog1.Document.DefaultPageSettings.Landscape = False
                        pkprintDialog1.ShowDialog()
                        pkprintDialog1.Dispose()
                        pkDocument.Dispose()

                    Catch ex As System.Exception
                        MessageBox.Show(ex.Message)
                    End Try
                End If
            Case "Ticket"
                ' Both ticket models share ElPresupuestoTicket, and TipoTicket (0 here, 1 for
                ' "Ticket Mini") is the shared field that tells them apart.
                TipoTicket = 0
                If VeroImprimir = False Then
                    Try
                        If ValPrinter(ImpresoraAsignada) = True Then
                            'Normal Mode
                            pkDocument.DefaultPageSettings.PrinterSettings.PrinterName = ImpresoraAsignada
                            AddHandler pkDocument.PrintPage, AddressOf ElPresupuestoTicket
                            pkDocument.PrintController = New System.Drawing.Printing.StandardPrintController
                            pkDocument.Print()
                        Else
                            'Modo Demo
                            Dim pkPageSettings1 As New PageSettings
                            Dim pkprintDialog1 As New PrintPreviewDialog
                            Dim pkPrintDialog As New PrintDialog
                            pkPrintDialog.UseEXDialog = True
                            pkDocument.DefaultPageSettings = pkPageSettings1
                            pkPrintDialog.Document = pkDocument
                            Dim Result As DialogResult = pkPrintDialog.ShowDialog()
                            If (Result = DialogResult.OK) Then
                                AddHandler pkDocument.PrintPage, AddressOf ElPresupuestoTicket
                                pkDocument.DefaultPageSettings.Landscape = False
                                pkDocument.PrintController = New System.Drawing.Printing.StandardPrintController
                                pkDocument.Print()
                            End If

                        End If


                    Catch ex As Exception
                        MsgBox("No se puede imprimir, Error: " & ex.ToString, MsgBoxStyle.Critical, "Error de impresora")
                        Return False
                    End Try
                Else
                    Try
                        Dim pkPageSettings1 As New PageSettings
                        Dim pkprintDialog1 As New PrintPreviewDialog
                        pkDocument.DefaultPageSettings.Landscape = False
                        pkDocument.DefaultPageSettings = pkPageSettings1
                        AddHandler pkDocument.PrintPage, AddressOf ElPresupuestoTicket
                        pkprintDialog1.Document = pkDocument
                        pkprintDialog1.Document.DefaultPageSettings.Landscape = False
                        pkprintDialog1.ShowDialog()
                        pkprintDialog1.Dispose()
                        pkDocument.Dispose()

                    Catch ex As System.Exception
                        MessageBox.Show(ex.Message)
                    End Try
                End If
            Case "Ticket Mini"
                ' Same flow as "Ticket", with only TipoTicket set to 1.
                TipoTicket = 1
                If VeroImprimir = False Then
                    Try
                        If ValPrinter(ImpresoraAsignada) = True Then
                            'Normal Mode
                            pkDocument.DefaultPageSettings.PrinterSettings.PrinterName = ImpresoraAsignada
                            AddHandler pkDocument.PrintPage, AddressOf ElPresupuestoTicket
                            pkDocument.PrintController = New System.Drawing.Printing.StandardPrintController
                            pkDocument.Print()
                        Else
                            'Modo Demo
                            Dim pkPageSettings1 As New PageSettings
                            Dim pkprintDialog1 As New PrintPreviewDialog
                            Dim pkPrintDialog As New PrintDialog
                            pkPrintDialog.UseEXDialog = True
                            pkDocument.DefaultPageSettings = pkPageSettings1
                            pkPrintDialog.Document = pkDocument
                            Dim Result As DialogResult = pkPrintDialog.ShowDialog()
                            If (Result = DialogResult.OK) Then
                                AddHandler pkDocument.PrintPage, AddressOf ElPresupuestoTicket
                                pkDocument.DefaultPageSettings.Landscape = False
                                pkDocument.PrintController = New System.Drawing.Printing.StandardPrintController
                                pkDocument.Print()
                            End If

                        End If


                    Catch ex As Exception
                        MsgBox("No se puede imprimir, Error: " & ex.ToString, MsgBoxStyle.Critical, "Error de impresora")
                        Return False
                    End Try
                Else
                    Try
                        Dim pkPageSettings1 As New PageSettings
                        Dim pkprintDialog1 As New PrintPreviewDialog
                        pkDocument.DefaultPageSettings.Landscape = False
                        pkDocument.DefaultPageSettings = pkPageSettings1
                        AddHandler pkDocument.PrintPage, AddressOf ElPresupuestoTicket
                        pkprintDialog1.Document = pkDocument
                        pkprintDialog1.Document.DefaultPageSettings.Landscape = False
                        pkprintDialog1.ShowDialog()
                        pkprintDialog1.Dispose()
                        pkDocument.Dispose()

                    Catch ex As System.Exception
                        MessageBox.Show(ex.Message)
                    End Try
                End If
        End Select
        ' Reached after any preview, any unmatched model or any print path that did not throw.
        Return True
    End Function
End Class
