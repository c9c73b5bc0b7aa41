' Windows Forms logic for recording a merchandise reception, built around the grid db1, where each
' row is one received item. SumaRecepción colours every row and totals the quantities, and it also
' decides which toolbar actions are enabled. It runs after every reset or import. NuewRecepción
' can offer to save the pending reception, then resets the form and starts a new one by search, by
' typing a supplier RIF, or by importing a file with ProcesarFilefromFilial. Supplier details come
' from the MySQL proveedores table through LocalProveedores. Grid selection works in two steps:
' Hacer stores the row index in the shared Slrow, and Subhacer later reads it.
Imports System
Imports System.Text
Imports MySql.Data.MySqlClient

Partial Public Class RecepcInven
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets proveedor.lblaccion to 10 before showing the supplier form modally; if FormIsOpenYet
    ''' reports it already open, only a warning appears.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        If FormIsOpenYet("proveedor") = False Then
            proveedor.lblaccion.Text = 10
            proveedor.ShowDialog()
        Else
            MsgBox("¡Ya esta abierto el módulo de proveedores!", MsgBoxStyle.Exclamation, "Proveedores")
        End If
    End Sub

    ''' <summary>
    ''' Resets the header fields to their defaults, taking dates and time from Main, and empties the
    ''' grid. The SumaRecepción call leaves totals at zero and tlterminar disabled, because no row
    ''' qualifies.
    ''' </summary>
    Private Sub LimpiarTodo()
        lblstatusret.Text = LoStatusOrdenCompraSTR(0)
        txtrifprov.Text = ""
        txtprov.Text = ""
        txtidprov.Text = ""
        cmbtipodoc.Text = TipoDocCompraGastosSTR(0)
        txtnumfac.Text = ""
        txtemite.Value = Main.LblFecaja.Text
        txtdaterecibe.Text = Main.LblFecaja.Text
        txthora.Text = Main.lblhora.Text
        txttransporte.Text = ""
        lbltipoproducto.Text = ""
        txtsearch.Text = ""
        lblproductos.Text = ""
        txtcant.Text = ""
        txtobservaciones.Text = ""
        lblanotherheads.Text = ""
        lblfeetanother.Text = ""
        lblquanty1.Text = 0
        lblqtyOK.Text = 0
        lbltotalarfail.Text = 0
        db1.Rows.Clear()
        SumaRecepción()
    End Sub

    ''' <summary>
    ''' PrepararColumnas runs before LimpiarTodo, so the grid has its columns before it is cleared
    ''' and totalled.
    ''' </summary>
    Private Sub Recepción_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblstatusret.BackColor = MyColorDordaBex
        Label4.BackColor = MyColorDordaBex
        Label19.Text = IDpais.ToString
        Me.Label1.Text = "Sub Total"
        Me.lbltotalarfail.Text = "Total " & IVApais.ToString
        Me.lblqtyOK.Text = "Total"
        Me.lblrecepnro.Text = 0
        lbldate.Text = Main.LblFecaja.Text
        LblMonedaOrden.Text = Mone.ToString()
        ' The document-type list holds TipoDocCompraGastosSTR entries 0, 5, 2 and 3, in that
        ' order; the file import at ProcesarFilefromFilial only ever picks 0, 5 or 3.
        cmbtipodoc.Items.Clear()
        cmbtipodoc.Items.Add(TipoDocCompraGastosSTR(0))
        cmbtipodoc.Items.Add(TipoDocCompraGastosSTR(5))
        cmbtipodoc.Items.Add(TipoDocCompraGastosSTR(2))
        cmbtipodoc.Items.Add(TipoDocCompraGastosSTR(3))
        PrepararColumnas()
        Me.Location = New Point(4, 6)
        lbldate.Text = Main.LblFecaja.Text
        Me.lblsearch.Text = ""
        LimpiarTodo()
        Nbuscar()
        ToolStrip1.Focus()
        ' Source stock choices are the local stock plus ten deposits, with the local stock
        ' preselected.
        Cmborigena.Items.Clear()
        Cmborigena.Text = ""
        Cmborigena.Items.Add("Existencia Local")
        Cmborigena.Items.Add("Deposito 1")
        Cmborigena.Items.Add("Deposito 2")
        Cmborigena.Items.Add("Deposito 3")
        Cmborigena.Items.Add("Deposito 4")
        Cmborigena.Items.Add("Deposito 5")
        Cmborigena.Items.Add("Deposito 6")
        Cmborigena.Items.Add("Deposito 7")
        Cmborigena.Items.Add("Deposito 8")
        Cmborigena.Items.Add("Deposito 9")
        Cmborigena.Items.Add("Deposito 10")
        Cmborigena.Text = "Existencia Local"
        ' The import-from-branch menu is shown only when FilialEYes is greater than zero.
        MnuFileFromFilial.Visible = False
        If FilialEYes > 0 Then MnuFileFromFilial.Visible = True
    End Sub

    ''' <summary>
    ''' The flag applies directly to ReadOnly on the text boxes and is inverted for Enabled on the
    ''' buttons and pickers. LockFunciones(False) therefore makes the boxes editable and enables
    ''' Button10, Button2, cmbtipodoc and both date pickers.
    ''' </summary>
    Public Sub LockFunciones(ByVal truep As Boolean)
        txtrifprov.ReadOnly = truep
        txtprov.ReadOnly = truep
        txtsearch.ReadOnly = truep
        txtnumfac.ReadOnly = truep
        txtcontrolnro.ReadOnly = truep
        txtobservadoc.ReadOnly = truep
        txthora.ReadOnly = truep
        txttransporte.ReadOnly = truep
        txtcant.ReadOnly = truep
        txtobservaciones.ReadOnly = truep
        If truep = False Then
            truep = True
        Else
            truep = False
        End If
        Button10.Enabled = truep
        lbltipoproducto.Enabled = truep
        Button2.Enabled = truep
        cmbtipodoc.Enabled = truep
        txtemite.Enabled = truep
        txtdaterecibe.Enabled = truep
    End Sub

    ''' <summary>
    ''' Only records the current row index in the shared Slrow; with an empty grid Slrow keeps its
    ''' previous value.
    ''' </summary>
    Private Sub Hacer()
        Dim i As Integer
        If db1.Rows.Count = 0 Then Exit Sub
        i = db1.CurrentRow.Index
        Slrow = i
    End Sub

    ''' <summary>
    ''' Copies column 1 of row Slrow (the code that comprobarCodigO also matches) into txtsearch and
    ''' hands over to Majoni. It depends on Hacer having run on an earlier click or key-up.
    ''' </summary>
    Private Sub Subhacer()
        If db1.Rows.Count = 0 Then Exit Sub
        txtsearch.Text = db1(1, Slrow).Value
        Majoni()

    End Sub

    Private Sub db1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles db1.Click
        Hacer()
    End Sub

    Private Sub db1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles db1.KeyUp
        Hacer()
    End Sub

    Private Sub db1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles db1.DoubleClick
        Subhacer()
    End Sub

    ''' <summary>
    ''' Enter on the grid behaves like a double-click.
    ''' </summary>
    Private Sub db1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles db1.KeyPress
        If db1.Rows.Count = 0 Then Exit Sub
        If e.KeyChar = Chr(Keys.Enter) Then Subhacer()
    End Sub

    ''' <summary>
    ''' Column 0 is compared with column 14 for each row. Green rows (14 &gt;= 0) are counted and
    ''' their column-14 value summed; pink rows add their shortfall. Example: column 0 = 10 and
    ''' column 14 = 7 gives pink and adds 3 to lblqtyfail, while lblquanty1 gains 10. A column 12
    ''' value of 1 repaints the row yellow afterwards.
    ''' </summary>
    Friend Sub SumaRecepción()
        tlterminar.Enabled = False
        Dim i As Integer
        Dim smalsoloaxi1 As Integer = 0
        Dim smalsoloaxi2 As Integer = 0
        Dim smalsoloaxi3 As Integer = 0

        Dim douandtotal As Double = 0
        Dim douandtotal2 As Double = 0
        Dim sDouandtotal As Double = 0

        For i = 0 To db1.Rows.Count - 1
            ' A blank or non-numeric column 14 is written back as 0 before comparing, so such rows
            ' count as received zero.
            If Not IsNumeric(db1(14, i).Value) Then db1(14, i).Value = 0
            If CDbl(db1(14, i).Value) >= CDbl(db1(0, i).Value) Then
                ColorearUnaLinea(db1, i, Color.LightGreen)
                smalsoloaxi3 += 1
                douandtotal += CDbl(db1(14, i).Value)
            Else
                ColorearUnaLinea(db1, i, Color.LightPink)
                smalsoloaxi2 += 1
                douandtotal2 += CDbl(db1(0, i).Value) - CDbl(db1(14, i).Value)
            End If
            sDouandtotal += CDbl(db1(0, i).Value)
            If Val(db1(12, i).Value) = 1 Then
                ColorearUnaLinea(db1, i, Color.LightYellow)
                smalsoloaxi1 += 1
            End If

        Next

        ' lblqtyOK is written twice; it ends up holding douandtotal, the summed column-14 quantity
        ' of green rows.
        lblquanty1.Text = sDouandtotal
        lblqtyOK.Text = smalsoloaxi3
        lbltotalarfail.Text = smalsoloaxi2
        lblqtyfail.Text = douandtotal2
        lblqtyOK.Text = douandtotal


        ' Finishing is allowed only when at least one row is green and the status is
        ' LoStatusOrdenCompraSTR(0).
        If smalsoloaxi3 > 0 And lblstatusret.Text = LoStatusOrdenCompraSTR(0) Then tlterminar.Enabled = True

        ' Editing needs a saved reception number; status 2 blocks editing, and status 4 blocks
        ' both editing and finishing.
        tledit.Enabled = False
        If Val(lblrecepnro.Text) > 0 Then tledit.Enabled = True
        If lblstatusret.Text = LoStatusOrdenCompraSTR(2) Then tledit.Enabled = False
        If lblstatusret.Text = LoStatusOrdenCompraSTR(4) Then
            tledit.Enabled = False
            tlterminar.Enabled = False
        End If
        lbltotalarticulos.Text = CStr(db1.RowCount)
    End Sub


    ''' <summary>
    ''' Returns False when some row already has column 1 equal to ecod and column 8 equal to etipol,
    ''' otherwise True; an empty code always passes. Example: ecod "123" with etipol 2 against a row
    ''' holding "123" and 2 returns False.
    ''' </summary>
    Public Function comprobarCodigO(ByVal ecod As String, ByVal etipol As Short) As Boolean
        'Busca un Codigo de Barras 
        Dim daf As Boolean = False
        Dim i As Integer
        If ecod = "" Then Return True
        For i = 0 To db1.Rows.Count - 1

            If db1(1, i).Value = ecod And Val(db1(8, i).Value) = etipol Then daf = True

        Next
        If daf Then
            Return False
        Else
            Return True
        End If

    End Function



#Region "acciones"


    ''' <summary>
    ''' Writes nstatus into column 12 of every row. SumaRecepción paints rows whose column 12 is 1
    ''' yellow, so it must run afterwards to show the change.
    ''' </summary>
    Friend Sub RedefinirItems(ByVal nstatus As Short)
        Dim i As Short
        For i = 0 To db1.Rows.Count - 1
            db1(12, i).Value = nstatus
        Next
    End Sub
#End Region

    ''' <summary>
    ''' Works only while Button2 is enabled and the product type reads "Producto Existente". In that
    ''' case it opens Busqueda as an MDI child of Main, tagged "28" and marked as called from
    ''' "Recepcion".
    ''' </summary>
    Private Sub BuscarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BuscarToolStripMenuItem.Click
        If Button2.Enabled = False Then Exit Sub
        If lbltipoproducto.Text = "Producto Existente" Then
            Busqueda.Tag = "28"
            Busqueda.lblllamada.Text = "Recepcion"
            Busqueda.TlAdd.Enabled = True
            Busqueda.MdiParent = Main
            Busqueda.TextBox1.Focus()
            Busqueda.Show()
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' With unit DevUniMedidaStr(0) only digits, Backspace and Enter pass. Other units also accept
    ''' a decimal separator, after '.' or ',' is passed through Cambiadecimales. Enter submits
    ''' through Yesadd in both cases.
    ''' </summary>
    Private Sub Txtcant_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtcant.KeyPress
        If cmbuni.Text = DevUniMedidaStr(0) Then


            Select Case (e.KeyChar)
                Case "0" To "9", Chr(Keys.Back)
                Case Chr(Keys.Enter)
                Case Else
                    ' No se guardan los caracteres que no son números,
                    ' sustituyéndolos por un caracter NULL
                    e.KeyChar = ControlChars.NullChar
            End Select

        Else
            If e.KeyChar = CChar(".") Or e.KeyChar = CChar(",") Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
            Select Case (e.KeyChar)
                Case "0" To "9", Chr(Keys.Back), Chr(Keys.Enter), CChar(","), CChar(".")
                Case Else
                    ' No se guardan los caracteres que no son números,
                    ' sustituyéndolos por un caracter NULL
                    e.KeyChar = ControlChars.NullChar
            End Select
        End If
        If e.KeyChar = Chr(Keys.Enter) Then

            Yesadd()
        End If

    End Sub

    ''' <summary>
    ''' Clears the product entry, restores the default unit and returns focus to the quantity box.
    ''' </summary>
    Private Sub Clear1()
        lblproductos.Text = ""
        txtcant.Text = ""
        cmbuni.Text = DevUniMedidaStr(0)
        txtcant.Focus()
    End Sub

    ''' <summary>
    ''' An unsaved new reception with rows triggers a save prompt first. Saving requires a supplier
    ''' name, and if GuardaRecepcCompraAqui(0) fails the method stops with the current data intact.
    ''' </summary>
    Private Sub NuewRecepción(ByVal auno As Short)
        If EsMuyNuevo = 1 And db1.RowCount > 0 And Val(lblrecepnro.Text) = 0 Then
            Dim myresult As Short = MsgBox("¿Desea guardar los cambios en la Recepción de Mercancía Actual?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Recepción en proceso")
            If myresult = MsgBoxResult.Yes Then
                If txtprov.Text = "" Then
                    MsgBox("No puede almacenar una Recepción sin datos del proveedor", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Datos incompletos")
                    txtrifprov.Focus()
                    Exit Sub
                End If
                If GuardaRecepcCompraAqui(0) Then MsgBox("¡Recepción Guardada Satisfactoriamente!", MsgBoxStyle.Information, "Recepción en Proceso almacenada") Else Exit Sub
            End If
        End If

        lbltiporecep.Text = "Rcepeción #"
        EsMuyNuevo = 1
        lblrecepnro.Text = 0
        lblordencompra.Text = 0
        lbldate.Text = Main.LblFecaja.Text
        lblstatusret.Text = LoStatusOrdenCompraSTR(0)
        ' Unlocks everything; for auno 1 the supplier fields are re-locked below, because the
        ' supplier then comes from the search.
        LockFunciones(False)
        lockpanel(False)
        locksearch(False)
        tlsave.Enabled = True
        tlcancel.Enabled = True
        tledit.Enabled = False
        tlnew.Enabled = False
        LimpiarTodo()
        SumaRecepción()
        ' auno 1 opens the search through tlfind, auno 2 waits for a typed RIF, and auno 3 imports
        ' a file. Any other value leaves just the reset form.
        If auno = 1 Then
            tlfind.Enabled = True
            txtrifprov.ReadOnly = True
            txtprov.ReadOnly = True
            Button10.Enabled = False
            tlfind.PerformClick()
            Exit Sub
        End If
        If auno = 2 Then

            tlfind.Enabled = False
            txtrifprov.Focus()
            Exit Sub
        End If

        If auno = 3 Then
            tlfind.Enabled = False
            txtrifprov.Focus()
            ' A failed or cancelled import clears whatever was partly loaded.
            If ProcesarFilefromFilial() = False Then
                MsgBox("¡No se pudo encontrar la información del archivo de filiales!", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Recepción fallida mediante archivo")
                LimpiarTodo()
            End If
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Returns the Function default False when the dialog is not confirmed, and returns False
    ''' before touching the form when the chosen file does not exist.
    ''' </summary>
    Public Function ProcesarFilefromFilial() As Boolean
        Dim OpenFileDialog1 As New OpenFileDialog
        OpenFileDialog1.Title = "Abrir Archivo de datos a Importar"
        OpenFileDialog1.Filter = "Imp (Archivo Imp) |*.imp|Archivos de filiales .IMP |*.imp"
        If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Dim File As String = OpenFileDialog1.FileName

            Try
                If My.Computer.FileSystem.FileExists(File) Then

                Else
                    Return False
                End If
                LimpiarTodo()
                db1.Rows.Clear()

                Dim myrowidimp As String()
                Dim MyBuilder As New System.Text.StringBuilder
                Dim strLine As String
                ' Uses fixed file number 1; both the normal path and the Catch close it.
                FileOpen(1, File, OpenMode.Input)

                Dim ocodofile As New Correo

                ' Every line first goes through Correo.DesEncriptarCadena. Lines starting with "*"
                ' are the header, lines starting with "{" are items, and any other line is
                ' skipped.
                While Not EOF(1)
                    strLine = ocodofile.DesEncriptarCadena(LineInput(1))
                    MyBuilder.Clear()
                    MyBuilder.Append(strLine)
                    If Microsoft.VisualBasic.Left(MyBuilder.ToString, 1) = "*" Then
                        ' The header loses its "*" and gets "^^" appended, adding two empty
                        ' trailing fields before splitting on "^". Field 0 gives the dates, 2 and
                        ' 3 the RIF and name, 6 the order number and 7 the currency. Fields 8 to
                        ' 10 give the document type, invoice number and control number.
                        myrowidimp = Split(Mid(MyBuilder.ToString & "^^", 2), "^")
                        lbldate.Text = myrowidimp(0)
                        ' The supplier id starts at 0 and is replaced only if LocalProveedores
                        ' finds the RIF locally.
                        txtidprov.Text = 0
                        txtrifprov.Text = myrowidimp(2)
                        txtprov.Text = myrowidimp(3)
                        LocalProveedores(myrowidimp(2))

                        ' "FCT" maps to document type 0, "NTE" to type 5, and anything else to
                        ' type 3.
                        If myrowidimp(8) = "FCT" Then
                            cmbtipodoc.Text = TipoDocCompraGastosSTR(0)
                        Else
                            If myrowidimp(8) = "NTE" Then
                                cmbtipodoc.Text = TipoDocCompraGastosSTR(5)
                            Else
                                cmbtipodoc.Text = TipoDocCompraGastosSTR(3)
                            End If
                        End If

                        txtnumfac.Text = myrowidimp(9)


                        txtcontrolnro.Text = myrowidimp(10)

                        txtemite.Text = myrowidimp(0)
                        txtobservadoc.Text = "Importado desde filial pedido Nro. " & myrowidimp(6)
                        LblMonedaOrden.Text = DevMonedaSTR(Val(myrowidimp(7)))
                        ' Columns are rebuilt when the file's currency differs from Mone.
                        If LblMonedaOrden.Text <> Mone.ToString() Then
                            PrepararColumnas()
                        End If
                        ' The full header after "*", including the appended "^^", is kept in
                        ' lblfeetanother.
                        lblfeetanother.Text = Mid(MyBuilder.ToString & "^^", 2)

                    Else

                        If Microsoft.VisualBasic.Left(MyBuilder.ToString, 1) = "{" Then
                            Dim myrowid As String()
                            Dim stra As Boolean = True
                            ' Item fields are separated by "|!|". Fields up to index 25 are read,
                            ' so a shorter line, or a non-numeric field 23 or 25, raises an error
                            ' that ends the import with False.
                            myrowid = Split(Mid(MyBuilder.ToString, 2), "|!|")
                            If stra Then

                               ' Column 0 gets the quantity formatted for the unit in field 6, and
                               ' column 8 gets field 13, the type used by comprobarCodigO. Columns
                               ' 12 and 13 start at "0", and column 14 starts blank. SumaRecepción
                               ' turns that blank into 0, so each imported row with a positive
                               ' quantity shows pink until its received amount is entered.
                               db1.Rows.Add(My_Formati(myrowid(0), DevFormatoUnidadINT(myrowid(6)), 1), myrowid(1), myrowid(2), myrowid(5), myrowid(22), My_Formati(myrowid(3), decTot, 1), My_Formati(myrowid(4), decTot, 1), myrowid(6), myrowid(13), CDbl(myrowid(23)), CDbl(myrowid(25)), "", "0", "0", "", "")

                            End If

                        End If

                    End If
                End While

                FileClose(1)
                tledit.Enabled = True
                SumaRecepción()
                Return True
            Catch ex As Exception
                ' Any parsing or conversion error closes the file and returns False, leaving the
                ' grid partly filled for the caller to clear.
                FileClose(1)
                Return False
            End Try

        End If
    End Function

    ''' <summary>
    ''' An empty search value returns the default False without querying, and a failed connection
    ''' also returns False. The query uses the shared MyCommand, MyAdapter, MyData and CoN objects.
    ''' </summary>
    Friend Function LocalProveedores(ByVal bfind As String) As Boolean
        If bfind = "" Then Exit Function
        If Not ConectaLe(Ser_localHost, UserDordaBexRoot, PassDordaBexRoot, DBGlobal) Then Return False
        MyData = New DataTable
        MyCommand.Connection = CoN
        ' Both the stored RIF and the search value have their hyphens removed before comparing.
        MyCommand.CommandText = "select sproid, snombre, srif from proveedores where replace(srif,'-','') = @rif;"
        MyCommand.Parameters.Clear()
        MyCommand.Parameters.AddWithValue("@rif", bfind.Replace("-", ""))
        MyAdapter.SelectCommand = MyCommand
        Dim res As Boolean

        Try
            MyAdapter.Fill(MyData)
            res = False
            ' Only the first match is used; the RIF box is overwritten with the stored form,
            ' hyphens included.
            If MyData.Rows.Count > 0 Then
                txtidprov.Text = Val(MyData.Rows(0).Item("sproid").ToString)
                txtprov.Text = MyData.Rows(0).Item("snombre").ToString
                txtrifprov.Text = MyData.Rows(0).Item("srif").ToString
                res = True
            End If
            ' The connection is closed on both the success path and the error path.
            CN_Close(CoN)
            Return res
        Catch myerror As Exception
            CN_Close(CoN)
            Return False
        End Try
    End Function

    Private Sub Txtrifprov_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtrifprov.KeyPress
        ' Enter looks up the typed RIF; a match moves on to the document type, and a miss reports
        ' it and keeps focus on the RIF box.
        If e.KeyChar = Chr(13) Then
            If txtrifprov.Text = "" Then
                Exit Sub
            Else
                If LocalProveedores(txtrifprov.Text) Then
                    cmbtipodoc.Focus()
                Else
                    MsgBox("¡No existe el proveedor solicitado con el " & IDpais.ToString & " " & txtrifprov.Text, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Proveedor no encontrado")
                    txtrifprov.Focus()
                End If
            End If
        End If
    End Sub

    Private Sub Txtprov_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtprov.KeyPress
        If e.KeyChar = Chr(13) Then cmbtipodoc.Focus()
    End Sub

    ''' <summary>
    ''' Selects the existing text so typing replaces it, and highlights the box, unless it is
    ''' read-only.
    ''' </summary>
    Private Sub Txtcant_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtcant.GotFocus
        If txtcant.ReadOnly = True Then Exit Sub
        If txtcant.Text <> "" Then
            txtcant.SelectionStart = 0
            txtcant.SelectionLength = Len(txtcant.Text)
        End If
        txtcant.BackColor = Color.LightGreen
    End Sub

    Private Sub Txtcant_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtcant.LostFocus
        txtcant.BackColor = System.Drawing.SystemColors.Window
    End Sub

    Private Sub Recepción_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ToolStrip1.Focus()
    End Sub

    Private Sub SalirToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Close()
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Delegates to the menu item, so the same Button2 and product-type checks apply.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        BuscarToolStripMenuItem.PerformClick()
    End Sub

End Class
