' Maintains the stations table through a grid that lists each station's name and id, text boxes
' for one station, and a toolbar that switches between browsing and editing. Choosing a grid row
' copies its id into LblIdCaja, which the form treats as the current station: zero means none, so
' edit and delete do nothing and save inserts, while a nonzero value makes save update that row.
' New, edit, save and cancel enable and disable each other so only one edit is open at a time, and
' save rebuilds the grid afterwards. PreparaCosa(True) turns the form into a picker, where
' choosing a row closes it with the id left in LblIdCaja.
Imports Clinicas.ModMain
Imports MySql.Data.MySqlClient
Public Class CajaMain
    ''' <summary>
    ''' Grid index of the row last chosen; as a Byte it can only hold indexes 0 to 255.
    ''' </summary>
    Dim Slrow As Byte = 0

    ''' <summary>
    ''' Hands off to the menu item so both exit paths share one handler.
    ''' </summary>
    Private Sub ToolStripButton7_Click(sender As Object, e As EventArgs) Handles ToolStripButton7.Click
        SalirToolStripMenuItem.PerformClick()
    End Sub

    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub CajaMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The instance is disposed on every close, so showing the form again needs a new instance.
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' When True, choosing a row closes the form instead of loading the station for editing.
    ''' </summary>
    Dim SoloSelect As Boolean = False

    ''' <summary>
    ''' Only True changes anything; False leaves the current mode as it is.
    ''' </summary>
    Friend Sub PreparaCosa(ByVal nlue As Boolean)
        If nlue Then
            tlnew.Enabled = False
            SoloSelect = True
            ' Shrinks the top panel row. LockCtrls later sets this height to 42 or 90.
            TableLayoutPanel1.RowStyles.Item(0).Height = 25
        End If
    End Sub

    Private Sub CajaMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Selecc reads the id from column index 1, so these two columns must keep this order.
        Db1.Columns.Clear()
        Db1.Columns.Add(0, "Estación")
        Db1.Columns.Add(1, "Id")
        ListarEstaciones()
    End Sub

    ''' <summary>
    ''' Clears the grid before querying, so if the query fails the grid stays empty and only a
    ''' message is shown.
    ''' </summary>
    Sub ListarEstaciones()
        Dim MyStringConMy As New MySqlConnectionStringBuilder With {.Server = Ser_localHost, .Database = DBGlobal,
                                        .UserID = UserD3xDRoot, .Password = PassD3xDRoot,
                                        .ConnectionTimeout = TimeOutMainSql}
        Db1.Rows.Clear()
        Try
            Using datosMt = New MySqlConnection(MyStringConMy.ToString)
                datosMt.Open()
                Dim myConsultaA As String = "select nequipo,nidcaja from stations order by nequipo asc"
                Dim myCommandMy = New MySqlCommand(myConsultaA, datosMt)
                Using myReaderMy As MySqlDataReader = myCommandMy.ExecuteReader
                    While myReaderMy.Read
                        Db1.Rows.Add(myReaderMy.GetString("nequipo"), myReaderMy.GetInt32("nidcaja"))
                    End While
                    datosMt.Close()
                End Using
            End Using
        Catch ex As Exception
            MsgBox("No se pudo obtener la lista de Estaciones", vbExclamation, "Error al listar Estaciones")
        End Try
    End Sub

    ''' <summary>
    ''' Clears the fields first, then returns True only if a row with that nidcaja was read. If
    ''' several rows match, the last one fills the fields. Any exception returns False and leaves
    ''' the fields cleared.
    ''' </summary>
    Function ObtieneEstation(ByVal nid As Integer) As Boolean
        ObtieneEstation = False
        LimpiarTodo()
        Try
            Dim MyStringConMy As New MySqlConnectionStringBuilder With {.Server = Ser_localHost, .Database = DBGlobal,
                                        .UserID = UserD3xDRoot, .Password = PassD3xDRoot,
                                        .ConnectionTimeout = TimeOutMainSql}
            Using datosMt = New MySqlConnection(MyStringConMy.ToString)
                datosMt.Open()
                Dim myConsultaA As String = "select * from stations where nidcaja=" & nid
                Dim myCommandMy = New MySqlCommand(myConsultaA, datosMt)
                Using myReaderMy As MySqlDataReader = myCommandMy.ExecuteReader
                    While myReaderMy.Read
                        LblIdCaja.Text = myReaderMy.GetInt32("nidcaja")
                        ' The id box is filled from the label's numeric value, so a label of "7"
                        ' gives 7.
                        TxtIdCaja.Text = Val(LblIdCaja.Text)
                        TxtNombreCaja.Text = myReaderMy.GetString("nequipo")
                        ObtieneEstation = True
                    End While
                    datosMt.Close()
                End Using
            End Using
        Catch ex As Exception
            ObtieneEstation = False
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Resetting LblIdCaja to 0 marks that no station is loaded, which makes edit and delete exit
    ''' early and makes save take the insert path.
    ''' </summary>
    Sub LimpiarTodo()
        LblIdCaja.Text = 0
        TxtNombreCaja.Clear()
        TxtIdCaja.Clear()
    End Sub

    Sub Selecc()
        ' With no rows there is no current row, so the method returns before reading CurrentRow.
        If Db1.Rows.Count = 0 Then Exit Sub
        Slrow = Db1.CurrentRow.Index
        ' The id is stored before the branch so that, in picker mode, it is still in LblIdCaja
        ' after the form closes.
        LblIdCaja.Text = Db1.Item(1, Slrow).Value
        If SoloSelect Then
            Me.Close()
            Me.Dispose()
        Else
            ' Otherwise delete and edit become available and the station is loaded into the text
            ' boxes.
            tlkill.Enabled = True : tledit.Enabled = True
            ObtieneEstation(Val(Db1.Item(1, Slrow).Value))
        End If
    End Sub

    Private Sub TxtNombreCaja_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtNombreCaja.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then TxtIdCaja.Focus()
    End Sub

    Sub SugerirCodigo()
        ' Suggests one more than the highest id, so a maximum of 12 gives 13. If the lookup throws
        ' it returns 0, and the suggestion becomes 1.
        TxtIdCaja.Text = ObtenerLastIdCodeMp() + 1
    End Sub

    Private Function ObtenerLastIdCodeMp() As Integer
        Dim MyStringConMy As New MySqlConnectionStringBuilder With {.Server = Ser_localHost, .Database = DBGlobal,
                                        .UserID = UserD3xDRoot, .Password = PassD3xDRoot,
                                        .ConnectionTimeout = TimeOutMainSql}
        Dim exits As Integer = 0
        Try
            Using datosMt = New MySqlConnection(MyStringConMy.ToString)
                datosMt.Open()
                Dim myConsultaA As String = "select max(nidcaja) as id from stations"
                Dim myCommandMy = New MySqlCommand(myConsultaA, datosMt)
                Using myReaderMy As MySqlDataReader = myCommandMy.ExecuteReader
                    While myReaderMy.Read
                        ' Reads column 0, the MAX(nidcaja) value; with one result row the loop
                        ' runs once.
                        exits = myReaderMy.GetInt32(0)
                    End While
                    datosMt.Close()
                End Using
            End Using
            Return exits
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Private Sub tledit_Click(sender As Object, e As EventArgs) Handles tledit.Click
        ' Does nothing while an edit is already open (save enabled) or when no station is loaded.
        If tlsave.Enabled Then Exit Sub
        If Val(LblIdCaja.Text) = 0 Then Exit Sub
        ' The id is read-only while editing, so the UPDATE's new nidcaja equals the @nidprev key
        ' taken from LblIdCaja.
        LockCtrls(False) : TxtIdCaja.ReadOnly = True
        Db1.Enabled = False
        tlkill.Enabled = False : tledit.Enabled = False : tlnew.Enabled = False
        tlcancel.Enabled = True : tlsave.Enabled = True
        TxtNombreCaja.Focus()
    End Sub

    Private Sub Tlkill_Click(sender As Object, e As EventArgs) Handles tlkill.Click
        If Val(LblIdCaja.Text) = 0 Then Exit Sub
        If tlsave.Enabled Then Exit Sub

        ' Both buttons are disabled before the prompt, so after answering No the user has to
        ' choose a row again to get them back.
        tlkill.Enabled = False : tledit.Enabled = False
        Dim YaEs As Byte = MsgBox("¿Desea eliminar la Estación: " & TxtNombreCaja.Text & "?", vbQuestion + vbYesNo, "Eliminar Estación")
        If YaEs = vbNo Then Exit Sub

        If CrearVarios("delete from stations where nidcaja=" & Val(LblIdCaja.Text), 0) Then
            MsgBox("¡Eliminada satisfactoriamente!", vbInformation, "Resultado Satisfactorio")
            LimpiarTodo()
        Else
            MsgBox("¡No se pudo eliminar la Estación seleccionada!", vbExclamation, "Error al eliminar la Estación")
        End If
        ' The grid is rebuilt after both success and failure.
        ListarEstaciones()
    End Sub

    Private Sub tlcancel_Click(sender As Object, e As EventArgs) Handles tlcancel.Click
        Db1.Enabled = True
        ' Leaves the text boxes and LblIdCaja as they were. Edit and delete stay disabled until a
        ' row is chosen again.
        tlkill.Enabled = False : tledit.Enabled = False : tlnew.Enabled = True
        tlcancel.Enabled = False : tlsave.Enabled = False
        LockCtrls(True)
    End Sub

    ''' <summary>
    ''' True makes the fields read-only with a 42-high top row (browsing); False makes them editable
    ''' with a 90-high row (editing).
    ''' </summary>
    Sub LockCtrls(falsep As Boolean)

        TxtNombreCaja.ReadOnly = falsep : TxtIdCaja.ReadOnly = falsep
        If falsep Then
            TableLayoutPanel1.RowStyles.Item(0).Height = 42
        Else
            TableLayoutPanel1.RowStyles.Item(0).Height = 90
        End If
    End Sub

    Private Sub tlnew_Click(sender As Object, e As EventArgs) Handles tlnew.Click
        If tlsave.Enabled Then Exit Sub
        LockCtrls(False)
        Db1.Enabled = False
        tlkill.Enabled = False : tledit.Enabled = False : tlnew.Enabled = False
        ' Clearing resets LblIdCaja to 0, which sends the later save down the insert path; the
        ' suggested id is filled in after that.
        LimpiarTodo()
        SugerirCodigo()
        tlcancel.Enabled = True : tlsave.Enabled = True
        TxtNombreCaja.Focus()
    End Sub

    Private Sub tlsave_Click(sender As Object, e As EventArgs) Handles tlsave.Click
        Dim Crear As Boolean = False
        If Val(TxtIdCaja.Text) = 0 Then
            MsgBox("Debe definir un numero de ID valido para esta Estación", vbExclamation, "Datos incompletos")
            Exit Sub
        End If
        ' A zero LblIdCaja means a new station, so the id and name are checked for uniqueness only
        ' on this path. Edits skip both checks.
        If Val(LblIdCaja.Text) = 0 Then
            If Val(TxtIdCaja.Text) = 0 Then
                MsgBox("Debe definir un numero de ID valido para esta Estación", vbExclamation, "Datos incompletos")
                Exit Sub
            End If
            If CheckExistEstacion(Val(TxtIdCaja.Text)) Then
                MsgBox("El número de ID usado para esta Estación ya Existe, no puede usarlo", vbExclamation, "Código de ID existente")
                Exit Sub
            End If
            ' The name is cleaned, stripped of apostrophes and cut to 30 characters, the same way
            ' CrearEditarCaja will store it, so the check compares the value that would actually
            ' be saved.
            If CheckExistEstacion(Strings.Left(Replace(LimpiarINjection(ReemP(TxtNombreCaja.Text)), "'", ""), 30), True) Then
                MsgBox("El Nombre " & TxtNombreCaja.Text & " usado para esta Estación ya Existe, no puede usarlo", vbExclamation, "Nombre de Estación existente")
                Exit Sub
            End If
            Crear = True
        End If
        ' The name is cleaned before the empty check, so text that cleans down to nothing is
        ' rejected.
        TxtNombreCaja.Text = LimpiarINjection(ReemP(TxtNombreCaja.Text))
        If TxtNombreCaja.Text = "" Then
            MsgBox("¡Debe definir un Nombre para el pago!", vbExclamation, "Datos incompletos")
            Exit Sub
        Else
            ' Crear picks INSERT or UPDATE. The id argument goes to a Byte parameter, so it must
            ' be between 0 and 255.
            If CrearEditarCaja(Crear, Val(TxtIdCaja.Text), TxtNombreCaja.Text) Then
                MsgBox("Cambios ejecutados Satisfactorimente", vbInformation, "Proceso satisfactorio")
            Else
                MsgBox("No se pudo procesar los cambios en el Medio de pago definido", vbExclamation, "Proceso fallido")
                ' On failure the form stays in edit mode so the user can retry or cancel.
                Exit Sub
            End If
            ' Success returns to browsing: grid on, fields locked, only New enabled, and the list
            ' reloaded.
            Db1.Enabled = True
            tlkill.Enabled = False : tledit.Enabled = False
            tlcancel.Enabled = False : tlsave.Enabled = False : tlnew.Enabled = True
            LockCtrls(True)
            ListarEstaciones()
        End If
    End Sub

    Private Function CheckExistEstacion(ByVal nid As String, Optional ByVal EsNombre As Boolean = False) As Boolean
        CheckExistEstacion = False
        ' If ConectaLe fails, the result is False, the same as not found.
        If Not ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) Then Exit Function
        MyData = New DataTable : MyCommand.Connection = CoN

        ' A numeric string is matched against the id column; the column name comes only from these
        ' fixed strings, and the value goes in as a parameter.
        Dim ext As String = "nidcaja=@nid"
        ' A name is looked up against nequipo even when IsNumeric accepts it.
        If EsNombre OrElse Not IsNumeric(nid) Then ext = "nequipo=@nid"

        Dim MyStringConMy As New MySqlConnectionStringBuilder With {.Server = Ser_localHost, .Database = DBGlobal,
                                        .UserID = UserD3xDRoot, .Password = PassD3xDRoot,
                                        .ConnectionTimeout = TimeOutMainSql}
        Dim exits As Boolean = False
        Try
            Using datosMt = New MySqlConnection(MyStringConMy.ToString)
                datosMt.Open()
                Dim nmedio As Integer = 0
                Dim myConsultaA As String = "select nidcaja from stations where " & ext
                Dim myCommandMy = New MySqlCommand(myConsultaA, datosMt)
                myCommandMy.Parameters.AddWithValue("@nid", nid)
                Using myReaderMy As MySqlDataReader = myCommandMy.ExecuteReader
                    While myReaderMy.Read
                        ' Any returned row means the value exists.
                        exits = True
                    End While
                    datosMt.Close()
                End Using
            End Using
            Return exits
        Catch ex As Exception
            ' A failed query also returns False, so a station is reported as not existing when the
            ' lookup itself fails.
            Return False
        End Try
    End Function

    ' CrearEditarCaja es una función diseñada para crear o modificar estaciones
    ' (equipos), dependiendo de si se indica crear o editar. Se trata de un 
    ' parámetro previo que se obtiene al validar si ya existe una estación con el 
    ' mismo nombre o bien, con el mismo código. 
    ' Si se define crear nos creará una nueva estación, en caso contrario la modificará.
    ' Devuelve un valor booleano que es verdadero en caso de realizar la tarea
    ' de guardar datos correctamente y falso en caso contrario.

    Public Function CrearEditarCaja(ByVal CrearEditar As Boolean, ByVal mpidcode As Byte, ByVal mequipo As String) As Boolean
        ' @nidprev is the id of the loaded station, taken from LblIdCaja. The INSERT does not use
        ' it and always sets nparametro to 0.
        Dim Que As String
        If CrearEditar Then
            Que = "INSERT INTO stations(nidcaja,nequipo,nparametro) VALUES(@nidcaja,@nequipo,0)"
        Else
            Que = "UPDATE stations set nidcaja=@nidcaja,nequipo=@nequipo where nidcaja=@nidprev"
        End If
        Dim MyStringConMy As New MySqlConnectionStringBuilder With {.Server = Ser_localHost, .Database = DBGlobal,
                                        .UserID = UserD3xDRoot, .Password = PassD3xDRoot,
                                        .ConnectionTimeout = TimeOutMainSql}
        Try
            Using datosMt = New MySqlConnection(MyStringConMy.ToString)
                datosMt.Open()
                Using myCommandMy = New MySqlCommand(Que, datosMt)
                    myCommandMy.Parameters.AddWithValue("@nidcaja", mpidcode)
                    ' Apostrophes are removed and the result cut to 30 characters, so a
                    ' 35-character name keeps its first 30.
                    myCommandMy.Parameters.AddWithValue("@nequipo", Strings.Left(Replace(mequipo, "'", ""), 30))
                    myCommandMy.Parameters.AddWithValue("@nidprev", Val(LblIdCaja.Text))
                    myCommandMy.ExecuteNonQuery()
                End Using
                datosMt.Close()
            End Using
            ' Returns True whenever ExecuteNonQuery does not throw, including an UPDATE that
            ' matched no row.
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' KeyUp as well as Click runs the selection, so moving through rows with the arrow keys also
    ''' loads each station; in pick-only mode only Enter picks the row.
    ''' </summary>
    Private Sub db1_KeyUp(sender As Object, e As KeyEventArgs) Handles Db1.KeyUp
        If SoloSelect AndAlso e.KeyCode <> Keys.Enter Then Exit Sub
        Selecc()
    End Sub

    Private Sub db1_Click(sender As Object, e As EventArgs) Handles Db1.Click
        ' In picker mode a single click picks the current row and closes the form.
        Selecc()
    End Sub
End Class
