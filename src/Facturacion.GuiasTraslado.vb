' Prepares and starts the printing or preview of a transfer guide. GuiaTraslados loads the layout
' for the chosen model and copies each header value it receives into class-level text builders and
' counters. It then gives a new PrintDocument to one of three PrintPage handlers, picked by the
' model name. Those handlers run during Print or inside the preview dialog, so every shared field
' has to be set before either starts. In print mode a guide number is taken from the "d" sequence
' when none is passed, and it is given back if printing throws. Preview never takes a number, and
' only a completed print returns True.
Imports System.Drawing.Printing
Imports MySql.Data.MySqlClient
Imports System.Text
Imports System.Drawing

Partial Public Class Facturacion

#Region "GuiasDeTraslado"
    ''' <summary>
    ''' Obji is used late-bound and must expose Rows.Count. When nrft is "0" a new number is taken;
    ''' any other text becomes the guide number. When VeroImprimir is True a preview opens instead
    ''' of printing. No Return is reached on the preview path, so the function returns False there,
    ''' as VB does by default.
    ''' </summary>
    Function GuiaTraslados(nrft As String, ModelodeImpresionDoc As String, ImpresoraAsignada As String, Obji As Object, clinti As String, cii As String, diri As String,
                               Diridesp As String,
                               tili As String,
                               ndocvincula As String,
                               FechaEmite As String,
                               FechaVence As String,
                               vendedor As String,
                               Transporte As String,
                               CajasBul As String,
                               Ndetalles As String, mensajeNuevo As String, PedNum As Integer, VeroImprimir As Boolean) As Boolean

        ' The configuration key is "GT" joined to the model name, for example "GTTicket Mini".
        CargarConfDoc("GT" & ModelodeImpresionDoc)
        ' Val reads the option text as a number: non-numeric text gives 0, and "12abc" gives 12.
        MaxItems = Val(Plt_Opciones(20))
        ' These counters, the drawing position and the header flag are class fields. They are
        ' reset on every call so values from an earlier guide don't carry into this one. The
        ' vertical position starts at 20.
        ItemsImpresos = 0
        ItemsActuales = 0
        CorX = 0
        Cory = 20
        Encabeza1 = True

        Objtt = Obji
        ' Setting Length to 0 empties each builder before the new text is appended, so text from a
        ' previous guide never stays in front of the new value.
        clinti1.Length = 0
        Dim ifdemo As String = ""
        ' The prefix is added unless Ltrue is True or LdemoX is 2. The client is always
        ' upper-cased, so "acme" becomes "DEMO ACME" when the prefix applies.
        If Ltrue = False And LdemoX <> 2 Then
            ifdemo = "DEMO "
        End If
        clinti1.Append(ifdemo & clinti.ToUpper)
        cii1.Length = 0
        cii1.Append(cii)
        diri1.Length = 0
        diri1.Append(diri)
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
        NdetallesExtras.Length = 0
        NdetallesExtras.Append(Ndetalles)

        ' itipocon1 receives the linked document number passed in ndocvincula.
        itipocon1.Length = 0
        itipocon1.Append(ndocvincula)
        PedNum1 = PedNum
        ' Page numbering restarts at 1 for every guide.
        Page1 = 1
        ' MaximoTotal holds the last row index: 5 rows give 4, and an empty table gives -1.
        MaximoTotal = Val(Objtt.Rows.Count) - 1
        ' A new document is built on each call, so each AddHandler below attaches exactly one
        ' handler. Reusing a document would make earlier handlers fire again.
        Dim aa As New System.Drawing.Printing.PrintDocument()

        ' "Ticket" and "Ticket Mini" use the _CF handler with TipoTicket 0 and 1. "Ticket SF 40"
        ' and "Ticket SF 30" use the _SF handler with 0 and 1. Any other model uses Guiatraslado1.
        Select Case ModelodeImpresionDoc
            Case "Ticket"
                TipoTicket = 0
                If VeroImprimir = False Then
                    Try
                        ' The handler must be attached before Print, because Print raises
                        ' PrintPage synchronously.
                        AddHandler aa.PrintPage, AddressOf GuiatrasladoTicket_CF
                        ' With "0" the next number comes from the "d" sequence. Any other value
                        ' reprints under that number without using up a new one.
                        If nrft = "0" Then
                            NGuiaDespacho = AumentarNumbers("d")
                            Localcopias = 0
                        Else
                            NGuiaDespacho = nrft
                            Localcopias = 0
                        End If
                        ' Localcopias is set to 0 on both branches, so this loop runs exactly
                        ' once.
                        For il As Integer = 0 To Localcopias
                            ' The assigned printer is applied only when ValPrinter accepts it;
                            ' otherwise the document keeps its default printer.
                            If ValPrinter(ImpresoraAsignada) Then
                                aa.DefaultPageSettings.PrinterSettings.PrinterName = ImpresoraAsignada
                            End If
                            aa.DefaultPageSettings.Landscape = False

                            ' StandardPrintController sends the job without showing the
                            ' printing-progress dialog.
                            aa.PrintController = New System.Drawing.Printing.StandardPrintController
                            aa.Print()
                        Next
                        Return True
                    Catch ex As Exception
                        ' Only a number taken by this call is handed back. A number passed in
                        ' through nrft is left untouched.
                        If nrft = "0" Then
                            DisminuirNumbers("d")
                        End If
                        ' ex.ToString includes the exception type and stack trace, not just the
                        ' message.
                        MsgBox("No se puede imprimir, Error: " + ex.ToString, MsgBoxStyle.Critical, "Error de impresora")
                        Return False
                    End Try
                Else
                    Try
                        ' Preview starts from fresh PageSettings, so the assigned printer is not
                        ' applied here. No guide number is taken. A number passed in through nrft
                        ' is shown as given. With "0" the handler sees whatever NGuiaDespacho
                        ' already holds.
                        Dim z As New System.Drawing.Printing.PageSettings
                        Dim ppv As New Windows.Forms.PrintPreviewDialog
                        aa.DefaultPageSettings = z
                        AddHandler aa.PrintPage, AddressOf GuiatrasladoTicket_CF
                        ppv.Document = aa
                        ppv.Document.DefaultPageSettings.Landscape = False
                        If nrft <> "0" Then NGuiaDespacho = nrft
                        ppv.ShowDialog()
                        ppv.Dispose()
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try

                End If


            ' This follows the same flow as "Ticket", with TipoTicket set to 1 for the smaller
            ' format.
            Case "Ticket Mini"
                TipoTicket = 1
                If VeroImprimir = False Then
                    ' A number taken here is returned in the Catch, just as in the "Ticket"
                    ' branch.
                    Try
                        AddHandler aa.PrintPage, AddressOf GuiatrasladoTicket_CF
                        If nrft = "0" Then
                            NGuiaDespacho = AumentarNumbers("d")
                            Localcopias = 0
                        Else
                            NGuiaDespacho = nrft
                            Localcopias = 0
                        End If
                        For il As Integer = 0 To Localcopias
                            If ValPrinter(ImpresoraAsignada) Then
                                aa.DefaultPageSettings.PrinterSettings.PrinterName = ImpresoraAsignada
                            End If
                            aa.DefaultPageSettings.Landscape = False

                            aa.PrintController = New System.Drawing.Printing.StandardPrintController
                            aa.Print()
                        Next
                        Return True
                    Catch ex As Exception
                        If nrft = "0" Then
                            DisminuirNumbers("d")
                        End If
                        MsgBox("No se puede imprimir, Error: " + ex.ToString, MsgBoxStyle.Critical, "Error de impresora")
                        Return False
                    End Try
                Else
                    ' The preview behaves like the "Ticket" preview: fresh page settings and no
                    ' number taken.
                    Try
                        Dim z As New System.Drawing.Printing.PageSettings
                        Dim ppv As New Windows.Forms.PrintPreviewDialog
                        aa.DefaultPageSettings = z
                        AddHandler aa.PrintPage, AddressOf GuiatrasladoTicket_CF
                        ppv.Document = aa
                        ppv.Document.DefaultPageSettings.Landscape = False
                        If nrft <> "0" Then NGuiaDespacho = nrft
                        ppv.ShowDialog()
                        ppv.Dispose()
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try

                End If

            ' This uses the _SF handler with TipoTicket 0; the number handling matches the other
            ' print branches.
            Case "Ticket SF 40"
                TipoTicket = 0
                If VeroImprimir = False Then
                    Try


                        AddHandler aa.PrintPage, AddressOf GuiatrasladoTicket_SF
                        If nrft = "0" Then
                            NGuiaDespacho = AumentarNumbers("d")
                            Localcopias = 0
                        Else
                            NGuiaDespacho = nrft
                            Localcopias = 0
                        End If
                        For il As Integer = 0 To Localcopias
                            If ValPrinter(ImpresoraAsignada) Then
                                aa.DefaultPageSettings.PrinterSettings.PrinterName = ImpresoraAsignada
                            End If
                            aa.DefaultPageSettings.Landscape = False

                            aa.PrintController = New System.Drawing.Printing.StandardPrintController
                            aa.Print()
                        Next
                        Return True

                    Catch ex As Exception
                        ' The rollback applies only when this call took the number from the
                        ' sequence.
                        If nrft = "0" Then
                            DisminuirNumbers("d")
                        End If
                        MsgBox("No se puede imprimir, Error: " + ex.ToString, MsgBoxStyle.Critical, "Error de impresora")
                        Return False

                    End Try
                Else
                    ' This preview swaps in new PageSettings, so the assigned printer is not used.
                    Try
                        Dim z As New System.Drawing.Printing.PageSettings
                        Dim ppv As New Windows.Forms.PrintPreviewDialog
                        aa.DefaultPageSettings = z
                        AddHandler aa.PrintPage, AddressOf GuiatrasladoTicket_SF
                        ppv.Document = aa
                        ppv.Document.DefaultPageSettings.Landscape = False
                        If nrft <> "0" Then NGuiaDespacho = nrft
                        ppv.ShowDialog()
                        ppv.Dispose()
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try
                End If

            ' This uses the _SF handler with TipoTicket 1.
            Case "Ticket SF 30"
                TipoTicket = 1
                If VeroImprimir = False Then
                    Try


                        AddHandler aa.PrintPage, AddressOf GuiatrasladoTicket_SF
                        If nrft = "0" Then
                            NGuiaDespacho = AumentarNumbers("d")
                            Localcopias = 0
                        Else
                            NGuiaDespacho = nrft
                            Localcopias = 0
                        End If
                        For il As Integer = 0 To Localcopias
                            If ValPrinter(ImpresoraAsignada) Then
                                aa.DefaultPageSettings.PrinterSettings.PrinterName = ImpresoraAsignada
                            End If
                            aa.DefaultPageSettings.Landscape = False

                            aa.PrintController = New System.Drawing.Printing.StandardPrintController
                            aa.Print()
                        Next
                        Return True

                    Catch ex As Exception
                        ' The taken number is returned to the sequence when Print or the handler
                        ' throws.
                        If nrft = "0" Then
                            DisminuirNumbers("d")
                        End If
                        MsgBox("No se puede imprimir, Error: " + ex.ToString, MsgBoxStyle.Critical, "Error de impresora")
                        Return False

                    End Try
                Else
                    ' This preview takes no number and ends without a Return, so the call yields
                    ' False.
                    Try
                        Dim z As New System.Drawing.Printing.PageSettings
                        Dim ppv As New Windows.Forms.PrintPreviewDialog
                        aa.DefaultPageSettings = z
                        AddHandler aa.PrintPage, AddressOf GuiatrasladoTicket_SF
                        ppv.Document = aa
                        ppv.Document.DefaultPageSettings.Landscape = False
                        If nrft <> "0" Then NGuiaDespacho = nrft
                        ppv.ShowDialog()
                        ppv.Dispose()
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try
                End If

            ' TipoTicket is not assigned here, so Guiatraslado1 sees whatever value an earlier
            ' call left.
            Case Else


                If VeroImprimir = False Then
                    Try

                        ' The print path matches the ticket cases, except for the handler.
                        AddHandler aa.PrintPage, AddressOf Guiatraslado1
                        If nrft = "0" Then
                            NGuiaDespacho = AumentarNumbers("d")
                            Localcopias = 0
                        Else
                            NGuiaDespacho = nrft
                            Localcopias = 0
                        End If
                        For il As Integer = 0 To Localcopias
                            If ValPrinter(ImpresoraAsignada) Then
                                aa.DefaultPageSettings.PrinterSettings.PrinterName = ImpresoraAsignada
                            End If
                            aa.DefaultPageSettings.Landscape = False

                            aa.PrintController = New System.Drawing.Printing.StandardPrintController
                            aa.Print()
                        Next

                        Return True

                    Catch ex As Exception
                        ' A number is handed back only when nrft was "0".
                        If nrft = "0" Then
                            DisminuirNumbers("d")
                        End If
                        MsgBox("No se puede imprimir, Error: " + ex.ToString, MsgBoxStyle.Critical, "Error de impresora")
                        Return False

                    End Try
                Else
                    ' This preview matches the others: new page settings, nrft applied only when
                    ' it isn't "0", and no number taken.
                    Try
                        Dim z As New System.Drawing.Printing.PageSettings
                        Dim ppv As New Windows.Forms.PrintPreviewDialog
                        aa.DefaultPageSettings = z
                        AddHandler aa.PrintPage, AddressOf Guiatraslado1
                        ppv.Document = aa
                        ppv.Document.DefaultPageSettings.Landscape = False
                        If nrft <> "0" Then NGuiaDespacho = nrft
                        ppv.ShowDialog()
                        ' The dialog is disposed once it closes, because ShowDialog leaves the
                        ' form alive after it is closed.
                        ppv.Dispose()
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try

                End If
        End Select

    End Function


#End Region

End Class
