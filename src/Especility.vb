''' <summary>
''' Lists specialty records from the especialities table in grid db1, filtered by the search box,
''' and offers a panel to create, edit and delete them. A second tab lists rows from medicosprof
''' whose midespeciality equals the selected code. Clicking a row or moving to it with the keys sets
''' slrow, and MostrarTe copies that row into the text boxes. tlnew and tledit unlock the panel and
''' disable the grids until tlsave or tlcancel restores browsing and reloads the list. esNuevo tells
''' tlsave whether to INSERT or UPDATE, and txtcode.Tag keeps the code being edited. aquivoy chooses
''' which grid export and print use, and when lblAction is 1 or 2 a double-click or Enter hands the
''' selected code and name to another form.
''' </summary>
Public Class Especility
    ''' <summary>
    ''' Index of the db1 row last clicked or reached by key; MostrarTe reads its three cells from
    ''' this row.
    ''' </summary>
    Dim slrow As Integer = 0
    ''' <summary>
    ''' Set to 1 when TabPage5 is entered and to 0 when TabPage4 is entered; export and print use
    ''' dbproducts when it is 1 and db1 otherwise.
    ''' </summary>
    Dim aquivoy As Int16 = 0
    Dim VirtualGrid As New DataGridView
    ''' <summary>
    ''' Rebuilds VirtualGrid with ilo + 1 columns named "0" to ilo; for example, ilo = 2 gives
    ''' headers list0, list1 and list2. It then empties the rows and turns off the blank entry row.
    ''' </summary>
    Public Sub PreparaVirtualGrid(ilo As Integer)
        VirtualGrid.Columns.Clear()
        For f As Integer = 0 To ilo
            VirtualGrid.Columns.Add(CStr(f), "list" & f)
        Next
        VirtualGrid.Rows.Clear()
        VirtualGrid.AllowUserToAddRows = False
    End Sub

    ''' <summary>
    ''' tlexit calls this handler through PerformClick, so both exits close and dispose the form the
    ''' same way.
    ''' </summary>
    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub Especility_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Row height 44 is the collapsed browsing layout. New and edit expand it to 130, and
        ' cancel, save and delete set it back to 42.
        Me.TableLayoutPanel6.RowStyles(0).Height = 44
        ' Edit and delete stay off until MostrarTe enables them for a selected row.
        Me.tledit.Enabled = False
        Me.tlkill.Enabled = False
        Me.Location = New Point(6, 7)
        Me.Label3.BackColor = MyColorDordaBex
        ' An empty filter loads every specialty.
        CargarAll("")
        Me.tlexport.Enabled = False
        Me.tlprint.Enabled = False
    End Sub
    Dim istodaymismo As Boolean = False
    ''' <summary>
    ''' True only between tlnew and a successful save or cancel; tlsave reads it to choose INSERT
    ''' over UPDATE.
    ''' </summary>
    Dim esNuevo As Boolean = False

    ''' <summary>
    ''' True makes code, name and detail read-only for browsing; False opens them for new or edit.
    ''' </summary>
    Public Sub Lockpanel(ByVal truep As Boolean)
        Me.txtcode.ReadOnly = truep
        Me.txtdescribe.ReadOnly = truep
        TxtOtros.ReadOnly = truep
    End Sub
    Private Sub CargarAll(ByVal bfind As String)
        ' If no connection is made, the grid and panel are left as they were.
        If Not ConectaLe(Ser_localHost, UserDordaBexRoot, PassDordaBexRoot, DBGlobal) Then
            Exit Sub
        End If
        ' Columns are rebuilt on each load in a fixed order: code, name, detail. MostrarTe reads
        ' cells 0, 1 and 2 by position and depends on that order.
        db1.Columns.Clear() : db1.Columns.Add(CStr(0), "Código") : db1.Columns.Add(CStr(1), "Especialidad") : db1.Columns.Add(CStr(2), "Detalle descriptivo")
        db1.Rows.Clear()
        ' Clears the selected record and turns off edit and delete, because after a reload slrow
        ' may no longer point at the same row.
        tlkill.Enabled = False : tledit.Enabled = False : Me.txtdescribe.Text = "" : Me.txtcode.Text = ""
        Me.Label3.Text = ""
        db1.Columns(1).Width = 300 : db1.Columns(2).Width = 200

        Dim cadby As String = "", cadeb As String = ""
        ' Backslashes are doubled and single quotes doubled before the text goes into the LIKE
        ' pattern; for example, O'B becomes like'%O''B%'. An empty filter adds no WHERE clause.
        If bfind <> "" Then
            cadby = " where especiality_name like'%" & Replace(Replace(bfind, "\", "\\"), "'", "''") & "%'"
        End If
        MyData = New DataTable
        MyCommand.Connection = CoN
        cadeb = "select * from especialities" & cadby
        MyCommand.CommandText = cadeb & " order by especiality_name asc;"
        ' Default message, replaced only when at least one row is added.
        lbldice.Text = "No hay registros que mostrar"
        Try
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            ' With zero rows iLen is -1, so the loop body never runs.
            Dim iLen As Integer = MyData.Rows.Count - 1
            For bb As Integer = 0 To iLen
                Dim ipro As String = MyData.Rows(bb).Item("especiality_name").ToString.ToUpper
                ' When Ltrue is False, rows with index above 5 (the seventh onward) get the DEMO
                ' prefix on the displayed name. MostrarTe later copies this prefixed text into
                ' txtdescribe.
                If Not Ltrue And bb > 5 Then
                    ipro = " DEMO - Debe activar el Producto - " & MyData.Rows(bb).Item("especiality_name").ToString.ToUpper
                End If
                db1.Rows.Add(New Object() {MyData.Rows(bb).Item("especiality_code").ToString, ipro, MyData.Rows(bb).Item("especiality_describe").ToString})
            Next
            ' The connection is closed both after filling and in the Catch branch.
            CN_Close(CoN)
            If db1.Rows.Count > 0 Then
                lbldice.Text = db1.Rows.Count & " Especialidades Listadas"
                db1.Focus()
            End If
        Catch ex As Exception
            CN_Close(CoN)
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Error al cargar Especialidades")
        End Try
    End Sub

    Private Sub Especility_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        txtsearch.Focus()
    End Sub

    Private Sub txtsearch_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtsearch.KeyPress
        ' Enter runs the search with the typed text; an empty box lists everything.
        If e.KeyChar = ChrW(13) Then
            CargarAll(txtsearch.Text)
        End If
    End Sub

    Private Sub tlexit_Click(sender As Object, e As EventArgs) Handles tlexit.Click
        SalirToolStripMenuItem.PerformClick()
    End Sub

    Private Sub txtcode_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtcode.KeyPress
        Select Case e.KeyChar
            Case ChrW(48) To ChrW(57), ChrW(8)
            Case ChrW(13)
            Case Else
                ' Rechaza caracteres que no sean números del 0 al 9, Backspace
                e.KeyChar = ""
        End Select
        ' Enter moves focus along the entry chain txtcode, txtdescribe, TxtOtros, ToolStrip1.
        If e.KeyChar = ChrW(13) Then
            txtdescribe.Focus()
        End If
    End Sub

    Private Sub txtdescribe_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtdescribe.KeyPress
        If e.KeyChar = ChrW(13) Then
            TxtOtros.Focus()
        End If
    End Sub

    Private Sub TxtOtros_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtOtros.KeyPress
        If e.KeyChar = ChrW(13) Then
            ToolStrip1.Focus()
        End If
    End Sub

    Private Sub tlnew_Click(sender As Object, e As EventArgs) Handles tlnew.Click
        ' An enabled save button means a new or edit is already in progress, so a second start is
        ' ignored.
        If Me.tlsave.Enabled Then Exit Sub
        Me.tlnew.Enabled = False : Me.tlsave.Enabled = True : tlcancel.Enabled = True
        Me.ToolStrip2.Enabled = False
        Me.txtsearch.Enabled = False : txtsearch.Text = ""
        Me.tledit.Enabled = False : tlkill.Enabled = False
        Lockpanel(False)
        Me.txtcode.Text = "" : txtdescribe.Text = "" : TxtOtros.Text = ""
        ' Grids and search are disabled so the selection cannot change while a record is being
        ' entered.
        Me.db1.Enabled = False : dbproducts.Enabled = False
        Me.TableLayoutPanel6.RowStyles(0).Height = 130
        ' esNuevo is set before the code is suggested so that tlsave will INSERT.
        esNuevo = True : SugerirCodigo() : Me.txtcode.Focus()
    End Sub

    Private Sub tledit_Click(sender As Object, e As EventArgs) Handles tledit.Click
        If Me.tlsave.Enabled Then Exit Sub
        ' A zero or empty code means no row is selected.
        If Val(Me.txtcode.Text) = 0 Then Exit Sub
        ' Seguro(113, ...) must leave HrespA True for editing to go on.
        Seguro(113, "Editar Especialidad (" & txtdescribe.Text & ")")
        If Not HrespA Then
            Exit Sub
        End If
        ' Keeps the original code, because the user may change txtcode; the UPDATE's WHERE clause
        ' uses this Tag value.
        txtcode.Tag = txtcode.Text
        esNuevo = False : Me.tlnew.Enabled = False
        Me.ToolStrip2.Enabled = False
        Me.txtsearch.Enabled = False : txtsearch.Text = ""
        Me.tlsave.Enabled = True : tlcancel.Enabled = True
        Me.tledit.Enabled = False : Me.tlkill.Enabled = False
        Lockpanel(False)
        Me.db1.Enabled = False : dbproducts.Enabled = False
        Me.TableLayoutPanel6.RowStyles(0).Height = 130
        Me.txtcode.Focus()
    End Sub

    ''' <summary>
    ''' Restores the same browsing state that a successful save or delete sets, then reloads the
    ''' full list.
    ''' </summary>
    Private Sub tlcancel_Click(sender As Object, e As EventArgs) Handles tlcancel.Click
        esNuevo = False
        Me.tlnew.Enabled = True : tlsave.Enabled = False : tlcancel.Enabled = False
        Me.txtsearch.Enabled = True : Me.txtsearch.Text = ""
        Me.ToolStrip2.Enabled = True
        Me.tledit.Enabled = False : Me.tlkill.Enabled = False : Lockpanel(True)
        Me.txtcode.Text = "" : Me.txtdescribe.Text = ""
        Me.db1.Enabled = True : Me.dbproducts.Enabled = True
        Me.TableLayoutPanel6.RowStyles(0).Height = 42
        CargarAll("") : Me.db1.Focus()
    End Sub

    Public Sub SugerirCodigo()
        ' Suggests the highest code plus one; for example, max 14 gives 15. An empty table or a
        ' failed query returns 0, so the suggestion becomes 1.
        Me.txtcode.Text = VerificarEstabilidadControl() + 1
    End Sub

    Friend Function VerificarEstabilidadControl() As Integer
        If Not ConectaLe(Ser_localHost, UserDordaBexRoot, PassDordaBexRoot, DBGlobal) Then
            Return 0
        End If
        ' On an empty table MAX returns NULL; its ToString is "", and Val("") is 0.
        Dim cadeb As String = "select max(especiality_code) as id from especialities"
        MyData = New DataTable
        MyCommand.Connection = CoN
        MyCommand.CommandText = cadeb
        MyAdapter.SelectCommand = MyCommand
        Try
            Dim ifila As Integer = 0
            MyAdapter.Fill(MyData)
            If MyData.Rows.Count > 0 Then
                ifila = Val(MyData.Rows(0).Item(0).ToString)
            End If
            CN_Close(CoN)
            Return ifila
        Catch ex As Exception
            CN_Close(CoN)
            Return 0
        End Try
    End Function

    Private Sub tlsave_Click(sender As Object, e As EventArgs) Handles tlsave.Click
        ' Checks run in order: numeric code, nonzero code, then a non-empty name. The first
        ' failure shows a message and keeps the form in edit mode.
        If Not IsNumeric(txtcode.Text) Then
            MsgBox("¡Debe definir un código numerico válido para el Especialidad!", MsgBoxStyle.Exclamation, "Datos incompletos o erroneos")
            Exit Sub
        End If
        If Val(Me.txtcode.Text) = 0 Then
            MsgBox("¡Debe definir un código numerico válido para el Especialidad!", MsgBoxStyle.Exclamation, "Datos incompletos o erroneos")
            Exit Sub
        End If
        If txtdescribe.Text = "" Then
            MsgBox("¡No ha definido la descripción del Especialidad!", MsgBoxStyle.Exclamation, "Datos incompletos o erroneos")
            Exit Sub
        End If
        Dim cadeX As String = ""
        Dim idnew As Integer = 0
        If esNuevo Then
            idnew = Val(txtcode.Text)
            ' The name is uppercased. In both fields backslashes are doubled and single quotes are
            ' removed rather than doubled; for example, d'angelo is stored as DANGELO.
            cadeX = "INSERT INTO especialities(especiality_code,especiality_name,especiality_describe) " &
                        "VALUES(" & idnew & ",'" & Replace(Replace(txtdescribe.Text.ToUpper, "\", "\\"), "'", "") & "','" & Replace(Replace(TxtOtros.Text, "\", "\\"), "'", "") & "')"
            ' The branch prompt appears only when the insert succeeds and SucurYes is 1. A Yes
            ' passes the same SQL text and the new code to EntornoSucursalPrepara.
            If CrearVarios(cadeX, 1) Then
                If SucurYes = 1 Then
                    Dim help As Int16 = MsgBox("¿Desea crear esta Especialidad en las sucursales vinculadas?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Modificar Producto en Sucursales")
                    If help = vbYes Then
                        EntornoSucursalPrepara(2, idnew, cadeX, 0, False)
                    End If
                End If
                MsgBox("¡Especialidad creada Satisfactoriamente!", MsgBoxStyle.Information, "Nueva Especialidad")
            Else
                MsgBox("¡No se pudo crear el Especialidad!", MsgBoxStyle.Exclamation, "Error al crear Especialidad")
                ' On failure the form stays in edit mode so the values can be corrected and saved
                ' again.
                Exit Sub
            End If
        Else
            ' The key comes from the Tag, so the code itself can be changed. For example, Tag 7
            ' with txtcode 9 gives set especiality_code=9 where especiality_code=7, and the old
            ' code 7 is what goes to EntornoSucursalPrepara.
            idnew = Val(txtcode.Tag)
            Dim sqlrr As String = "UPDATE especialities set especiality_code=" & Val(txtcode.Text) & ",especiality_name='" & Replace(Replace(txtdescribe.Text.ToUpper, "\", "\\"), "'", "") & "',especiality_describe='" & TxtOtros.Text.Replace("\", "\\").Replace("'", "") & "' where especiality_code=" & idnew
            If CrearVarios(sqlrr, 1) Then
                If SucurYes = 1 Then
                    Dim help As Int16 = MsgBox("¿Desea Modificar esta Especialidad en las sucursales vinculadas?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Modificar Producto en Sucursales")
                    If help = vbYes Then
                        EntornoSucursalPrepara(2, idnew, sqlrr, 0, False)
                    End If
                End If
                MsgBox("¡Especialidad Modificado Satisfactoriamente!", MsgBoxStyle.Information, "Modificada la especialidad")
            Else
                MsgBox("¡No se pudo Modificar la Especialidad!", MsgBoxStyle.Exclamation, "Error al Modificar la Especialidad")
                Exit Sub
            End If
        End If

        ' Only a successful insert or update reaches here; the browsing layout is restored and the
        ' list reloaded.
        esNuevo = False
        Me.tlnew.Enabled = True : tlsave.Enabled = False : tlcancel.Enabled = False
        Me.txtsearch.Enabled = True : Me.txtsearch.Text = ""
        Me.ToolStrip2.Enabled = True
        Me.tledit.Enabled = False : Me.tlkill.Enabled = False : Lockpanel(True)
        Me.txtcode.Text = "" : Me.txtdescribe.Text = ""
        Me.db1.Enabled = True : Me.dbproducts.Enabled = True
        Me.TableLayoutPanel6.RowStyles(0).Height = 42
        CargarAll("") : Me.db1.Focus()

    End Sub

    ''' <summary>
    ''' Does nothing while save is enabled. lblAction 1 fills MediciosyProf with the code and name.
    ''' lblAction 2 first calls MedicosAdd.RecargarEspecilidad, then fills the name and code. The
    ''' form closes for any lblAction value. CStr(Val(...)) turns a code such as 007 into 7.
    ''' </summary>
    Private Sub SerieOpcionesBUsqueda()
        If Me.tlsave.Enabled Then Exit Sub
        Select Case Val(Me.lblAction.Text)
            Case 1
                MediciosyProf.lblIdEspeciality.Text = CStr(Val(Me.txtcode.Text))
                MediciosyProf.txtEspecialidad.Text = Me.txtdescribe.Text
            Case 2
                MedicosAdd.RecargarEspecilidad()
                MedicosAdd.TxtEspecialidad.Text = Me.txtdescribe.Text
                MedicosAdd.lblIdEspeciality.Text = CStr(Val(Me.txtcode.Text))
        End Select : Me.Close() : Me.Dispose()
    End Sub

    ''' <summary>
    ''' KeyUp runs after the arrow keys have moved CurrentRow, so the panel follows keyboard
    ''' navigation.
    ''' </summary>
    Private Sub db1_KeyUp(sender As Object, e As KeyEventArgs) Handles db1.KeyUp
        If db1.Rows.Count = 0 Then Exit Sub
        slrow = db1.CurrentRow.Index : MostrarTe()
    End Sub

    Private Sub db1_Click(sender As Object, e As EventArgs) Handles db1.Click
        If db1.Rows.Count = 0 Then Exit Sub
        slrow = db1.CurrentRow.Index : MostrarTe()
    End Sub

    Private Sub db1_DoubleClick(sender As Object, e As EventArgs) Handles db1.DoubleClick
        ' Needs a record loaded by MostrarTe before handing it to another form.
        If Me.txtcode.Text = "" Then Exit Sub
        SerieOpcionesBUsqueda()
    End Sub

    Private Sub db1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles db1.KeyPress
        If e.KeyChar = ChrW(13) Then


            ' Enter in the grid works like a double-click and also needs a loaded code.
            If Me.txtcode.Text = "" Then Exit Sub
            SerieOpcionesBUsqueda()
        End If
    End Sub

    Public Sub MostrarTe()
        ' Cells are read by position from slrow: 0 code, 1 displayed name, 2 detail.
        Me.txtcode.Text = db1.Item(0, slrow).Value
        Me.txtdescribe.Text = db1.Item(1, slrow).Value
        Me.TxtOtros.Text = db1.Item(2, slrow).Value
        Me.Label3.Text = Me.txtdescribe.Text
        ' A positive lblAction means the form was opened to pick a specialty, so edit and delete
        ' stay disabled.
        If Val(Me.lblAction.Text) > 0 Then
            Exit Sub
        End If
        Me.tledit.Enabled = True : Me.tlkill.Enabled = True
    End Sub

    Private Sub TabPage5_Enter(sender As Object, e As EventArgs) Handles TabPage5.Enter
        ' Loads the professionals for the code in the panel and points export and print at
        ' dbproducts.
        BuscarProfesionalesVinculados(Val(txtcode.Text)) : aquivoy = 1
    End Sub
    ''' <summary>
    ''' Rebuilds seven columns each time; the third header is IDpais.ToString and that column shows
    ''' mrif. A zero code, meaning no selection, leaves the grid empty with the no-match message.
    ''' </summary>
    Private Sub BuscarProfesionalesVinculados(ByVal bfind As Integer)
        If Not ConectaLe(Ser_localHost, UserDordaBexRoot, PassDordaBexRoot, DBGlobal) Then
            Exit Sub
        End If

        dbproducts.Columns.Clear() : dbproducts.Rows.Clear()
        Dim columnascnt As Integer
        dbproducts.Columns.Add(CStr(columnascnt), "Código") : columnascnt += 1 : dbproducts.Columns.Add(CStr(columnascnt), "Nombre") : columnascnt += 1
        dbproducts.Columns.Add(CStr(columnascnt), IDpais.ToString) : columnascnt += 1 : dbproducts.Columns.Add(CStr(columnascnt), "Especialidad") : columnascnt += 1 : dbproducts.Columns.Add(CStr(columnascnt), "Teléfono") : columnascnt += 1
        dbproducts.Columns.Add(CStr(columnascnt), "Correo") : columnascnt += 1 : dbproducts.Columns.Add(CStr(columnascnt), "Otros") : columnascnt += 1
        dbproducts.Columns(2).Width = 300
        Me.lblresultaprod.Text = "Sin profesionales vinculados en " & Me.txtdescribe.Text
        If bfind = 0 Then
            Exit Sub
        End If
        MyData = New DataTable
        MyCommand.Connection = CoN
        Dim cadws As String = "select * from medicosprof"
        ' The code is an Integer, so it is put into the WHERE clause with no quoting.
        MyCommand.CommandText = cadws & " where midespeciality=" & bfind & " order by mnombre asc;"
        Try
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            Dim iLen As Integer = MyData.Rows.Count - 1
            For bb As Integer = 0 To iLen
                ' The specialty cell repeats txtdescribe for every row, and the two phone fields
                ' are joined into one cell.
                dbproducts.Rows.Add(New Object() {MyData.Rows(bb).Item("mid").ToString, MyData.Rows(bb).Item("mnombre").ToString, MyData.Rows(bb).Item("mrif").ToString, Me.txtdescribe.Text, MyData.Rows(bb).Item("mtelefono1").ToString & MyData.Rows(bb).Item("mtelefono2").ToString, MyData.Rows(bb).Item("mcorreo").ToString, MyData.Rows(bb).Item("mcargo").ToString})
            Next
            CN_Close(CoN)
            If dbproducts.Rows.Count > 0 Then
                Me.lblresultaprod.Text = dbproducts.Rows.Count & " Coincidencias encontradas en  " & Me.txtdescribe.Text
                dbproducts.Focus()
            End If
        Catch ex As Exception
            ' A failure closes the connection with no message; any rows already added stay in the
            ' grid.
            CN_Close(CoN)
        End Try
    End Sub
    ''' <summary>
    ''' Counts the medicosprof rows whose midespeciality equals the given code. A failed connection
    ''' or query also returns 0.
    ''' </summary>
    Private Function VerificarIntegridadenMedicos(ByVal sel_cmd As Integer) As Integer
        If Not ConectaLe(Ser_localHost, UserDordaBexRoot, PassDordaBexRoot, DBGlobal) Then
            Return 0
        End If
        MyData = New DataTable
        MyCommand.Connection = CoN
        MyCommand.CommandText = "select mid from medicosprof where midespeciality=" & sel_cmd & ";"
        MyAdapter.SelectCommand = MyCommand
        Try
            MyAdapter.Fill(MyData) : Dim iver As Integer = MyData.Rows.Count : CN_Close(CoN) : Return iver
        Catch ex As Exception
            CN_Close(CoN) : Return 0
        End Try
    End Function

    Private Sub tlkill_Click(sender As Object, e As EventArgs) Handles tlkill.Click
        If Me.tlsave.Enabled Then Exit Sub
        ' A zero code means no row is selected.
        If Val(Me.txtcode.Text) = 0 Then Exit Sub
        Dim alert As Int16 = MsgBox("¿Desea Eliminar Especialidad (" & Me.txtdescribe.Text & ")?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Eliminar Especialidad")
        If alert = vbNo Then Exit Sub
        Dim iem As Integer = VerificarIntegridadenMedicos(CInt(Val(Me.txtcode.Text)))
        Dim sql10 As String
        Dim ipermiso As Boolean = False
        ' Linked professionals do not stop the delete outright. The user must confirm a second
        ' time, and Seguro(113, ...) must leave HrespA True.
        If iem > 0 Then
            MsgBox("¡Existen " & iem & " Medicos o profesionales Vinculados a la especialidad seleccionada, No se puede Eliminar mientras este vinculada a un profesional!", MsgBoxStyle.Exclamation, "No puede eliminar mientras existan vinculos")
            alert = MsgBox("¿Desea Eliminar esta Especialidad: " & Me.txtdescribe.Text & ") a pesar de la Advertencia?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Eliminar Especialidad")
            If alert = vbNo Then Exit Sub
            Seguro(113, "Eliminar Especialidad (" & Me.txtdescribe.Text & ")")
            If Not HrespA Then
                Exit Sub
            Else
                ipermiso = True
            End If
        End If
        sql10 = "delete from especialities where especiality_code =" & Val(Me.txtcode.Text)
        ' If the delete fails, nothing is reset and the selection stays on screen.
        If CrearVarios(sql10, 0) Then
            MsgBox("Especialidad Eliminada Satisfactoriamente",
                           MsgBoxStyle.Information, "Registro Eliminado: " & Me.txtdescribe.Text)
            esNuevo = False
            Me.tlnew.Enabled = True : tlsave.Enabled = False : tlcancel.Enabled = False
            Me.txtsearch.Enabled = True : Me.txtsearch.Text = ""
            Me.ToolStrip2.Enabled = True
            Me.tledit.Enabled = False : Me.tlkill.Enabled = False : Lockpanel(True)
            Me.txtcode.Text = "" : Me.txtdescribe.Text = ""
            Me.db1.Enabled = True : Me.dbproducts.Enabled = True
            Me.TableLayoutPanel6.RowStyles(0).Height = 42
            CargarAll("") : Me.db1.Focus()
        End If
    End Sub

    Private Sub tlexport_Click(sender As Object, e As EventArgs) Handles tlexport.Click
        ' Starts with db1 and its count label; the TabPage5 state switches to dbproducts and its
        ' label.
        Dim dblo As New DataGridView, Titulo As String = "Listado de Especialidades", label As String = Me.lbldice.Text : dblo = db1
        If aquivoy = 1 Then
            dblo = dbproducts : Titulo = "Listado de Especialidades vinculadas"
            label = Me.lblresultaprod.Text
        End If
        ' An empty grid exits before the dialog opens.
        If dblo.Rows.Count = 0 Then Exit Sub
        Dim savefile As New SaveFileDialog
        savefile.Title = Titulo
        savefile.Filter = "Archivo de Excel (*.csv) |*.csv| Archivo de texto delimitado por tabulaciones (*.txt) |*.txt"
        Try
            If savefile.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' The chosen file name is used, but the separator passed is always a tab whichever
                ' filter was picked. The count label is placed after a line break.
                If ExportarReporteS(dblo, Titulo, savefile.FileName, vbCrLf & label, vbTab, False) Then
                    MsgBox("¡Exportado satisfactoriamente!", MsgBoxStyle.Information, "Exportar")
                Else
                    MsgBox("Imposible Exportar archivo", MsgBoxStyle.Exclamation, "No Encontrado")
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Exportar")
        End Try
    End Sub

    Private Sub TabPage4_Enter(sender As Object, e As EventArgs) Handles TabPage4.Enter
        ' Leaving the professionals tab sends export and print back to db1.
        aquivoy = 0
    End Sub

    Private Sub tlprint_Click(sender As Object, e As EventArgs) Handles tlprint.Click
        ' typos follows aquivoy: 0 prints the three db1 columns, 1 prints the seven dbproducts
        ' columns.
        Dim dblo As New DataGridView, Titulo As String = "Listado de Especialidad", label As String = Me.lbldice.Text : Dim typos As Int16 = 0 : dblo = db1
        If aquivoy = 1 Then
            dblo = dbproducts : Titulo = "Listado de Productos vinculados a Especialidad"

            label = Me.lblresultaprod.Text
            typos = 1
        End If
        ' An empty grid prints nothing.
        If dblo.Rows.Count = 0 Then Exit Sub
        Dim colview() As Integer, colwith() As Integer, colwitch() As Integer, colvacio() As Integer, excluyefecha As Boolean = False, colheaders() As String
        Dim coljus() As Int32
        Dim oprint As New OpcionPrint, paper_A4 As Boolean = False
        Select Case typos
            Case 0
                ' Each array holds one entry per printed column, in the same order as colview. The
                ' count label goes into the second header slot.
                colview = {0, 1, 2} : colwith = {100, 500, 100} : colwitch = {20, 100, 500} : colvacio = {0, 0, 0}
                colheaders = {"", label, ""} : coljus = {100, 100, 100}
                ' RowCount - 1 is passed as the index of the last row to print.
                oprint.MadeReportPrinted(paper_A4, dblo, dblo.RowCount - 1, Titulo, "", 7, 8, True,
                         colview, colwith, colwitch, colvacio, colheaders, coljus, 0, False)
            Case 1
                ' Seven-column layout for the professionals grid, indexed 0 to 6 like the columns
                ' built in BuscarProfesionalesVinculados.
                colview = {0, 1, 2, 3, 4, 5, 6} : colwith = {100, 100, 300, 150, 100, 100, 100} : colwitch = {0, 100, 100, 300, 150, 100, 100} : colvacio = {0, 0, 0, 0, 0, 0, 0}
                colheaders = {"", label, "", "", "", "", ""} : coljus = {100, 100, 300, 150, 100, 100, 100}
                ' Label3.Text, the name MostrarTe set for the selected specialty, is passed as the
                ' fifth argument. The specialty list passes an empty string there.
                oprint.MadeReportPrinted(paper_A4, dblo, dblo.RowCount - 1, Titulo, Label3.Text, 6, 7, True,
                         colview, colwith, colwitch, colvacio, colheaders, coljus, 0, False)

        End Select
    End Sub

End Class
