' Manages a list of labels on the Etiquet form. Products are checked and added as rows to the Db1
' grid, and their quantities in column 3 are summed into lbltotalA. The list can also be saved to
' and loaded from .prc files. Printing works from the selected template name: Imp_E matches that
' name, sets the per-page item count, and resets the shared counters and line fields. It then
' connects a new PrintDocument to that template's page handler and either prints through a printer
' dialog or shows a preview. Adjustetiquet turns a template into width and height values, and its
' Vheigh result sizes the paper for the thermal templates that Imp_E prints on a custom PaperSize.
Imports System.Drawing.Printing
Imports System.Drawing.Text
Imports MySql.Data.MySqlClient

Partial Public Class Etiquet
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets the label width and height in centimetres for the template named in cmbcombo, then
    ''' scales them by Vcmts into lblw and lblh and the integer fields Vwidth and Vheigh. If the
    ''' combo text matches no entry, the sizes the user typed stay as they are, so custom sizes
    ''' survive.
    ''' </summary>
    Sub Adjustetiquet()
        ' These defaults are applied before the template match, so the CDbl calls at the end never
        ' see non-numeric text, even when cmbcombo matches no template.
        If IsNumeric(txtw.Text) = False Then txtw.Text = 5.5
        If IsNumeric(txth.Text) = False Then txth.Text = 3
        ' Each comparison is an exact string match against the combo text, so an entry renamed in
        ' the combo but not here leaves the typed sizes in place.
        If cmbcombo.Text = "Termica 1 Rollo (5,5 cm x 3 cm)" Then
            ' Assigning a Double to Text converts it with the current culture, so 5.5 may appear
            ' as 5,5, and 8.0 further down appears as 8.
            txtw.Text = 5.5
            txth.Text = 3
        ElseIf cmbcombo.Text = "Termica 1 Rollo (3,18 cm x 2,54 cm)" Then
            txtw.Text = 3.18
            txth.Text = 2.54
        ElseIf cmbcombo.Text = "Termica 1 Rollo (5,5 cm x 1,5 cm)" Then
            txtw.Text = 5.5
            txth.Text = 1.5
        ElseIf cmbcombo.Text = "Termica 1 Rollo (2,5 cm x 1,5 cm)" Then
            txtw.Text = 2.5
            txth.Text = 1.5
        ElseIf cmbcombo.Text = "Carta I 30 Etiq. Hoja (5 x 2.5 cm)" Then
            txtw.Text = 5
            txth.Text = 2.5
        ElseIf cmbcombo.Text = "Carta II 50 Etiq. Hoja (3.7 x 2.5 cm)" Then
            txtw.Text = 3.7
            txth.Text = 2.5
        ElseIf cmbcombo.Text = "Carta III 18 Etiq. Hoja (6,7 x 4.2 cm)" Then
            txtw.Text = 6.7
            txth.Text = 4.2
        ElseIf cmbcombo.Text = "Carta IV 4 Etiq. Hoja (10,6 x 13 Cm)" Then
            txtw.Text = 13.8
            txth.Text = 10.4
        ElseIf cmbcombo.Text = "Carta V 2 Etiq. Hoja (21 x 13 Cm)" Then
            txtw.Text = 21
            txth.Text = 13
        ElseIf cmbcombo.Text = "Carta VI 1 Etiq. Hoja con Imagen (21 x 26 Cm)" Then
            txtw.Text = 29
            txth.Text = 22
        ElseIf cmbcombo.Text = "Ticket por Rollo (57 mm)" Then
            txtw.Text = 5.7
            txth.Text = 5
        ElseIf cmbcombo.Text = "Ticket por Rollo (80 mm)" Then
            txtw.Text = 8.0
            txth.Text = 5
        ElseIf cmbcombo.Text = "Ticket por Rollo (57 mm) Multi Precio" Then
            ' The two multi-price ticket templates use the same sizes as the plain 57 mm and 80 mm
            ' tickets; in Imp_E they differ only in the page handler.
            txtw.Text = 5.7
            txth.Text = 5
        ElseIf cmbcombo.Text = "Ticket por Rollo (80 mm) Multi Precio" Then
            txtw.Text = 8.0
            txth.Text = 5
        End If
        ' Vwidth and Vheigh are parsed back from these label texts, so the text My_Formati
        ' produces must be readable by CInt.
        lblw.Text = My_Formati(CDbl(txtw.Text) * Vcmts, 2, 0)
        lblh.Text = My_Formati(CDbl(txth.Text) * Vcmts, 2, 0)
        ' CInt rounds to the nearest whole number, with halves going to the even neighbour: 207.5
        ' becomes 208 and 206.5 becomes 206. Vheigh is later passed as a PaperSize height, which
        ' System.Drawing.Printing measures in hundredths of an inch.
        Vwidth = CInt(lblw.Text)
        Vheigh = CInt(lblh.Text)
    End Sub
    ''' <summary>
    ''' Checks the entry fields in order and stops at the first problem, showing a message and
    ''' focusing that field. Otherwise it adds one grid row, refreshes the total and clears the
    ''' inputs.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If txtcode.Text = "" Then
            MsgBox("¡No existe ningún producto para agregar!", MsgBoxStyle.Exclamation, "Agregar Productos")
            txtcode.Focus()
            Exit Sub
        End If
        If txtdescribe.Text = "" Then
            MsgBox("¡No existe descripción para el producto actual!", MsgBoxStyle.Exclamation, "Agregar Productos")
            txtdescribe.Focus()
            Exit Sub
        End If
        ' A missing or non-numeric quantity becomes 1 instead of blocking the add, unlike price
        ' and tax type, which must be supplied.
        If IsNumeric(txtcant.Text) = False Then txtcant.Text = 1
        If IsNumeric(txtprecio.Text) = False Then
            MsgBox("¡Precio incorrecto!", MsgBoxStyle.Exclamation, "Agregar Productos")
            txtprecio.Focus()
            Exit Sub
        End If
        If cmbiva.Text = "" Then
            ' IVApais supplies the tax name shown in the message.
            MsgBox("¡Debe especificar el Tipo de " & IVApais.ToString & "!", MsgBoxStyle.Exclamation, "Agregar Productos")
            cmbiva.Focus()
            Exit Sub
        End If
        ' Column order matters: sumar1 reads the quantity from index 3, so the CInt quantity must
        ' stay in fourth place. CInt rounds a fractional quantity, so 2.5 becomes 2 and 3.5
        ' becomes 4.
        Db1.Rows.Add(txtcode.Text.ToUpper, txtdescribe.Text.ToUpper, txtprecio.Text, CInt(txtcant.Text), txtref.Text, date1.Value, cmbiva.Text, LblPrecio2.Text, LblPrecio3.Text, LblPrecio4.Text, LblPrecio5.Text, lblpersonlize.Text)
        sumar1()
        ' When lblreserva holds exactly this text, the list is written after every add to that
        ' file name under RutaLocal; any other text skips the save.
        If lblreserva.Text = "Reserva.prc" Then LEtiquetasGuarda(RutaLocal.ToString & "Reserva.prc")
        ' Clearing comes last, after the new row and the optional save have used the field values.
        lclear()
    End Sub
    ''' <summary>
    ''' Resets the entry fields for the next product. The extra price labels go back to 0, and the
    ''' date goes back to the date shown in the main form's LblFecaja, parsed with CDate.
    ''' </summary>
    Public Sub lclear()
        txtcode.Text = ""
        txtdescribe.Text = ""
        txtprecio.Text = ""
        txtcant.Text = ""
        txtref.Text = ""
        cmbiva.Text = ""
        LblPrecio2.Text = 0
        LblPrecio3.Text = 0
        LblPrecio4.Text = 0
        LblPrecio5.Text = 0
        lblpersonlize.Text = ""
        date1.Value = CDate(My.Forms.Main.LblFecaja.Text)
        txtcode.Focus()
    End Sub
    ''' <summary>
    ''' Totals the quantity column (index 3) over every row into lbltotalA. Val reads leading
    ''' digits, so cells holding 3 and 4 give 7, and an empty cell counts as 0. Imp_E reads this
    ''' total into maximoTotal.
    ''' </summary>
    Public Sub sumar1()
        Dim i As Integer
        Dim Tsum As Long
        For i = 0 To Db1.RowCount - 1
            Tsum = Tsum + Val(Db1.Item(3, i).Value)
        Next
        lbltotalA.Text = Tsum
    End Sub
    ''' <summary>
    ''' Printing needs at least one row and a template name in lblplantilla; passing True sends the
    ''' job through the printer dialog instead of a preview.
    ''' </summary>
    Private Sub ImprimirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImprimirToolStripMenuItem.Click
        If Db1.Rows.Count = 0 Then Exit Sub
        If lblplantilla.Text = "" Then
            MsgBox("¡No existe ninguna plantilla de configuración Seleccionada!", MsgBoxStyle.Information, "Configurar Etiqueta")
            Exit Sub
        End If
        Call Imp_E(lblplantilla.Text, True)
    End Sub

    ''' <summary>
    ''' enombre picks the template branch and its page handler. When EF is True, the printer dialog
    ''' opens and printing happens only on OK; when False, a preview of the same document opens.
    ''' Each branch resets the shared print fields before attaching a handler, because those fields
    ''' outlive a single job and would otherwise carry over from the previous run.
    ''' </summary>
    Private Sub Imp_E(ByVal enombre As String, ByVal EF As Boolean)
        Dim PrintPage As New PageSettings
        Dim MyPrintPreviewDialog1 As New PrintPreviewDialog
        Dim PrintDialog1 As New PrintDialog
        Dim PrintDocument1 As New PrintDocument
        ' UseEXDialog selects the newer Windows style of print dialog.
        PrintDialog1.UseEXDialog = True
        If enombre = "Carta I 30 Etiq. Hoja (5 x 2.5 cm)" Then
            ' maxItems matches the label count in the template name, 30 per sheet here.
            maxItems = 30
            ' maximoTotal takes the quantity total from sumar1, so lbltotalA must be up to date
            ' before printing.
            maximoTotal = Val(lbltotalA.Text)
            ItemsImpresos = 0
            ItemsActuales = 0
            PorActual = 0
            ' lineamaxima is the index of the last grid row (4 rows give 3), and linea starts at
            ' the first row.
            lineamaxima = Val(Db1.Rows.Count - 1)
            linea = 0
            Try
                ' A new PageSettings gives the job the printer's defaults; orientation is set only
                ' after it is assigned.
                PrintDocument1.DefaultPageSettings = PrintPage
                PrintDialog1.Document = PrintDocument1
                PrintDocument1.DefaultPageSettings.Landscape = False
                If EF = True Then
                    Dim dlgr As DialogResult = PrintDialog1.ShowDialog
                    If dlgr = DialogResult.OK Then
                        ' The handler is attached only after the user confirms, and to a
                        ' PrintDocument created in this call, so handlers never pile up across
                        ' runs.
                        AddHandler PrintDocument1.PrintPage, AddressOf Rs1
                        ' StandardPrintController prints without the page-progress window that the
                        ' default controller shows.
                        PrintDocument1.PrintController = New StandardPrintController
                        PrintDocument1.Print()
                    End If
                Else
                    AddHandler PrintDocument1.PrintPage, AddressOf Rs1
                    MyPrintPreviewDialog1.Document = PrintDocument1
                    MyPrintPreviewDialog1.ShowDialog()
                End If
            Catch ex As Exception
                ' Any failure during setup, in the dialog or while printing is only shown in a
                ' message box.
                MessageBox.Show(ex.Message)
            End Try
        ElseIf enombre = "Carta II 50 Etiq. Hoja (3.7 x 2.5 cm)" Then
            maxItems = 50
            maximoTotal = Val(lbltotalA.Text)
            ItemsImpresos = 0
            ItemsActuales = 0
            PorActual = 0
            lineamaxima = Val(Db1.Rows.Count - 1)
            linea = 0
            Try
                PrintDocument1.DefaultPageSettings = PrintPage
                PrintDialog1.Document = PrintDocument1
                PrintDocument1.DefaultPageSettings.Landscape = False
                If EF = True Then
                    Dim dlgr As DialogResult = PrintDialog1.ShowDialog
                    If dlgr = DialogResult.OK Then
                        ' Same flow as the 30-label branch, with 50 items per sheet and Rs2
                        ' attached as the handler.
                        AddHandler PrintDocument1.PrintPage, AddressOf Rs2
                        PrintDocument1.PrintController = New StandardPrintController
                        PrintDocument1.Print()
                    End If
                Else
                    AddHandler PrintDocument1.PrintPage, AddressOf Rs2
                    MyPrintPreviewDialog1.Document = PrintDocument1
                    MyPrintPreviewDialog1.ShowDialog()
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        ElseIf enombre = "Carta III 18 Etiq. Hoja (6,7 x 4.2 cm)" Then
            maxItems = 18
            maximoTotal = Val(lbltotalA.Text)
            ItemsImpresos = 0
            ItemsActuales = 0
            PorActual = 0
            lineamaxima = Val(Db1.Rows.Count - 1)
            linea = 0
            Try
                PrintDocument1.DefaultPageSettings = PrintPage
                PrintDialog1.Document = PrintDocument1
                PrintDocument1.DefaultPageSettings.Landscape = False
                If EF = True Then
                    Dim dlgr As DialogResult = PrintDialog1.ShowDialog
                    If dlgr = DialogResult.OK Then
                        AddHandler PrintDocument1.PrintPage, AddressOf Rs3
                        PrintDocument1.PrintController = New StandardPrintController
                        PrintDocument1.Print()
                    End If
                Else
                    AddHandler PrintDocument1.PrintPage, AddressOf Rs3
                    MyPrintPreviewDialog1.Document = PrintDocument1
                    MyPrintPreviewDialog1.ShowDialog()
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        ElseIf enombre = "Carta IV 4 Etiq. Hoja (10,6 x 13 Cm)" Then
            maxItems = 4
            maximoTotal = Val(lbltotalA.Text)
            ItemsImpresos = 0
            ItemsActuales = 0
            PorActual = 0
            lineamaxima = Val(Db1.Rows.Count - 1)
            linea = 0
            Try
                PrintDocument1.DefaultPageSettings = PrintPage
                PrintDialog1.Document = PrintDocument1
                ' This template and the single image template print in landscape; the other sheet
                ' templates stay in portrait.
                PrintDocument1.DefaultPageSettings.Landscape = True
                If EF = True Then
                    Dim dlgr As DialogResult = PrintDialog1.ShowDialog
                    If dlgr = DialogResult.OK Then
                        AddHandler PrintDocument1.PrintPage, AddressOf Rs4
                        PrintDocument1.PrintController = New StandardPrintController
                        PrintDocument1.Print()
                    End If
                Else
                    AddHandler PrintDocument1.PrintPage, AddressOf Rs4
                    MyPrintPreviewDialog1.Document = PrintDocument1
                    MyPrintPreviewDialog1.ShowDialog()
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        ElseIf enombre = "Carta V 2 Etiq. Hoja (21 x 13 Cm)" Then
            maxItems = 2
            maximoTotal = Val(lbltotalA.Text)
            ItemsImpresos = 0
            ItemsActuales = 0
            PorActual = 0
            lineamaxima = Val(Db1.Rows.Count - 1)
            linea = 0
            Try
                PrintDocument1.DefaultPageSettings = PrintPage
                PrintDialog1.Document = PrintDocument1
                PrintDocument1.DefaultPageSettings.Landscape = False
                If EF = True Then
                    Dim dlgr As DialogResult = PrintDialog1.ShowDialog
                    If dlgr = DialogResult.OK Then
                        AddHandler PrintDocument1.PrintPage, AddressOf Rs5
                        PrintDocument1.PrintController = New StandardPrintController
                        PrintDocument1.Print()
                    End If
                Else
                    AddHandler PrintDocument1.PrintPage, AddressOf Rs5
                    MyPrintPreviewDialog1.Document = PrintDocument1
                    MyPrintPreviewDialog1.ShowDialog()
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        ElseIf enombre = "Carta VI 1 Etiq. Hoja con Imagen (21 x 26 Cm)" Then
            maxItems = 1
            maximoTotal = Val(lbltotalA.Text)
            ItemsImpresos = 0
            ItemsActuales = 0
            PorActual = 0
            lineamaxima = Val(Db1.Rows.Count - 1)
            linea = 0
            Try
                PrintDocument1.DefaultPageSettings = PrintPage
                PrintDialog1.Document = PrintDocument1
                PrintDocument1.DefaultPageSettings.Landscape = True
                If EF = True Then
                    Dim dlgr As DialogResult = PrintDialog1.ShowDialog
                    If dlgr = DialogResult.OK Then
                        AddHandler PrintDocument1.PrintPage, AddressOf Rs6
                        PrintDocument1.PrintController = New StandardPrintController
                        PrintDocument1.Print()
                    End If
                Else
                    AddHandler PrintDocument1.PrintPage, AddressOf Rs6
                    MyPrintPreviewDialog1.Document = PrintDocument1
                    MyPrintPreviewDialog1.ShowDialog()
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        ElseIf enombre = "Ticket por Rollo (57 mm)" Or enombre = "Ticket por Rollo (80 mm)" Then
            maxItems = 1
            maximoTotal = Val(lbltotalA.Text)
            ItemsImpresos = 0
            ItemsActuales = 0
            PorActual = 0
            lineamaxima = Val(Db1.Rows.Count - 1)
            linea = 0
            Try
                PrintDocument1.DefaultPageSettings = PrintPage
                PrintDialog1.Document = PrintDocument1
                PrintDocument1.DefaultPageSettings.Landscape = False
                If EF = True Then
                    Dim dlgr As DialogResult = PrintDialog1.ShowDialog
                    If dlgr = DialogResult.OK Then
                        AddHandler PrintDocument1.PrintPage, AddressOf Rs7
                        PrintDocument1.PrintController = New StandardPrintController
                        PrintDocument1.Print()
                    End If
                Else
                    AddHandler PrintDocument1.PrintPage, AddressOf Rs7
                    MyPrintPreviewDialog1.Document = PrintDocument1
                    MyPrintPreviewDialog1.ShowDialog()
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        ElseIf enombre = "Ticket por Rollo (57 mm) Multi Precio" Or enombre = "Ticket por Rollo (80 mm) Multi Precio" Then
            maxItems = 1
            maximoTotal = Val(lbltotalA.Text)
            ItemsImpresos = 0
            ItemsActuales = 0
            PorActual = 0
            lineamaxima = Val(Db1.Rows.Count - 1)
            linea = 0
            Try
                PrintDocument1.DefaultPageSettings = PrintPage
                PrintDialog1.Document = PrintDocument1
                PrintDocument1.DefaultPageSettings.Landscape = False
                If EF = True Then
                    Dim dlgr As DialogResult = PrintDialog1.ShowDialog
                    If dlgr = DialogResult.OK Then
                        AddHandler PrintDocument1.PrintPage, AddressOf Rms7
                        PrintDocument1.PrintController = New StandardPrintController
                        PrintDocument1.Print()
                    End If
                Else
                    AddHandler PrintDocument1.PrintPage, AddressOf Rms7
                    MyPrintPreviewDialog1.Document = PrintDocument1
                    MyPrintPreviewDialog1.ShowDialog()
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        ElseIf enombre = "Termica Personalizada Doble (2 x Linea)" Then
            ' The custom thermal branches build a paper size named after the template, 208
            ' hundredths of an inch wide (2.08 in) and Vheigh high, so Vheigh must already hold
            ' the value set by Adjustetiquet.
            Dim papersize As PaperSize = New PaperSize(enombre, 208, Vheigh)
            ' Two labels per printed line; this branch and the triple one share TermMultiple and
            ' differ here only in maxItems.
            maxItems = 2
            Try
                PrintDocument1.DefaultPageSettings = PrintPage
                PrintDocument1.DefaultPageSettings.Landscape = False
                PrintDocument1.DefaultPageSettings.PaperSize = papersize
                maximoTotal = Val(lbltotalA.Text)
                ItemsImpresos = 0
                ItemsActuales = 0
                PorActual = 0
                lineamaxima = Val(Db1.Rows.Count - 1)
                linea = 0
                PrintDialog1.Document = PrintDocument1
                If EF = True Then
                    Dim dlgr As DialogResult = PrintDialog1.ShowDialog
                    If dlgr = DialogResult.OK Then
                        ' The chosen printer name is stored in lprinterZdl only on these thermal
                        ' paths and only after OK; the preview path leaves it unchanged.
                        lprinterZdl = PrintDocument1.PrinterSettings.PrinterName
                        AddHandler PrintDocument1.PrintPage, AddressOf TermMultiple
                        PrintDocument1.PrintController = New StandardPrintController
                        PrintDocument1.Print()
                    End If
                Else
                    AddHandler PrintDocument1.PrintPage, AddressOf TermMultiple
                    MyPrintPreviewDialog1.Document = PrintDocument1
                    MyPrintPreviewDialog1.ShowDialog()
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        ElseIf enombre = "Termica Personalizada Triple (3 x Linea)" Then
            ' Three labels per line, with the same paper width and handler as the double template.
            Dim papersize As PaperSize = New PaperSize(enombre, 208, Vheigh)
            maxItems = 3
            Try
                PrintDocument1.DefaultPageSettings = PrintPage
                PrintDocument1.DefaultPageSettings.Landscape = False
                PrintDocument1.DefaultPageSettings.PaperSize = papersize
                maximoTotal = Val(lbltotalA.Text)
                ItemsImpresos = 0
                ItemsActuales = 0
                PorActual = 0
                lineamaxima = Val(Db1.Rows.Count - 1)
                linea = 0
                PrintDialog1.Document = PrintDocument1
                If EF = True Then
                    Dim dlgr As DialogResult = PrintDialog1.ShowDialog
                    If dlgr = DialogResult.OK Then
                        lprinterZdl = PrintDocument1.PrinterSettings.PrinterName
                        AddHandler PrintDocument1.PrintPage, AddressOf TermMultiple
                        PrintDocument1.PrintController = New StandardPrintController
                        PrintDocument1.Print()
                    End If
                Else
                    AddHandler PrintDocument1.PrintPage, AddressOf TermMultiple
                    MyPrintPreviewDialog1.Document = PrintDocument1
                    MyPrintPreviewDialog1.ShowDialog()
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        Else
            Dim papersize As PaperSize = New PaperSize(enombre, 208, Vheigh)
            ' One item per line for this fallback path.
            maxItems = 1
            Try
                PrintDocument1.DefaultPageSettings = PrintPage
                PrintDocument1.DefaultPageSettings.Landscape = False
                PrintDocument1.DefaultPageSettings.PaperSize = papersize
                maximoTotal = Val(lbltotalA.Text)
                ItemsImpresos = 0
                ItemsActuales = 0
                PorActual = 0
                lineamaxima = Val(Db1.Rows.Count - 1)
                linea = 0
                PrintDialog1.Document = PrintDocument1
                If EF = True Then
                    Dim dlgr As DialogResult = PrintDialog1.ShowDialog
                    If dlgr = DialogResult.OK Then
                        lprinterZdl = PrintDocument1.PrinterSettings.PrinterName
                        AddHandler PrintDocument1.PrintPage, AddressOf Term1
                        PrintDocument1.PrintController = New StandardPrintController
                        PrintDocument1.Print()
                    End If
                Else
                    AddHandler PrintDocument1.PrintPage, AddressOf Term1
                    MyPrintPreviewDialog1.Document = PrintDocument1
                    MyPrintPreviewDialog1.ShowDialog()
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If
        ' Disposal runs after whichever branch ran, including after a cancelled dialog or a caught
        ' exception.
        MyPrintPreviewDialog1.Dispose()
        PrintDialog1.Dispose()
        PrintDocument1.Dispose()
    End Sub

    ''' <summary>
    ''' Saves the current list to a .prc file the user chooses and records its path in lbldress; an
    ''' empty grid does nothing.
    ''' </summary>
    Private Sub GuardarPedidoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GuardarPedidoToolStripMenuItem.Click
        If Db1.Rows.Count = 0 Then Exit Sub
        Dim SaveFileDialog1 As New SaveFileDialog
        SaveFileDialog1.Title = "Guardar Grupo de Etiquetas"
        SaveFileDialog1.Filter = "Archivos internos de DordaBex |*.prc"
        ' Exceptions from the click, the dialog or the save are swallowed without any message.
        Try
            ' tlmonea is clicked before the dialog opens, so its handler runs even if the user
            ' then cancels.
            tlmonea.PerformClick()
            If SaveFileDialog1.ShowDialog = DialogResult.OK Then
                LEtiquetasGuarda(SaveFileDialog1.FileName)
                lbldress.Text = SaveFileDialog1.FileName
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Loads a .prc list through EtiquetasOpen; the path is recorded only when that call returns
    ''' True.
    ''' </summary>
    Private Sub AbrirPedidoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AbrirPedidoToolStripMenuItem.Click
        Dim OpenFileDialog1 As New OpenFileDialog
        OpenFileDialog1.Title = "Abrir Grupo de Etiquetas"
        OpenFileDialog1.Filter = "Archivos internos de DordaBex |*.prc"
        Try
            If OpenFileDialog1.ShowDialog = DialogResult.OK Then
                If EtiquetasOpen(OpenFileDialog1.FileName) = True Then
                    lbldress.Text = OpenFileDialog1.FileName
                End If
            End If
            ' The total is recalculated even after a cancel or a failed load, so lbltotalA matches
            ' whatever the grid now holds.
            sumar1()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Starts a new list by dropping the saved-file path and every grid row, then returns focus to
    ''' the code field.
    ''' </summary>
    Private Sub AgregarClienteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AgregarClienteToolStripMenuItem.Click
        lbldress.Text = ""
        Db1.Rows.Clear()
        txtcode.Focus()
    End Sub
End Class
