' Prints service-order tickets and receipts for the Facturacion class through
' System.Drawing.Printing. RecibosAll puts the receipt number and data into class fields and lets
' the user pick a printer. It then attaches one PrintPage handler chosen by a format string, with
' TipoTicket selecting a wide or narrow layout. OrdendeServicio_PrintTicket is a PrintPage handler
' that reads class fields (order number, customer, detail strings, a grid) and lays them out top
' to bottom by advancing the Cory field after each line. Its row counter ItemsImpresos survives
' between calls, so each page resumes the grid where the previous page stopped, and the totals
' appear only on the last page.
Partial Public Class Facturacion


    ''' <summary>
    ''' Draws one page of a service-order ticket and is called again for each page while
    ''' HasMorePages is True. Everything above the item list is redrawn on every page. Only the grid
    ''' rows continue from ItemsImpresos, so the first page starts at row 0 only when that field is
    ''' 0 before printing begins.
    ''' </summary>
    Private Sub OrdendeServicio_PrintTicket(ByVal sender As Object, ByVal ev As System.Drawing.Printing.PrintPageEventArgs)
        Dim Fuente As String = "Arial"
        Dim Letrasmalas As System.Drawing.Font = New System.Drawing.Font(Fuente, 8, FontStyle.Bold)
        Dim drawformat As New StringFormat
        Dim formato3 As New StringFormat(StringFormatFlags.NoClip)
        Dim formato2 As New StringFormat(StringFormatFlags.NoClip)
        formato3.Alignment = StringAlignment.Center
        formato2.Alignment = StringAlignment.Near
        drawformat.Alignment = StringAlignment.Far
        ' The top offset is a configured option times 20, so an option value of 2 starts the
        ' ticket 40 units down. This also replaces the 20 that the previous page stored in Cory
        ' before it ended.
        Me.Cory = Me.Plt_Opciones(17) * 20
        Me.CorX = 0
        ' pa is the ticket width used for right alignment, lines and boxes. pp is the character
        ' limit that Left applies to truncated lines.
        Dim pp As Integer = 40
        Dim pa As Integer = 280
        ' TipoTicket 0 gives a width of 280 and 40 characters, and TipoTicket 1 gives 190 and 30.
        ' Any other value keeps the 280/40 defaults set just above.
        If TipoTicket = 0 Then
            pa = 280
            pp = 40
        ElseIf TipoTicket = 1 Then
            pa = 190
            pp = 30
        End If
        ' The heading helper receives the current position and returns the next free vertical
        ' position, and the rest of the layout continues from it.
        Cory = TituloFacturaTicket_Best(ev, Cory, CorX, pp, pa, 1)

        Letrasmalas = New Font(Fuente, 9, FontStyle.Bold)
        ' drawformat is aligned Far and x is pa, so the order number and date end at the right
        ' edge of the ticket instead of starting at the left.
        ev.Graphics.DrawString(Left("Orden de Servicio # " & PedNum1, pp), Letrasmalas, Brushes.Black, pa, Cory, drawformat)
        Cory += Letrasmalas.GetHeight(ev.Graphics) + 2
        Letrasmalas = New Font(Fuente, 8, FontStyle.Regular)
        ev.Graphics.DrawString(Left("Fecha: " & FechaEmite1.ToString(), pp), Letrasmalas, Brushes.Black, pa, Cory, drawformat)
        Cory += Letrasmalas.GetHeight(ev.Graphics) + 2
        If Transportes1.ToString().Length > 0 Then
            ev.Graphics.DrawString(Transportes1.ToString(), Letrasmalas, Brushes.Black, Me.CorX, Cory)
            Cory += Letrasmalas.GetHeight(ev.Graphics) + 2
        End If
        Letrasmalas = New Font(Fuente, 7, FontStyle.Bold)
        ev.Graphics.DrawString(Left(ClienteSTR.ToString(), pp), Letrasmalas, Brushes.Black, 0, Cory)
        Cory += Letrasmalas.GetHeight(ev.Graphics) + 2
        Letrasmalas = New Font(Fuente, 8, FontStyle.Regular)
        ev.Graphics.DrawString(Left(clinti1.ToString().ToUpper(), pp), Letrasmalas, Brushes.Black, 0, Cory)
        Cory += Letrasmalas.GetHeight(ev.Graphics) + 2
        ev.Graphics.DrawString(Left(IDpais.ToString() & " " & cii1.ToString().ToUpper(), pp), Letrasmalas, Brushes.Black, 0, Cory)
        Cory += Letrasmalas.GetHeight(ev.Graphics) + 2
        ' A second address line is needed because "Dirección: " takes 11 characters. With pp 40,
        ' the first line can show only address characters 1 to 29.
        If diri1.ToString() <> vbNullString Then
            Letrasmalas = New Font(Fuente, 7, FontStyle.Regular)
            ev.Graphics.DrawString(Left("Dirección: " & diri1.ToString(), pp), Letrasmalas, Brushes.Black, 0, Cory)
            Cory += Letrasmalas.GetHeight(ev.Graphics) + 2
            ' For a 50-character address with pp 40, the length exceeds 29, so Mid(diri1, 30, 40)
            ' prints characters 30 to 50 on a second line. Characters past 69 are not printed.
            If Len(diri1.ToString) > pp - 11 Then
                ev.Graphics.DrawString(Mid(diri1.ToString(), pp - 10, pp), Letrasmalas, Brushes.Black, 0, Cory)
                Cory += Letrasmalas.GetHeight(ev.Graphics)
            End If
        End If
        Letrasmalas = New Font("Arial", 8, FontStyle.Regular)
        ev.Graphics.DrawString("Teléfonos y Correos", Letrasmalas, Brushes.Black, 0, Cory)
        Cory += Letrasmalas.GetHeight(ev.Graphics)
        Letrasmalas = New Font("Arial", 9, FontStyle.Bold)
        ev.Graphics.DrawString(tili1.ToString(), Letrasmalas, Brushes.Black, 0, Cory)
        Cory += Letrasmalas.GetHeight(ev.Graphics) + 3


        If vendedor1.ToString().Length > 0 Then
            ev.Graphics.DrawString(vendedor1.ToString(), Letrasmalas, Brushes.Black, 0, Cory)
            Cory += Letrasmalas.GetHeight(ev.Graphics) + 3
        End If
        ' The separator spans the full width at the current Cory without advancing it, so the next
        ' text starts right on the line.
        ev.Graphics.DrawLine(Pens.Black, 0, Cory, pa, Cory)
        Letrasmalas = New Font("Arial", 8, FontStyle.Regular)
        If CajasBulticos1.ToString().Length > 0 Then
            ev.Graphics.DrawString("Persona de Contacto", Letrasmalas, Brushes.Black, Me.CorX, Cory)
            Cory += Letrasmalas.GetHeight(ev.Graphics)
            Letrasmalas = New Font("Arial", 10, FontStyle.Bold)
            ev.Graphics.DrawString(CajasBulticos1.ToString().ToString(), Letrasmalas, Brushes.Black, Me.CorX, Cory)
            Cory += Letrasmalas.GetHeight(ev.Graphics) + 3
        End If
        If mensajeNuevo1.ToString().Length > 0 Then
            Letrasmalas = New Font("Arial", 8, FontStyle.Regular)
            ev.Graphics.DrawString("Referencia", Letrasmalas, Brushes.Black, Me.CorX, Cory)
            Cory += Letrasmalas.GetHeight(ev.Graphics)
            Letrasmalas = New Font("Arial", 10, FontStyle.Bold)
            ev.Graphics.DrawString(mensajeNuevo1.ToString(), Letrasmalas, Brushes.Black, 0, Cory)
            Cory += Letrasmalas.GetHeight(ev.Graphics) + 3
        End If
        'Aqui Fuente Tipo un titulo
        Dim rec As Rectangle = New Rectangle(0, Cory, pa, Val(Letrasmalas.GetHeight(ev.Graphics)) * 2)
        Letrasmalas = New Font("Arial", 10, FontStyle.Bold)
        ' The outline is one font line high, while rec is twice that height and centers the title
        ' with formato3.
        ev.Graphics.DrawRectangle(Pens.Black, Me.CorX, Me.Cory, pa, Letrasmalas.GetHeight(ev.Graphics) + 2)
        rec = New Rectangle(Me.CorX, Me.Cory, pa, Val(Letrasmalas.GetHeight(ev.Graphics)) * 2)
        ev.Graphics.DrawString("Caracteristicas del " + FechaVence1.ToString(), Letrasmalas, Brushes.Black, rec, formato3)
        Cory += Letrasmalas.GetHeight(ev.Graphics) + 2
        Dim det_pago As String()
        ' det_pago1 holds the characteristic titles and NdetallesExtras holds their descriptions,
        ' both separated by "|~|". Entry i of one is paired with entry i of the other in the eight
        ' blocks below.
        det_pago = Split(det_pago1.ToString() & StrDup(10, "|~|"), "|~|")
        Dim detallesExtras As String()
        detallesExtras = Split(NdetallesExtras.ToString() & StrDup(10, "|~|"), "|~|")

        Letrasmalas = New Font("Arial", 10, FontStyle.Bold)
        ' Each block prints a bold 10-point title, then its 8-point description beneath it, then
        ' adds 3 extra units before the next pair. Indexes 0 through 7 are printed in this fixed
        ' sequence.
        Dim L1 As String = det_pago(0)
        ev.Graphics.DrawString(L1, Letrasmalas, Brushes.Black, Me.CorX, Cory)
        Cory += Letrasmalas.GetHeight(ev.Graphics)
        Letrasmalas = New Font("Arial", 8, FontStyle.Regular)
        L1 = detallesExtras(0)
        ev.Graphics.DrawString(L1, Letrasmalas, Brushes.Black, Me.CorX, Cory)
        Cory += Letrasmalas.GetHeight(ev.Graphics) + 3

        Letrasmalas = New Font("Arial", 10, FontStyle.Bold)
        L1 = det_pago(1)
        ev.Graphics.DrawString(L1, Letrasmalas, Brushes.Black, Me.CorX, Cory)
        Cory += Letrasmalas.GetHeight(ev.Graphics)
        Letrasmalas = New Font("Arial", 8, FontStyle.Regular)
        L1 = detallesExtras(1)
        ev.Graphics.DrawString(L1, Letrasmalas, Brushes.Black, Me.CorX, Cory)
        Cory += Letrasmalas.GetHeight(ev.Graphics) + 3


        Letrasmalas = New Font("Arial", 10, FontStyle.Bold)
        L1 = det_pago(2)
        ev.Graphics.DrawString(L1, Letrasmalas, Brushes.Black, Me.CorX, Cory)
        Cory += Letrasmalas.GetHeight(ev.Graphics)
        Letrasmalas = New Font("Arial", 8, FontStyle.Regular)
        L1 = detallesExtras(2)
        ev.Graphics.DrawString(L1, Letrasmalas, Brushes.Black, Me.CorX, Cory)
        Cory += Letrasmalas.GetHeight(ev.Graphics) + 3


        Letrasmalas = New Font("Arial", 10, FontStyle.Bold)
        L1 = det_pago(3)
        ev.Graphics.DrawString(L1, Letrasmalas, Brushes.Black, Me.CorX, Cory)
        Cory += Letrasmalas.GetHeight(ev.Graphics)
        Letrasmalas = New Font("Arial", 8, FontStyle.Regular)
        L1 = detallesExtras(3)
        ev.Graphics.DrawString(L1, Letrasmalas, Brushes.Black, Me.CorX, Cory)
        Cory += Letrasmalas.GetHeight(ev.Graphics) + 3

        Letrasmalas = New Font("Arial", 10, FontStyle.Bold)
        L1 = det_pago(4)
        ev.Graphics.DrawString(L1, Letrasmalas, Brushes.Black, Me.CorX, Cory)
        Cory += Letrasmalas.GetHeight(ev.Graphics)
        Letrasmalas = New Font("Arial", 8, FontStyle.Regular)
        L1 = detallesExtras(4)
        ev.Graphics.DrawString(L1, Letrasmalas, Brushes.Black, Me.CorX, Cory)
        Cory += Letrasmalas.GetHeight(ev.Graphics) + 3


        Letrasmalas = New Font("Arial", 10, FontStyle.Bold)
        L1 = det_pago(5)
        ev.Graphics.DrawString(L1, Letrasmalas, Brushes.Black, Me.CorX, Cory)
        Cory += Letrasmalas.GetHeight(ev.Graphics)
        Letrasmalas = New Font("Arial", 8, FontStyle.Regular)
        L1 = detallesExtras(5)
        ev.Graphics.DrawString(L1, Letrasmalas, Brushes.Black, Me.CorX, Cory)
        Cory += Letrasmalas.GetHeight(ev.Graphics) + 3

        Letrasmalas = New Font("Arial", 10, FontStyle.Bold)
        L1 = det_pago(6)
        ev.Graphics.DrawString(L1, Letrasmalas, Brushes.Black, Me.CorX, Cory)
        Cory += Letrasmalas.GetHeight(ev.Graphics)
        Letrasmalas = New Font("Arial", 8, FontStyle.Regular)
        L1 = detallesExtras(6)
        ev.Graphics.DrawString(L1, Letrasmalas, Brushes.Black, Me.CorX, Cory)
        Cory += Letrasmalas.GetHeight(ev.Graphics) + 3


        Letrasmalas = New Font("Arial", 10, FontStyle.Bold)
        L1 = det_pago(7)
        ev.Graphics.DrawString(L1, Letrasmalas, Brushes.Black, Me.CorX, Cory)
        Cory += Letrasmalas.GetHeight(ev.Graphics)
        Letrasmalas = New Font("Arial", 8, FontStyle.Regular)
        L1 = detallesExtras(7)
        ev.Graphics.DrawString(L1, Letrasmalas, Brushes.Black, Me.CorX, Cory)
        Cory += Letrasmalas.GetHeight(ev.Graphics) + 3

        Letrasmalas = New Font("Arial", 10, FontStyle.Bold)
        ' The frame is drawn before Cory moves down by 2, so the heading text sits 2 units inside
        ' the box.
        ev.Graphics.DrawRectangle(Pens.Black, Me.CorX, Me.Cory, pa, Letrasmalas.GetHeight(ev.Graphics) + 2)
        Me.Cory += 2
        ev.Graphics.DrawString("Descripciónes, Comentarios y Costos", Letrasmalas, Brushes.Black, Me.CorX, Cory)
        Cory += Letrasmalas.GetHeight(ev.Graphics) + 7
        ' Do...Loop Until runs its body before testing, so every page prints at least one grid row
        ' even when the header already reaches the bottom margin.
        Do
            Letrasmalas = New Font("Arial", 10, FontStyle.Regular)
            Dim rec1 As Rectangle = New Rectangle(Me.CorX, Me.Cory, pa, Letrasmalas.GetHeight(ev.Graphics))
            ' Column 0 of the current row is centered across the width. A second line, with the
            ' column 2 amount formatted to decTot decimals followed by column 1, appears only when
            ' that amount is above zero.
            ev.Graphics.DrawString(CStr(Objtt.Item(0, ItemsImpresos).Value), Letrasmalas, Brushes.Black, rec1, formato3)
            If CDbl(Objtt.Item(2, ItemsImpresos).Value) > 0 Then
                Cory += Letrasmalas.GetHeight(ev.Graphics)
                ev.Graphics.DrawString(CStr(My_Formati(CDbl(Objtt.Item(2, ItemsImpresos).Value), decTot, 1) & " " & Objtt.Item(1, ItemsImpresos).Value), Letrasmalas, Brushes.Black, 0, Cory)
            End If
            ' ItemsImpresos is a class field, not a local variable, which lets the next page
            ' continue from the first row not yet printed.
            ItemsImpresos += 1
            Cory += Letrasmalas.GetHeight(ev.Graphics) + 4
        Loop Until Cory >= ev.MarginBounds.Bottom Or ItemsImpresos > MaximoTotal
        ' The totals, disclaimer and barcode are drawn only on the page where ItemsImpresos has
        ' passed MaximoTotal. Every earlier page ends with the continuation notice.
        If Not (ItemsImpresos <= MaximoTotal) Then
            Cory += Letrasmalas.GetHeight(ev.Graphics) + 2
            Me.CorX = 0
            Letrasmalas = New Font("Arial", 8, FontStyle.Bold)
            ' ItemsImpresos has just passed MaximoTotal, so rows 0 through MaximoTotal were
            ' printed. With MaximoTotal 4, the label reads 5.
            ev.Graphics.DrawString("Total Descripciónes " & ItemsImpresos, Letrasmalas, Brushes.Black, Me.CorX, Me.Cory)
            Cory += Letrasmalas.GetHeight(ev.Graphics) + 1
            'Aqui linea de Rayas
            Letrasmalas = New Font("Arial", 10, FontStyle.Bold)
            ev.Graphics.DrawLine(Pens.Black, Me.CorX, Me.Cory, pa, Me.Cory)
            'Aqui Fuente Tipo 10 sub Total de cuotas
            Cory += Letrasmalas.GetHeight(ev.Graphics) / 2
            ev.Graphics.DrawString("TOTAL MONTO ESTIMADO ", Letrasmalas, Brushes.Black, Me.CorX, Cory)
            Letrasmalas = New Font("Arial", 12, FontStyle.Bold)
            Cory += Letrasmalas.GetHeight(ev.Graphics) + 1
            ' The estimated total is prefixed with the MonedaSe currency text and formatted with
            ' decTot decimals, in a larger 12-point font.
            ev.Graphics.DrawString(MonedaSe.ToString() & " " & My_Formati(MontoApagar1, decTot, 1), Letrasmalas, Brushes.Black, Me.CorX, Me.Cory)

            Cory += Letrasmalas.GetHeight(ev.Graphics) + 5
            Me.CorX = 0

            Letrasmalas = New Font("Arial", 8, FontStyle.Regular)
            ' The rectangle is two lines of 8-point text high, and the centered disclaimer wraps
            ' inside it.
            rec = New Rectangle(Me.CorX, Me.Cory, pa, Val(Letrasmalas.GetHeight(ev.Graphics)) * 2)
            ev.Graphics.DrawString("El total Estimado esta sujeto a cambios por los detalles de servicio, por lo que no representa un precio definitivo sino solo una estimación aproximada del servicio a realizar.", Letrasmalas, Brushes.Black, rec, formato3)
            If Plt_Opciones(16) = 1 Then
                Try
                    Me.Cory += Letrasmalas.GetHeight(ev.Graphics)
                    Dim anchob1 As Int16 = 100
                    Dim altob1 As Int16 = 50
                    ' The 100 by 50 barcode is centered as pa/2 minus 50, which gives 90 for a 280
                    ' width and 45 for a 190 width.
                    Dim iX As Integer = pa / 2 - (anchob1 / 2)
                    ' Any exception raised while building or drawing the barcode is caught, so the
                    ' page still finishes without it.
                    ev.Graphics.DrawImage(ax.ReturnCodeBarCode128(CStr(PedNum1), False), Me.CorX + iX, Me.Cory, CInt(anchob1), CInt(altob1))
                    Me.Cory += altob1
                Catch ex As Exception
                End Try
            End If
            Cory += Letrasmalas.GetHeight(ev.Graphics) + 2
            ' Resetting ItemsImpresos and setting HasMorePages to False ends the job and lets the
            ' next print start again at row 0.
            ItemsImpresos = 0
            Me.CorX = 0
            Me.Cory = 20
            ev.HasMorePages = False
        Else
            ' This branch runs when the bottom margin was reached before the last row.
            ' HasMorePages True makes the handler run again, and that next call redraws the header
            ' before resuming the rows.
            ev.Graphics.DrawString("Continua en la siguiente página ", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Me.CorX, Me.Cory)
            ItemsActuales = 0
            Cory = 20
            Page1 += 1 : ev.HasMorePages = True
        End If

    End Sub
    ''' <summary>
    ''' Returns True when printing finishes or the dialog is cancelled. Returns False after a caught
    ''' exception, whose text is shown in a message box.
    ''' </summary>
    Public Function RecibosAll(ByVal TipodePrintin As String, ByVal NroRecibo As Integer, ByVal alldata As Object) As Boolean
        ' The handlers read class fields instead of parameters, so these must be set before Print.
        ' The CType runs before the Try, so an alldata that is not a ReciboDatosInlude raises to
        ' the caller.
        NreciboX = CStr(NroRecibo)
        TemporalObject = CType(alldata, ReciboDatosInlude)
        Try
            Dim InfoImprimir As New System.Drawing.Printing.PrintDocument
            Dim PageSetup As New Printing.PageSettings
            Dim vistaprevia As New Windows.Forms.PrintPreviewDialog
            Dim ImprimirCuenta As New PrintDialog
            ImprimirCuenta.UseEXDialog = True
            InfoImprimir.DefaultPageSettings = PageSetup
            ImprimirCuenta.Document = InfoImprimir
            Dim dialog2 As DialogResult = ImprimirCuenta.ShowDialog()
            If dialog2 = System.Windows.Forms.DialogResult.OK Then
                ' A receipt number of 0 means a new receipt, and the next "g" number is taken only
                ' after the user confirms the printer. The Catch calls DisminuirNumbers for the
                ' same case.
                If NroRecibo = 0 Then
                    NreciboX = CStr(AumentarNumbers("g"c))
                End If
                ' "Ticket" and "Ticket SF 40" use TipoTicket 0, while "Ticket Mini" and "Ticket SF
                ' 30" use TipoTicket 1. Any other string prints through RecibosHojaCarta and
                ' leaves TipoTicket unchanged.
                If TipodePrintin = "Ticket" Then
                    TipoTicket = 0
                    ' The PrintDocument is created fresh on each call, so exactly one handler is
                    ' attached to it.
                    AddHandler InfoImprimir.PrintPage, AddressOf RecibosTicketBest
                ElseIf TipodePrintin = "Ticket Mini" Then
                    TipoTicket = 1
                    AddHandler InfoImprimir.PrintPage, AddressOf RecibosTicketBest
                ElseIf TipodePrintin = "Ticket SF 40" Then
                    TipoTicket = 0
                    AddHandler InfoImprimir.PrintPage, AddressOf RecibosTicketSF
                ElseIf TipodePrintin = "Ticket SF 30" Then
                    TipoTicket = 1
                    AddHandler InfoImprimir.PrintPage, AddressOf RecibosTicketSF
                Else
                    AddHandler InfoImprimir.PrintPage, AddressOf RecibosHojaCarta
                End If
                ' StandardPrintController prints without the progress dialog that the default
                ' Windows Forms controller shows.
                InfoImprimir.PrintController = New System.Drawing.Printing.StandardPrintController
                InfoImprimir.Print()
            End If
        Catch ex As Exception
            If NroRecibo = 0 Then
                DisminuirNumbers("g"c)
            End If
            MsgBox("No se puede imprimir, Error: " & ex.ToString(), MsgBoxStyle.Critical, "Error de impresora")
            Return False
        End Try
        Return True
    End Function
End Class
