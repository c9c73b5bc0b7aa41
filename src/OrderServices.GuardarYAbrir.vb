' Saves, reloads, browses, prints, exports and emails service orders on this form. Saving checks
' the fields, appends an index line for a new order to a monthly .dat file, and then rewrites the
' whole order as a <number>.Dx1 text file. In that file the header line is tagged '*', the item
' details line is tagged '~', and each grid row is tagged '{'. AbrirOrdensitas reads the same
' format back into the controls and the db1 grid. The number in lblordennro is the shared state:
' zero means unsaved, and editing, printing, exporting and emailing do nothing or refuse while it
' is zero.
Imports System.Text

Partial Class OrderServices
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the two strings that GuardaOrdenServicio stores and returns its Boolean result. Only
    ''' a form whose number is still zero gets a new number from AumentarNumbers("ñ"c) and one index
    ''' line appended to the monthly file. Saving an existing order again rewrites its .Dx1 file and
    ''' leaves the index alone.
    ''' </summary>
    Function GuardaOrdenCompraAqui()
        lbldate.Text = Main.LblFecaja.Text
        Dim afila As String
        Dim adetail As String
        If Val(lblordennro.Text) = 0 Then
            lblordennro.Text = AumentarNumbers("ñ"c)
            Dim thisDate As Date = CDate(Main.LblFecaja.Text)
            ' The month key is the two-digit month, a dash and the year, so month 3 gives "03-"
            ' followed by the four-digit year. Each calendar month therefore gets its own ilcserv
            ' file.
            Dim eltop As String = Format(thisDate.Month, "00") + "-" + thisDate.Year.ToString
            GuardarCualquierDato_Append(RutaMain.ToString + EmpFolder + "OrServ\" + "ilcserv" + eltop + ".dat", cmbsujeto.Text + "^" + Main.LblFecaja.Text + "^" & Val(lblordennro.Text) & "^" + txtprov.Text + "^" + txtrifprov.Text + "^" + txtidprov.Text + "^" + txte2.Text + "^" + txte1.Text)
        End If
        ' The header holds 11 caret-separated values plus two trailing empty fields, in the order
        ' AbrirOrdensitas reads them back as indexes 0 to 10.
        afila = Val(lblordennro.Text) & "^" & Main.LblFecaja.Text & "^" & cmbsujeto.Text & "^" & txtidprov.Text & "^" & txtrifprov.Text & "^" & txtprov.Text & "^" & txtdir.Text & "^" & txtmail.Text & "^" & txttelef.Text & "^" & txtpersoncont.Text & "^" & txtreferencia1.Text & "^" & "^"
        ' The detail's first ten fields are the order type, product id and txte1 to txte8, which
        ' AbrirOrdensitas reads as indexes 0 to 9. The fields after those are not read back.
        adetail = cmbtipoorden.Text & "^" & lblidproduct.Text & "^" & txte1.Text & "^" & txte2.Text & "^" & txte3.Text & "^" & txte4.Text & "^" & txte5.Text & "^" & txte6.Text & "^" & txte7.Text & "^" & txte8.Text & "^" & txte5.Text & "^" & "^" & "^" & "^" & "^"
        Return GuardaOrdenServicio(db1, CInt(Val(lblordennro.Text)), afila, adetail)
    End Function

    ''' <summary>
    ''' Writes one order to &lt;folder&gt;\OrServ\&lt;Nroordenc&gt;.Dx1. OpenMode.Output truncates
    ''' any existing file, so the file always reflects the current grid. On any exception it closes
    ''' file 1, shows and logs the message, and returns False, which stops tlsave_Click from locking
    ''' the form.
    ''' </summary>
    Private Function GuardaOrdenServicio(obji As Object, Nroordenc As Integer, headstr As String, footstr As String) As Boolean
        Dim dins As DataGridView = CType(obji, DataGridView)
        Dim eltop As String = RutaMain.ToString + EmpFolder + "OrServ\"
        Dim elprod As String
        ' The folder is created on demand so that the first save on a new company folder does not
        ' fail on a missing path.
        If My.Computer.FileSystem.DirectoryExists(eltop) = False Then
            My.Computer.FileSystem.CreateDirectory(eltop)
        End If
        Try
            FileOpen(1, eltop & CStr(Nroordenc) & ".Dx1", OpenMode.Output)
            PrintLine(1, "*" & headstr) 'Encabezado
            PrintLine(1, "~" & footstr)
            ' Each grid row becomes one '{' line with its cells joined by tabs, including a
            ' trailing tab. AbrirOrdensitas relies on that tab layout and reads only the first
            ' four cells.
            For J As Integer = 0 To dins.Rows.Count - 1
                elprod = ""
                For I As Integer = 0 To dins.ColumnCount - 1
                    elprod &= dins.Item(I, J).Value & vbTab
                Next I
                PrintLine(1, "{" & elprod)
            Next J
            FileClose(1)
            Return True
        Catch AA As Exception
            FileClose(1)
            MsgBox(AA.Message)
            Errores_locales(Err.Number, AA.Message, "Guardando Ordenes de Servicio")
            Return False
        End Try
    End Function


    ''' <summary>
    ''' The checks run in a fixed order, and the first one that fails shows a message, moves focus
    ''' to the offending control and abandons the save. Every check must pass before
    ''' GuardaOrdenCompraAqui assigns a number or writes any file.
    ''' </summary>
    Private Sub tlsave_Click(sender As System.Object, e As System.EventArgs) Handles tlsave.Click
        If txtrifprov.Text = "" Then
            MsgBox("No puede almacenar una Orden de Servicio sin definir un proveedor o Cliente", MsgBoxStyle.Exclamation, "Sujeto no definido")
            txtrifprov.Focus()
            Return
        End If
        If txtprov.Text = "" Then
            MsgBox("No puede almacenar una Orden de Servicio sin los datos del proveedor o Cliente", MsgBoxStyle.Exclamation, "Datos incompletos")
            ' Both provider checks send focus back to txtrifprov.
            txtrifprov.Focus()
            Return
        End If

        If db1.Rows.Count = 0 Then
            MsgBox("No puede almacenar una Orden de servicios sin definir los conceptos o definiciones", MsgBoxStyle.Exclamation, "Datos incompletos")
            txtconcepto.Focus()
            Return
        End If
        If cmbtipoorden.Text = "" Then
            MsgBox("No puede almacenar una Orden de Servicio sin Definir los detalles o caracteristicas", MsgBoxStyle.Exclamation, "Datos incompletos")
            cmbtipoorden.Focus()
            Return
        End If
        If txte1.Text = "" Then
            MsgBox("No puede almacenar una Orden de Servicio sin Definir al menos " + lble1.Text, MsgBoxStyle.Exclamation, "Datos incompletos")
            txte1.Focus()
            Return
        End If
        If txte2.Text = "" Then
            MsgBox("No puede almacenar una Orden de Servicio sin Definir al menos " + lble2.Text, MsgBoxStyle.Exclamation, "Datos incompletos")
            txte2.Focus()
            Return
        End If

        ' After a successful save the order is reloaded from disk, so the form shows exactly what
        ' was written. The form then returns to browse mode, with navigation on, editing off and
        ' Edit and New available.
        If GuardaOrdenCompraAqui() Then
            lbldate.Text = Main.LblFecaja.Text
            Txtordensita.Text = lblordennro.Text
            ' imaxlejos is raised to this number when higher, as the upper bound for the next button
            ' in SearchOrderByNumber.
            If Val(lblordennro.Text) > imaxlejos Then imaxlejos = Val(lblordennro.Text)
            MostrarOrdensitas(Val(lblordennro.Text))
            lockpanel(True)
            lockFunciones(True)
            tlsave.Enabled = False
            tlcancel.Enabled = False
            tledit.Enabled = True
            tlnew.Enabled = True
            tldevol1.Enabled = False
            ' Clearing EsMuyNuevo lets tledit_Click proceed on this order later.
            EsMuyNuevo = 0
        End If
    End Sub

    ''' <summary>
    ''' A value of 0 shows the highest known number, imaxlejos, instead of a specific order. If no
    ''' .Dx1 file exists for the shown number, only the number box changes and the rest of the form
    ''' is left as it was.
    ''' </summary>
    Public Sub MostrarOrdensitas(inumerped As Integer)
        If inumerped = 0 Then
            Txtordensita.Text = imaxlejos
        Else
            Txtordensita.Text = inumerped
        End If
        Dim elpathticketsito As String = RutaMain.ToString + EmpFolder + "OrServ\"
        If My.Computer.FileSystem.DirectoryExists(elpathticketsito) = False Then
            My.Computer.FileSystem.CreateDirectory(elpathticketsito)
        End If

        If My.Computer.FileSystem.FileExists(elpathticketsito + Txtordensita.Text + ".Dx1") = False Then
            Return
        End If
        AbrirOrdensitas(Val(Txtordensita.Text))
    End Sub

    ''' <summary>
    ''' Loads &lt;enfile&gt;.Dx1 into the form and returns False when the file is missing or any
    ''' line fails to parse. Callers pass Val(...), so the number arrives converted to a string such
    ''' as "12". The form is cleared before reading, so a failure partway through leaves a partly
    ''' filled form.
    ''' </summary>
    Friend Function AbrirOrdensitas(enfile As String) As Boolean
        Dim elpathticketsito As String = RutaMain.ToString + EmpFolder + "OrServ\"
        Dim elit As String
        If My.Computer.FileSystem.DirectoryExists(elpathticketsito) = False Then
            My.Computer.FileSystem.CreateDirectory(elpathticketsito)
        End If
        If My.Computer.FileSystem.FileExists(elpathticketsito & enfile + ".Dx1") = False Then
            Return False
        End If
        Try
            LimpiarTodo()
            db1.Rows.Clear()
            elit = ""
            Dim algo As New StringBuilder
            FileOpen(1, elpathticketsito & enfile + ".Dx1", OpenMode.Input)
            ' Lines are dispatched by their first character. Lines starting with anything other
            ' than '*', '~' or '{' are ignored.
            While Not EOF(1)
                Dim lista(20) As String
                algo.Length = 0
                algo.Append(LineInput(1))
                If Microsoft.VisualBasic.Left(algo.ToString, 1) = "*" Then
                    ' Mid(...,2) drops the tag, and the appended "^^" adds two empty fields to the
                    ' split. The Split result replaces the 21-slot array declared above, so the
                    ' available indexes come only from the line.
                    lista = Split(Mid(algo.ToString + "^^", 2), "^")
                    lblordennro.Text = Val(lista(0))
                    lbldate.Text = lista(1)
                    cmbsujeto.Text = lista(2)
                    txtidprov.Text = lista(3)
                    txtrifprov.Text = lista(4)
                    txtprov.Text = lista(5)
                    txtdir.Text = lista(6)
                    txtmail.Text = lista(7)
                    txttelef.Text = lista(8)
                    txtpersoncont.Text = lista(9)
                    txtreferencia1.Text = lista(10)
                ElseIf Microsoft.VisualBasic.Left(algo.ToString, 1) = "~" Then
                    ' For the details line, the appended "^" adds one empty field before the
                    ' split.
                    lista = Split(Mid(algo.ToString + "^", 2), "^")
                    cmbtipoorden.Text = lista(0)
                    lblidproduct.Text = Val(lista(1))
                    txte1.Text = lista(2)
                    txte2.Text = lista(3)
                    txte3.Text = lista(4)
                    txte4.Text = lista(5)
                    txte5.Text = lista(6)
                    txte6.Text = lista(7)
                    txte7.Text = lista(8)
                    txte8.Text = lista(9)
                    ' LLenarelTipoorden is called after the details have been restored.
                    LLenarelTipoorden(cmbtipoorden.Text)
                ElseIf Microsoft.VisualBasic.Left(algo.ToString, 1) = "{" Then
                    ' Each row line is read as description-like cell 0, cell 1, a numeric cell 2
                    ' reformatted with decTot decimals, and cell 3. A non-numeric cell 2 makes
                    ' CDbl throw, which sends control to the Catch and returns False.
                    lista = Split(Mid(algo.ToString + vbTab, 2), vbTab)
                    db1.Rows.Add(lista(0), lista(1), My_Formati(CDbl(lista(2)), decTot, 1), lista(3))
                    ' The currency combo takes cell 1 of each row, so after the loop it holds the
                    ' value from the last row.
                    cmbtipomenda.Text = lista(1)
                    Label2.Text = cmbtipomenda.Text
                End If
            End While
            FileClose(1)
            tledit.Enabled = True
            Text = "Orden de Servicio o Solicitud Número # " & Txtordensita.Text & elit

            ' Totals are recomputed from the rebuilt grid and are not read from the file.
            SumaOrden()
            Return True
        Catch QSA As Exception
            FileClose(1)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Enables or disables the four navigation buttons together. t1 to t4 call SearchOrderByNumber
    ''' with modes 0 to 3.
    ''' </summary>
    Sub lockpanel(fc As Boolean)
        t1.Enabled = fc
        t2.Enabled = fc
        t3.Enabled = fc
        t4.Enabled = fc
    End Sub

    Private Sub tledit_Click(sender As System.Object, e As System.EventArgs) Handles tledit.Click
        ' Editing is refused for an order flagged as new and for an unsaved order, whose number is
        ' zero.
        If EsMuyNuevo = 1 Then
            Return
        End If
        If Val(lblordennro.Text) = 0 Then
            Return
        End If
        Dim stkey As Short
        stkey = MsgBox("¿Desea Modificar la información de esta Orden de Servicio o Solicitud?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Editar Orden de Servicio o Solicitud")
        ' A MsgBox result of 7 is No.
        If stkey = 7 Then
            Return
        End If
        Text = "Editando Orden de Servicio o Solicitud #" + lblordennro.Text
        ' Edit mode unlocks the fields and turns off navigation, New and Edit, so the only ways
        ' out are Save or Cancel.
        lockFunciones(False)
        lockpanel(False)
        tlsave.Enabled = True
        tlcancel.Enabled = True
        tledit.Enabled = False
        tlnew.Enabled = False

        SumaOrden()
        txtrifprov.Focus()
    End Sub

    Private Sub ToolStripButton9_Click(sender As System.Object, e As System.EventArgs) Handles t1.Click
        SearchOrderByNumber(0)
    End Sub

    Private Sub ToolStripButton12_Click(sender As System.Object, e As System.EventArgs) Handles t4.Click
        SearchOrderByNumber(3)
    End Sub

    Private Sub ToolStripButton10_Click(sender As System.Object, e As System.EventArgs) Handles t2.Click
        SearchOrderByNumber(1)
    End Sub

    Private Sub t3_Click(sender As System.Object, e As System.EventArgs) Handles t3.Click
        SearchOrderByNumber(2)
    End Sub
    ''' <summary>
    ''' Modes: 0 goes to order 1, 1 goes to the previous order, 2 goes to the next order, and 3 goes
    ''' to the last order. Previous is clamped at 1: from order 1, 1-1=0 becomes 1. Next is clamped
    ''' at imaxlejos: with imaxlejos 7, 7+1=8 becomes 7.
    ''' </summary>
    Private Function SearchOrderByNumber(elo As Short) As Integer
        Dim elmius1 As Integer
        If elo = 0 Then
            elmius1 = 1
        ElseIf elo = 1 Then
            If Val(Txtordensita.Text) < 1 Then
                Exit Function
            End If
            elmius1 = Val(Txtordensita.Text) - 1
            If elmius1 < 1 Then
                elmius1 = 1
            End If
        ElseIf elo = 2 Then
            elmius1 = Val(Txtordensita.Text) + 1
            If elmius1 >= imaxlejos Then
                elmius1 = imaxlejos
            End If
        ElseIf elo = 3 Then
            ' The last-order mode re-reads the sequence so that orders saved elsewhere become
            ' reachable.
            imaxlejos = Val(LoadSecuencial_Numbers("ñ"c))
            elmius1 = imaxlejos
        End If
        Txtordensita.Text = Val(elmius1)
        ' A target of 0, for example when imaxlejos is 0 or the mode is not 0 to 3, loads nothing.
        If CDbl(Txtordensita.Text) = 0 Then
            Exit Function
        End If
        If AbrirOrdensitas(Val(Txtordensita.Text)) = False Then
            ' When the target file cannot be loaded, the number is reset to 0 and the form is
            ' cleared. Edit, print, export and email then refuse to act.
            lblordennro.Text = 0
            Text = "No se encuentra la Orden de Servicio o Solicitud # " & CStr(elmius1)
            LimpiarTodo()
        End If
    End Function

    ''' <summary>
    ''' Rows can be removed only while the form is in edit mode, which is the state that enables
    ''' tlsave. The row removed is the one at index slrow.
    ''' </summary>
    Private Sub btndevol1_Click(sender As System.Object, e As System.EventArgs) Handles tldevol1.Click
        If tlsave.Enabled = False Then
            Return
        End If
        If db1.Rows.Count = 0 Then
            Return
        End If
        Try
            ' Any exception, such as slrow being out of range, is swallowed, and the grid and
            ' totals are left unchanged.
            db1.Rows.RemoveAt(slrow)
            SumaOrden()
            If db1.RowCount = 0 Then
                ' Once the grid is empty, the currency choice is unlocked again, because no row
                ' depends on it any more.
                cmbtipomenda.Enabled = True
            End If
        Catch EEES As Exception
        End Try
    End Sub

    Private Sub ToolStripButton6_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton6.Click
        If db1.Rows.Count = 0 Then
            Return
        End If

        ' Printing needs a saved number because the order number is passed to the printer.
        If Val(lblordennro.Text) = 0 Then
            MsgBox("¡Debe guardar la Orden de Servicio o Solicitud antes de Imprimir!", MsgBoxStyle.Exclamation, "Orden de Servicio sin número")
        Else
            Dim edItAflat As Boolean = False
            Dim IS_new_ver As New Facturacion
            ' The eight field labels and their eight values are each passed as one string joined
            ' with "|~|", ending with an extra empty segment. Both lists line up position by
            ' position.
            IS_new_ver.OrdendeServicio(lblordennro.Text, TipoOrdenServicio.ToString, ImpOrdenServicio.ToString, cmbsujeto.Text, txtrifprov.Text, txtprov.Text.ToUpper, txtdir.Text, txttelef.Text, txtmail.Text, txtpersoncont.Text, txtreferencia1.Text, cmbtipoorden.Text, lble1.Text & "|~|" & lble2.Text & "|~|" & lble3.Text & "|~|" & lble4.Text & "|~|" & lble5.Text & "|~|" & lble6.Text & "|~|" & lble7.Text & "|~|" & lble8.Text & "|~|" & "|~|", txte1.Text & "|~|" & txte2.Text & "|~|" & txte3.Text & "|~|" & txte4.Text & "|~|" & txte5.Text & "|~|" & txte6.Text & "|~|" & txte7.Text & "|~|" & txte8.Text & "|~|" & "|~|", db1, lblfulltotal.Text, cmbtipomenda.Text, lbldate.Text, edItAflat)
        End If

    End Sub

    ''' <summary>
    ''' The ilo value only selects the dialog filter. The exporter is chosen from the last three
    ''' letters of the file name the user picks: "htm" goes to the web page writer, "xls" goes to
    ''' the grid exporter, and anything else goes to the PDF writer.
    ''' </summary>
    Sub Exportarlo(ilo As Integer)
        If db1.Rows.Count = 0 Then
            Return
        End If

        If Val(lblordennro.Text) = 0 Then
            MsgBox("¡Debe guardar la Orden de Entrega antes de ejecutar esta Operación!", MsgBoxStyle.Exclamation, "Orden no almacenada")
        Else
            ' The dialog is created on each call and not kept on the form.
            Dim SaveFileDialog1 As New System.Windows.Forms.SaveFileDialog
            SaveFileDialog1.Title = "Exportar Orden"
            If ilo = 0 Then
                SaveFileDialog1.Filter = "Archivo de Excell(*.xls) |*.xls"
            ElseIf ilo = 1 Then
                SaveFileDialog1.Filter = "Archivo PDF(*.pdf) |*.pdf"
            Else
                SaveFileDialog1.Filter = "Página WEB (*.htm) |*.htm"
            End If
            ' An exception during export shows its message. The success message appears only
            ' when the exporter returned True.
            Try
                Dim fcprocese As Boolean = False
                If SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                    If Microsoft.VisualBasic.Right(SaveFileDialog1.FileName, 3) = "htm" Then
                        If MyPagina_webPr(SaveFileDialog1.FileName) Then
                            fcprocese = True
                        End If
                    ElseIf Microsoft.VisualBasic.Right(SaveFileDialog1.FileName, 3) = "xls" Then
                        ' The xls export writes the db1 grid with tab separators.
                        If ExportarReporteS(db1, "Orden de Servicio o Solicitud " + lblordennro.Text, SaveFileDialog1.FileName, "", vbTab, False) Then
                            fcprocese = True
                        End If

                    Else
                        If MyPagina_PDF(SaveFileDialog1.FileName) Then
                            fcprocese = True
                        End If
                    End If

                End If
                If fcprocese = True Then
                    MsgBox("Archivo Exportado Satisfactoriamente", MsgBoxStyle.Information, "Proceso Satisfactorio")
                End If
            Catch GS As Exception
                MsgBox(GS.Message, MsgBoxStyle.Exclamation, "Exportar Orden")
            End Try
        End If

    End Sub

    Private Sub ExportarAExcelToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ExportarAExcelToolStripMenuItem.Click
        Exportarlo(0)
    End Sub

    Private Sub ExportarComoPaginaWebToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ExportarComoPaginaWebToolStripMenuItem.Click
        Exportarlo(2)
    End Sub

    Private Sub ExportarAPDFToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ExportarAPDFToolStripMenuItem.Click
        Exportarlo(1)
    End Sub

    ''' <summary>
    ''' Emailing requires grid rows, a saved order number and a recipient address, checked in that
    ''' order.
    ''' </summary>
    Private Sub ToolStripButton4_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton4.Click
        If db1.RowCount = 0 Then
            Return
        End If

        If Val(lblordennro.Text) = 0 Then
            MsgBox("¡Debe guardar la Orden de Servicio o Solicitud antes de ejecutar esta Operación!", MsgBoxStyle.Exclamation, "Orden de Servicio o Solicitud No almacenada")
            Return
        End If
        If txtmail.Text = "" Then
            MsgBox("¡No hay ningún correo definido para enviar!", MsgBoxStyle.Exclamation, "No hay correo definido")
            Return
        End If

        If PrepararCorreoaEnviarAqui() Then
            MsgBox("¡Correo enviado Satisfactoriamente a " + Microsoft.VisualBasic.Left(txtprov.Text, 50) + "!", MsgBoxStyle.Information, "Correo Enviado")
        Else
            MsgBox("No se pudo preparar el archivo", MsgBoxStyle.Exclamation, "Error al preparar")
        End If
    End Sub

    ''' <summary>
    ''' Returns the file's lines joined with CRLF and no trailing line break. It returns "" when the
    ''' file is missing, empty or unreadable, and PrepararCorreoaEnviarAqui treats that "" as
    ''' failure.
    ''' </summary>
    Private Function DocHtmlaString(enfile As String) As String
        If My.Computer.FileSystem.FileExists(enfile) = False Then
            Return ""
        End If
        Try
            Dim algo As New StringBuilder
            FileOpen(1, enfile, OpenMode.Input)
            While Not EOF(1)
                If algo.Length > 0 Then algo.Append(vbCrLf)
                algo.Append(LineInput(1))
            End While
            FileClose(1)
            Return algo.ToString
        Catch QSA As Exception
            FileClose(1)
            Return ""
        End Try
    End Function

    Private Function PrepararCorreoaEnviarAqui() As Boolean
        ' The order is rendered as the same HTML page used for web export, written to the temp
        ' folder as oc<number>.htm. That HTML becomes the message body.
        Dim enfile As String = My.Computer.FileSystem.SpecialDirectories.Temp + "\oc" + lblordennro.Text + ".htm"
        Dim efheads As String = ""
        If MyPagina_webPr(enfile) Then
            efheads = DocHtmlaString(enfile)
        End If
        ' A failed render and an empty file both end here, before any mail is attempted.
        If efheads = "" Then
            Return False
        End If
        Dim micorre As New Correo
        If micorre.Enviar_correo(txtmail.Text, "Orden de Servicio o Solicitud Nro. " + lblordennro.Text + " a " + txtprov.Text.ToUpper, efheads, "", "") Then
            Return True
        Else
            Return False
        End If

    End Function

    Private Sub cmbsujeto_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles cmbsujeto.KeyPress
        If e.KeyChar = Chr(13) Then
            txtrifprov.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The client fields are cleared only while the combo has focus. Text that code assigns, as
    ''' AbrirOrdensitas does, while another control is focused therefore keeps the loaded client.
    ''' </summary>
    Private Sub cmbsujeto_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbsujeto.SelectedIndexChanged
        If cmbsujeto.Focused Then
            LimpiarCliente()
        End If
    End Sub


    Private Sub btnadd_Click(sender As System.Object, e As System.EventArgs) Handles btnadd.Click
        YesAdd()
    End Sub

    Private Sub cmbtipoorden_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles cmbtipoorden.KeyPress
        If e.KeyChar = Chr(13) Then
            txte1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Only a change made by the user reloads the type layout and clears the order details.
    ''' </summary>
    Private Sub cmbtipoorden_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbtipoorden.SelectedIndexChanged
        If cmbtipoorden.Focused = True Then
            LLenarelTipoorden(cmbtipoorden.Text)
            ClearOrden()
        End If
    End Sub

    Private Sub Txtordensita_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Txtordensita.KeyPress
        ' Only digits, Backspace and Enter get through. Any other key is replaced with Chr(0), so
        ' it never reaches the box.
        Select Case e.KeyChar
            Case "0"c To "9"c, Chr(8), Chr(Keys.Enter)
            Case Else
                e.KeyChar = Chr(0)
        End Select
        ' Enter on a nonzero number loads that order directly, without the clamping that
        ' SearchOrderByNumber applies.
        If e.KeyChar = Chr(13) Then
            If Val(Txtordensita.Text) = 0 Then
                Exit Sub
            End If
            AbrirOrdensitas(Val(Txtordensita.Text))
        End If
    End Sub

    ''' <summary>
    ''' Enter moves focus forward through txte1 to txte8, and from txte8 it moves to txtconcepto.
    ''' </summary>
    Private Sub txte1_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txte1.KeyPress
        If e.KeyChar = Chr(13) Then
            txte2.Focus()
        End If
    End Sub

    Private Sub txte2_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txte2.KeyPress
        If e.KeyChar = Chr(13) Then
            txte3.Focus()
        End If
    End Sub

    Private Sub txte3_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txte3.KeyPress
        If e.KeyChar = Chr(13) Then
            txte4.Focus()
        End If
    End Sub

    Private Sub txte4_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txte4.KeyPress
        If e.KeyChar = Chr(13) Then
            txte5.Focus()
        End If
    End Sub

    Private Sub txte5_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txte5.KeyPress
        If e.KeyChar = Chr(13) Then
            txte6.Focus()
        End If
    End Sub

    Private Sub txte6_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txte6.KeyPress
        If e.KeyChar = Chr(13) Then
            txte7.Focus()
        End If
    End Sub

    Private Sub txte7_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txte7.KeyPress
        If e.KeyChar = Chr(13) Then
            txte8.Focus()
        End If
    End Sub

    Private Sub txte8_KeyPress(sender As System.Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txte8.KeyPress
        If e.KeyChar = Chr(13) Then
            txtconcepto.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Label2 mirrors the currency only when the user changes it. AbrirOrdensitas sets Label2
    ''' itself.
    ''' </summary>
    Private Sub cmbtipomenda_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cmbtipomenda.SelectedIndexChanged
        If cmbtipomenda.Focused Then
            Label2.Text = cmbtipomenda.Text
        End If
    End Sub
    Private Sub DefinirPlantillaPersonalizadaToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)
        ' A template cannot be defined while an order is being edited or while grid rows are
        ' loaded.
        If tlsave.Enabled = True Or db1.Rows.Count > 0 Then
            MsgBox("¡No se puede definir un formato de Orden de servicios mientras exista una orden en proceso!", MsgBoxStyle.Exclamation, "Orden en Proceso")
            Exit Sub
        End If

        If Val(lblordennro.Text) = 0 Then
            Return
        End If

        Dim stkey As Short
        stkey = MsgBox("¿Desea Crear o Editar un Nuevo Formato de Orden de Servicio?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Editar formato prediseñado")

        If stkey = 7 Then
            Return
        End If
        ' Template mode locks the number box and navigation, and enables Save, Cancel, New, Edit
        ' and row removal.
        Text = "Editando Formaro de Orden de Servicio"
        tlsave.Enabled = True
        tlcancel.Enabled = True

        Txtordensita.Enabled = False

        t1.Enabled = False
        t2.Enabled = False
        tlnew.Enabled = True
        tledit.Enabled = True
        tldevol1.Enabled = True
        t3.Enabled = False
        t4.Enabled = False

    End Sub
    ''' <summary>
    ''' Replaces the dbplant grid with five built-in order types. Each row holds the type name
    ''' followed by nine field captions and an empty last cell, and GuardarPlantillaX then saves the
    ''' grid.
    ''' </summary>
    Private Function HagaelPerfil() As Boolean
        dbplant.Rows.Clear()
        dbplant.Rows.Add("Producto Particular", "Código", "Descripción", "Departamento", "Marca", "Referencia", "Opcional 1", "Opcional 2", "Opcional 3", "Opcional 4", "")
        dbplant.Rows.Add("Equipo Electrónico", "Nro. Serial", "Descripción", "Modelo", "Marca", "Color", "Accesorios", "Extras 1", "Extras 2", "Extras 3", "")
        dbplant.Rows.Add("Mobiliario y Muebles", "Nro. ID", "Descripción", "Departamento", "Marca", "Color", "Opcional 1", "Opcional 2", "Opcional 3", "Opcional 4", "")
        dbplant.Rows.Add("Vehiculo o Transporte", "Placa", "Modelo", "Marca", "Color", "Año", "Kilometraje", "Opcional 2", "Opcional 3", "Opcional 4", "")
        dbplant.Rows.Add("Talabarteria y Otros", "Objeto", "Modelo", "Marca", "Color", "Estado", "Opcional 1", "Opcional 2", "Opcional 3", "Opcional 4", "")
        GuardarPlantillaX()
    End Function

End Class
