' Manages a label-printing form: products go into the db1 grid with a label quantity per row. The
' grid can be saved to or loaded from tab-separated .prc files, and its rows are printed on a
' chosen label template. adjustetiquet turns the selected template into width and height values
' kept in Vwidth and Vheigh, and the custom thermal branches of Imp_E use Vheigh as the paper
' height. Imp_E resets a set of form-level counters, picks a page handler by template name, and
' then either prints after a printer dialog or shows a preview. lbltotalA holds the total label
' count, which sumar1 recomputes after the grid changes and Imp_E copies into maximoTotal.
Imports System.Drawing.Printing

Partial Public Class etiquet
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets the label size boxes from the template combo, then derives scaled sizes. A box that
    ''' holds non-numeric text first falls back to 5.5 by 3, so the multiplications below always get
    ''' numbers. A combo text that matches no preset keeps whatever the user typed, which is how
    ''' custom sizes pass through.
    ''' </summary>
    Sub adjustetiquet()
        If IsNumeric(txtw.Text) = False Then
            txtw.Text = 5.5
        End If
        If IsNumeric(txth.Text) = False Then
            txth.Text = 3
        End If

        ' Matching is by exact display text, so a preset whose combo wording differs from these
        ' strings leaves the typed sizes in place.
        If cmbcombo.Text = "Termica 1 Rollo (5,5 cm x 3 cm)" Then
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
            txth.Text = 10
        ElseIf cmbcombo.Text = "Ticket por Rollo (80 mm)" Then
            txtw.Text = 8.0
            txth.Text = 10
        End If

        ' Both sizes are multiplied by the Vcmts factor and formatted by My_Formati. The formatted
        ' label text, not the raw product, is what gets copied into Vwidth and Vheigh. Imp_E's
        ' custom paper height therefore depends on this method having run after the last size
        ' change.
        lblw.Text = My_Formati((txtw.Text) * Vcmts, 2, 0)
        lblh.Text = My_Formati((txth.Text) * Vcmts, 2, 0)

        Vwidth = lblw.Text
        Vheigh = lblh.Text

    End Sub
    ''' <summary>
    ''' Adds one product row after checking the fields in order, stopping at the first failure and
    ''' focusing that field. The quantity check has two steps so that CInt only runs on text
    ''' IsNumeric accepted. CInt rounds, so "0.4" becomes 0 and is rejected, while "2.6" is added as
    ''' 3.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If txtcode.Text = "" Then
            MsgBox("¡No existe ningún producto para agregar!", MsgBoxStyle.Exclamation, "Agregar Productos")
            txtcode.Focus()
        ElseIf txtdescribe.Text = "" Then
            MsgBox("¡No existe descripción para el producto actual!", MsgBoxStyle.Exclamation, "Agregar Productos")
            txtdescribe.Focus()
        ElseIf IsNumeric(txtcant.Text) = False Then
            MsgBox("¡Cantidad incorrecta de etiquetas!", MsgBoxStyle.Exclamation, "Agregar Productos")
            txtcant.Focus()
        ElseIf CInt(txtcant.Text) < 1 Then
            MsgBox("¡Cantidad incorrecta de etiquetas!", MsgBoxStyle.Exclamation, "Agregar Productos")
            txtcant.Focus()
        ElseIf IsNumeric(txtprecio.Text) = False Then
            MsgBox("¡Precio incorrecto!", MsgBoxStyle.Exclamation, "Agregar Productos")
            txtprecio.Focus()
        ElseIf cmbiva.Text = "" Then
            MsgBox("¡Debe especificar el Tipo de " & IVApais.ToString & "!", MsgBoxStyle.Exclamation, "Agregar Productos")
            cmbiva.Focus()
        Else
            ' The column order here (code, description, price, quantity, reference, date, tax
            ' type) is the order sumar1 reads column 3 from and LEtiquetasGuarda writes out. Code
            ' and description are stored upper-cased; the price stays as typed text.
            db1.Rows.Add(txtcode.Text.ToUpper, txtdescribe.Text.ToUpper, txtprecio.Text, CInt(txtcant.Text), txtref.Text, date1.Value, cmbiva.Text)
            sumar1()
            ' In reserve mode the whole grid is rewritten to Reserva.prc under RutaLocal after
            ' every addition, so that file mirrors the grid as of the last added row.
            If lblreserva.Text = "Reserva.prc" Then
                LEtiquetasGuarda(RutaLocal.ToString & "Reserva.prc")
            End If

            lclear()
        End If
    End Sub
    ''' <summary>
    ''' Empties the entry fields for the next product and resets the date picker to the text of
    ''' Main.LblFecaja, which is converted to a date on assignment.
    ''' </summary>
    Public Sub lclear()
        txtcode.Text = ""
        txtdescribe.Text = ""
        txtprecio.Text = ""
        txtcant.Text = ""
        txtref.Text = ""
        cmbiva.Text = ""
        date1.Value = Main.LblFecaja.Text
        txtcode.Focus()
    End Sub
    ''' <summary>
    ''' Totals the quantity column across all rows into lbltotalA. Val reads each cell's leading
    ''' number and gives 0 for empty or non-numeric text, so a bad cell adds nothing instead of
    ''' raising an error. For example, rows with quantities 2, 5 and 10 give 17.
    ''' </summary>
    Public Sub sumar1()
        Dim i As Integer
        Dim suma As Long
        For i = 0 To db1.RowCount - 1
            suma = suma + Val(db1(3, i).Value)
        Next
        lbltotalA.Text = suma
    End Sub

    Private Sub ImprimirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImprimirToolStripMenuItem.Click
        ' Nothing is printed for an empty grid, which also keeps lineamaxima in Imp_E from
        ' starting at -1.
        If db1.Rows.Count = 0 Then Exit Sub
        If lblplantilla.Text = "" Then
            MsgBox("¡No existe ninguna plantilla de configuración Seleccionada!", MsgBoxStyle.Information, "Configurar Etiqueta")
        Else
            ' Passing True sends Imp_E down the printer-dialog path rather than the preview path.
            Imp_E(lblplantilla.Text, True)
        End If
    End Sub
    ''' <summary>
    ''' Prints or previews the grid on the template named by enombre. Every branch follows the same
    ''' shape: set maxItems as labels per sheet or per line, copy the total from lbltotalA, zero the
    ''' running counters, set orientation, then attach one page handler. With EF True the printer
    ''' dialog is shown, and the handler is attached and Print called only on OK, so a cancelled
    ''' dialog prints nothing. With EF False the handler is attached and the document is shown in a
    ''' preview dialog.
    ''' </summary>
    Private Sub Imp_E(ByVal enombre As String, ByVal EF As Boolean)

        Dim printSettings As New PageSettings()
        Dim pretasprint As New PrintPreviewDialog
        Dim printC As New PrintDialog
        Dim printDocumento As New PrintDocument
        printC.UseEXDialog = True

        ' Template names must match exactly. Any name not matched by a branch below falls to the
        ' final Else and is printed with the single-label thermal handler.
        If enombre = "Carta I 30 Etiq. Hoja (5 x 2.5 cm)" Then
            maxItems = 30
            maximoTotal = Val(lbltotalA.Text)
            ItemsImpresos = 0
            ItemsActuales = 0
            PorActual = 0
            ' lineamaxima is the last row index, for example 2 for a three-row grid, and linea
            ' starts at the first row.
            lineamaxima = Val(db1.Rows.Count - 1)
            linea = 0

            Try
                printDocumento.DefaultPageSettings = printSettings
                printC.Document = printDocumento
                printDocumento.DefaultPageSettings.Landscape = False

                If EF = True Then
                    Dim resultado As DialogResult = printC.ShowDialog()
                    If (resultado = DialogResult.OK) Then
                        ' The document is created fresh on each call and each path attaches its
                        ' handler once, so a handler is never attached twice to the same document.
                        AddHandler printDocumento.PrintPage, AddressOf rs1
                        printDocumento.Print()
                    End If
                Else
                    AddHandler printDocumento.PrintPage, AddressOf rs1
                    pretasprint.Document = printDocumento
                    pretasprint.ShowDialog()
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try

        ElseIf enombre = "Carta II 50 Etiq. Hoja (3.7 x 2.5 cm)" Then
            maxItems = 50
            maximoTotal = Val(lbltotalA.Text)
            ItemsImpresos = 0
            ItemsActuales = 0
            PorActual = 0
            lineamaxima = Val(db1.Rows.Count - 1)
            linea = 0

            Try
                printDocumento.DefaultPageSettings = printSettings
                printC.Document = printDocumento
                printDocumento.DefaultPageSettings.Landscape = False

                If EF = True Then
                    Dim resultado As DialogResult = printC.ShowDialog()
                    If (resultado = DialogResult.OK) Then
                        AddHandler printDocumento.PrintPage, AddressOf rs2
                        printDocumento.Print()
                    End If
                Else
                    AddHandler printDocumento.PrintPage, AddressOf rs2
                    pretasprint.Document = printDocumento
                    pretasprint.ShowDialog()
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
            lineamaxima = Val(db1.Rows.Count - 1)
            linea = 0

            Try
                printDocumento.DefaultPageSettings = printSettings
                printC.Document = printDocumento
                printDocumento.DefaultPageSettings.Landscape = False

                If EF = True Then
                    Dim resultado As DialogResult = printC.ShowDialog()
                    If (resultado = DialogResult.OK) Then
                        AddHandler printDocumento.PrintPage, AddressOf rs3
                        printDocumento.Print()
                    End If
                Else
                    AddHandler printDocumento.PrintPage, AddressOf rs3
                    pretasprint.Document = printDocumento
                    pretasprint.ShowDialog()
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
            lineamaxima = Val(db1.Rows.Count - 1)
            linea = 0

            Try
                printDocumento.DefaultPageSettings = printSettings
                printC.Document = printDocumento
                ' Carta IV is printed landscape, as are Carta VI and both ticket templates; the
                ' other sheet templates stay portrait.
                printDocumento.DefaultPageSettings.Landscape = True

                If EF = True Then
                    Dim resultado As DialogResult = printC.ShowDialog()
                    If (resultado = DialogResult.OK) Then
                        AddHandler printDocumento.PrintPage, AddressOf rs4
                        printDocumento.Print()
                    End If
                Else
                    AddHandler printDocumento.PrintPage, AddressOf rs4
                    pretasprint.Document = printDocumento
                    pretasprint.ShowDialog()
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
            lineamaxima = Val(db1.Rows.Count - 1)
            linea = 0

            Try
                printDocumento.DefaultPageSettings = printSettings
                printC.Document = printDocumento
                printDocumento.DefaultPageSettings.Landscape = False

                If EF = True Then
                    Dim resultado As DialogResult = printC.ShowDialog()
                    If (resultado = DialogResult.OK) Then
                        AddHandler printDocumento.PrintPage, AddressOf rs5
                        printDocumento.Print()
                    End If
                Else
                    AddHandler printDocumento.PrintPage, AddressOf rs5
                    pretasprint.Document = printDocumento
                    pretasprint.ShowDialog()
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
            lineamaxima = Val(db1.Rows.Count - 1)
            linea = 0

            Try
                printDocumento.DefaultPageSettings = printSettings
                printC.Document = printDocumento
                printDocumento.DefaultPageSettings.Landscape = True

                If EF = True Then
                    Dim resultado As DialogResult = printC.ShowDialog()
                    If (resultado = DialogResult.OK) Then
                        AddHandler printDocumento.PrintPage, AddressOf rs6
                        printDocumento.Print()
                    End If
                Else
                    AddHandler printDocumento.PrintPage, AddressOf rs6
                    pretasprint.Document = printDocumento
                    pretasprint.ShowDialog()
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
            lineamaxima = Val(db1.Rows.Count - 1)
            linea = 0

            Try
                printDocumento.DefaultPageSettings = printSettings
                printC.Document = printDocumento
                printDocumento.DefaultPageSettings.Landscape = True


                If EF = True Then
                    Dim resultado As DialogResult = printC.ShowDialog()
                    If (resultado = DialogResult.OK) Then
                        AddHandler printDocumento.PrintPage, AddressOf rs7
                        printDocumento.Print()
                    End If
                Else
                    AddHandler printDocumento.PrintPage, AddressOf rs7
                    pretasprint.Document = printDocumento
                    pretasprint.ShowDialog()
                End If

            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try

        ElseIf enombre = "Termica Personalizada Doble (2 x Linea)" Then

            ' The custom thermal branches build their own paper size. PaperSize takes hundredths
            ' of an inch, so the width is fixed at 208 (2.08 inches) while the height comes from
            ' Vheigh as last set by adjustetiquet.
            Dim pSize As New PaperSize(enombre, 208, Vheigh)
            maxItems = 2

            Try
                printDocumento.DefaultPageSettings = printSettings
                printDocumento.DefaultPageSettings.Landscape = False
                printDocumento.DefaultPageSettings.PaperSize = pSize

                maximoTotal = Val(lbltotalA.Text)
                ItemsImpresos = 0
                ItemsActuales = 0
                PorActual = 0
                lineamaxima = Val(db1.Rows.Count - 1)
                linea = 0


                printC.Document = printDocumento
                If EF = True Then
                    Dim resultado As DialogResult = printC.ShowDialog()
                    If (resultado = DialogResult.OK) Then
                        ' The chosen printer's name is stored in lprinterZdl only on the print
                        ' path; previewing leaves it unchanged.
                        lprinterZdl = printDocumento.PrinterSettings.PrinterName
                        AddHandler printDocumento.PrintPage, AddressOf TermMultiple
                        printDocumento.Print()
                    End If
                Else
                    AddHandler printDocumento.PrintPage, AddressOf TermMultiple
                    pretasprint.Document = printDocumento
                    pretasprint.ShowDialog()
                End If

            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        ElseIf enombre = "Termica Personalizada Triple (3 x Linea)" Then
            Dim pSize As New PaperSize(enombre, 208, Vheigh)
            ' Same as the double branch except for three labels per line. Both branches share the
            ' TermMultiple handler and differ here only in maxItems.
            maxItems = 3

            Try
                printDocumento.DefaultPageSettings = printSettings
                printDocumento.DefaultPageSettings.Landscape = False
                printDocumento.DefaultPageSettings.PaperSize = pSize

                maximoTotal = Val(lbltotalA.Text)
                ItemsImpresos = 0
                ItemsActuales = 0
                PorActual = 0
                lineamaxima = Val(db1.Rows.Count - 1)
                linea = 0
                printC.Document = printDocumento

                If EF = True Then
                    Dim resultado As DialogResult = printC.ShowDialog()
                    If (resultado = DialogResult.OK) Then
                        lprinterZdl = printDocumento.PrinterSettings.PrinterName
                        AddHandler printDocumento.PrintPage, AddressOf TermMultiple
                        printDocumento.Print()
                    End If
                Else
                    AddHandler printDocumento.PrintPage, AddressOf TermMultiple
                    pretasprint.Document = printDocumento
                    pretasprint.ShowDialog()
                End If

            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        Else
            ' Fallback for any other template name, including the single-roll thermal presets. The
            ' template text itself becomes the paper size name, and Term1 handles each page.
            Dim pSize As New PaperSize(enombre, 208, Vheigh)
            maxItems = 1

            Try
                printDocumento.DefaultPageSettings = printSettings
                printDocumento.DefaultPageSettings.Landscape = False
                printDocumento.DefaultPageSettings.PaperSize = pSize

                maximoTotal = Val(lbltotalA.Text)
                ItemsImpresos = 0
                ItemsActuales = 0
                PorActual = 0
                lineamaxima = Val(db1.Rows.Count - 1)
                linea = 0

                printC.Document = printDocumento
                If EF = True Then
                    Dim resultado As DialogResult = printC.ShowDialog()
                    If (resultado = DialogResult.OK) Then
                        lprinterZdl = printDocumento.PrinterSettings.PrinterName
                        AddHandler printDocumento.PrintPage, AddressOf Term1
                        printDocumento.Print()
                    End If
                Else
                    AddHandler printDocumento.PrintPage, AddressOf Term1
                    pretasprint.Document = printDocumento
                    pretasprint.ShowDialog()
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try

        End If

    End Sub
    ''' <summary>
    ''' Saves the grid to a user-chosen .prc file. tlmonea's Click handler is triggered before the
    ''' dialog opens, and after a save lbldress shows the saved path. Exceptions raised here are
    ''' caught and dropped without a message, while LEtiquetasGuarda reports its own write errors.
    ''' </summary>
    Private Sub GuardarPedidoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GuardarPedidoToolStripMenuItem.Click
        If db1.Rows.Count = 0 Then Exit Sub

        Dim sfile As New SaveFileDialog
        sfile.Title = "Guardar Grupo de Etiquetas"
        sfile.Filter = "Archivos internos de DordaBex |*.prc"

        Try
            tlmonea.PerformClick()
            If sfile.ShowDialog = Windows.Forms.DialogResult.OK Then
                LEtiquetasGuarda(sfile.FileName)
                lbldress.Text = sfile.FileName
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Loads a .prc file through EtiquetasOpen and updates lbldress only when it returns True.
    ''' sumar1 runs whether or not a file was opened, so the total is rebuilt from whatever rows the
    ''' grid now holds.
    ''' </summary>
    Private Sub AbrirPedidoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AbrirPedidoToolStripMenuItem.Click
        Dim sfile As New OpenFileDialog
        sfile.Title = "Abrir Grupo de Etiquetas"
        sfile.Filter = "Archivos internos de DordaBex |*.prc"

        Try
            If sfile.ShowDialog = Windows.Forms.DialogResult.OK Then
                If EtiquetasOpen(sfile.FileName) Then : lbldress.Text = sfile.FileName : End If
            End If
            sumar1()

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Starts a new group by clearing the stored file path and all grid rows.
    ''' </summary>
    Private Sub AgregarClienteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AgregarClienteToolStripMenuItem.Click
        lbldress.Text = Nothing
        db1.Rows.Clear()
        txtcode.Focus()
    End Sub
    ''' <summary>
    ''' Writes the grid to Whoruta, replacing any existing file, with one line per row and the seven
    ''' cells joined by tabs in column order. File number 1 is fixed, and FileOpen raises an error
    ''' if that number is already open, which lands in the Catch. On error the message is shown and
    ''' the file closed; the Finally block closes it on every exit.
    ''' </summary>
    Private Sub LEtiquetasGuarda(Whoruta As String)
        Dim i As Integer

        Try
            FileOpen(1, Whoruta, OpenMode.Output)
            For i = 0 To db1.Rows.Count - 1
                PrintLine(1, db1(0, i).Value & vbTab & db1(1, i).Value & vbTab & db1(2, i).Value & vbTab & db1(3, i).Value & vbTab & db1(4, i).Value & vbTab & db1(5, i).Value & vbTab & db1(6, i).Value)
            Next i
        Catch objException As Exception
            MsgBox(objException.Message)
            FileClose(1)
            Exit Sub
        Finally
            FileClose(1)
        End Try
    End Sub

End Class
