Imports MySql.Data.MySqlClient

''' <summary>
''' Operator sessions on a station. The mode says what Aplicar does once the operator's password
''' is checked: 0 or 1 start (or continue) the session and make it the day's operator and
''' station, 2 pause it, 3 end it. HrespA tells the caller whether it was applied.
''' </summary>
Partial Public Class SessionsFrm
    ''' <summary>
    ''' Set only by PredefinirParametros, so that call must come before the form is used. Any value
    ''' of 1 or less takes the start branch of the apply handler. Above that, the value itself is
    ''' passed on, except that 3 is passed as 0.
    ''' </summary>
    Private Modo As Integer = 0

    ''' <summary>
    ''' HrespA is reset to False first, so a caller that reads it after the form is closed without
    ''' applying sees "not applied".
    ''' </summary>
    Friend Sub PredefinirParametros(ByVal Noperador As String, ByVal Nestacion As String, ByVal Nmodo As Integer)
        Modo = Nmodo
        HrespA = False
        cmboperador.Items.Clear()
        cmbestacion.Items.Clear()
        Dim usuarios As New DataTable, estaciones As New DataTable
        Try
            Using cn As MySqlConnection = NuevaConexionDB()
                cn.Open()
                Using da As New MySqlDataAdapter("select user from usuarios order by user", cn)
                    da.Fill(usuarios)
                End Using
                Using da As New MySqlDataAdapter("select nequipo from stations order by nequipo", cn)
                    da.Fill(estaciones)
                End Using
            End Using
        Catch ex As Exception
            ' A failed query is only logged: the lists stay empty, but the operator and station
            ' can still be typed.
            Errores_locales("SQL", ex.Message, "Sesiones de operadores")
        End Try
        For Each r As DataRow In usuarios.Rows
            cmboperador.Items.Add(r(0).ToString)
        Next
        For Each r As DataRow In estaciones.Rows
            cmbestacion.Items.Add(r(0).ToString)
        Next
        ' Setting Text instead of picking an item shows the given names even when they are not in
        ' the lists.
        cmboperador.Text = Noperador
        cmbestacion.Text = Nestacion
        txtclave.UseSystemPasswordChar = True
        txtclave.Text = ""
        Dim modos() As String = {"Iniciar sesión", "Iniciar o continuar sesión", "Pausar sesión", "Finalizar sesión"}
        ' The label index is clamped, so it never goes out of range: for example, Nmodo 7 shows
        ' "Finalizar sesión" and -2 shows "Iniciar sesión".
        lblmodo.Text = modos(Math.Min(Math.Max(Nmodo, 0), 3))
        LlenarListado(db1, "select sids as Id, susuario as Operador, sestacion as Estacion, sstatus as Estado, sinicio as Inicio, sfin as Fin from sesions order by sids desc")
    End Sub

    ''' <summary>
    ''' Looks for the newest session of this pair that does not have status 3. When there is none,
    ''' max() yields NULL, ToString gives "", and Val turns that into 0, which the caller reads as
    ''' "no session".
    ''' </summary>
    Private Function SesionAbierta(ByVal Noperador As String, ByVal Nestacion As String) As Integer
        Using cn As MySqlConnection = NuevaConexionDB()
            cn.Open()
            Using cmd As New MySqlCommand("select max(sids) from sesions where susuario=@u and sestacion=@e and sstatus<>3", cn)
                cmd.Parameters.AddWithValue("@u", Noperador)
                cmd.Parameters.AddWithValue("@e", Nestacion)
                Return CInt(Val(cmd.ExecuteScalar().ToString))
            End Using
        End Using
    End Function

    Private Sub btnaplicar_Click(sender As Object, e As EventArgs) Handles btnaplicar.Click
        ' The operator is lowercased before the password check and the session lookup. The station
        ' is kept as typed.
        Dim operador As String = Trim(cmboperador.Text).ToLower, estacion As String = Trim(cmbestacion.Text)
        If operador = "" Or estacion = "" Then
            MsgBox("¡Indique el operador y la estación!", MsgBoxStyle.Exclamation, Text)
            Exit Sub
        End If
        ' The password is checked before any session is touched, so a wrong key changes nothing.
        If Not IngresoSafeKeyPass(operador, txtclave.Text) Then
            MsgBox("¡Usuario o clave incorrectos!", MsgBoxStyle.Exclamation, Text)
            Exit Sub
        End If
        Dim ahora As String = CStr(Now)
        Dim sesion As Integer = SesionAbierta(operador, estacion)
        Dim hecho As Boolean
        If Modo <= 1 Then
            If sesion = 0 Then
                hecho = CrearSesionOperadorEstacion(operador, estacion, 0, 0, 0, 1, ahora, "", 0)
            Else
                ' An existing session of this pair is resumed with code 1 rather than duplicated.
                hecho = IniciarPausarFinalizarOperadorEstacion(1, sesion, operador, estacion, ahora, 0)
            End If
            If hecho Then
                OperadorDiariodeTurno = operador
                EstacionDiarioTurno = estacion
                SetMsgMainTitle()
            End If
        ElseIf sesion = 0 Then
            MsgBox("¡No existe una sesión activa de este operador en esta estación!", MsgBoxStyle.Exclamation, Text)
            Exit Sub
        Else
            ' Mode 2 passes 2 and mode 3 passes 0 as the first argument.
            hecho = IniciarPausarFinalizarOperadorEstacion(CByte(If(Modo = 3, 0, Modo)), sesion, operador, estacion, ahora, 0)
            ' The day's operator is cleared only when the session paused or ended here is the one
            ' currently on turn.
            If hecho And operador = OperadorDiariodeTurno And estacion = EstacionDiarioTurno Then
                OperadorDiariodeTurno = ""
                EstacionDiarioTurno = ""
                SetMsgMainTitle()
            End If
        End If
        ' On failure the form stays open so the operator can retry.
        HrespA = hecho
        If hecho Then Close()
    End Sub
End Class
