Imports MySql.Data.MySqlClient

''' <summary>
''' Users: level (logsg, the type code the permissions check reads) and permission key. The
''' password is kept as its SHA-256 hash, as the login compares it.
''' </summary>
Partial Public Class usuariosf
    ''' <summary>
    ''' Hides the typed password and limits the level to the six fixed codes; a DropDownList accepts
    ''' only listed items. The codes are added only when the list is empty, so loading the form
    ''' again does not duplicate them.
    ''' </summary>
    Private Sub usuariosf_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtclave.UseSystemPasswordChar = True
        cmbnivel.DropDownStyle = ComboBoxStyle.DropDownList
        If cmbnivel.Items.Count = 0 Then cmbnivel.Items.AddRange(New Object() {"25", "24", "23", "22", "20", "19"})
        Listar()
    End Sub

    Private Sub Listar()
        ' The aliases Usuario, Nivel and Permisos are the column names that db1_CellClick reads
        ' the cells by, so renaming one breaks that handler.
        LlenarListado(db1, "select user as Usuario, logsg as Nivel, permisos as Permisos from usuarios order by user asc")
    End Sub

    Private Sub db1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles db1.CellClick
        If db1.CurrentRow Is Nothing Then Exit Sub
        txtusuario.Text = db1.CurrentRow.Cells("Usuario").Value.ToString
        cmbnivel.Text = db1.CurrentRow.Cells("Nivel").Value.ToString
        txtpermisos.Text = db1.CurrentRow.Cells("Permisos").Value.ToString
        ' The password box is emptied so that saving the selected user without typing a password
        ' keeps the stored hash.
        txtclave.Text = ""
    End Sub

    ''' <summary>
    ''' Binds the same four parameters from the form to every statement, whether or not it uses
    ''' them. The user name is trimmed and lowercased, so names are stored and matched in lowercase.
    ''' Val turns a non-numeric level into 0. Returns the rows affected, which btnguardar_Click uses
    ''' to tell an existing user from a new one.
    ''' </summary>
    Private Function Ejecutar(ByVal Nsql As String) As Integer
        Using cn As MySqlConnection = NuevaConexionDB()
            cn.Open()
            Using cmd As New MySqlCommand(Nsql, cn)
                cmd.Parameters.AddWithValue("@u", Trim(txtusuario.Text).ToLower)
                cmd.Parameters.AddWithValue("@p", txtclave.Text)
                cmd.Parameters.AddWithValue("@n", Val(cmbnivel.Text))
                ' The permissions check reads key positions 0 to 42: each one not typed is "0", not allowed.
                cmd.Parameters.AddWithValue("@k", Trim(txtpermisos.Text).PadRight(43, "0"c))
                Return cmd.ExecuteNonQuery()
            End Using
        End Using
    End Function

    Private Sub btnguardar_Click(sender As Object, e As EventArgs) Handles btnguardar.Click
        If Trim(txtusuario.Text) = "" Or cmbnivel.Text = "" Then
            MsgBox("¡Indique el usuario y su nivel!", MsgBoxStyle.Exclamation, "Usuarios")
            Exit Sub
        End If
        Try
            ' An existing user keeps its password when the password box is left empty.
            If Ejecutar("UPDATE usuarios SET logsg=@n, permisos=@k" & If(txtclave.Text = "", "", ", password=SHA2(@p,256)") & " where user=@u") = 0 Then
                If txtclave.Text = "" Then
                    MsgBox("¡Indique la clave del nuevo usuario!", MsgBoxStyle.Exclamation, "Usuarios")
                    Exit Sub
                End If
                ' The server hashes the plain password with SHA2 before storing it.
                Ejecutar("INSERT INTO usuarios(user,password,permisos,logsg) VALUES(@u,SHA2(@p,256),@k,@n)")
            End If
            txtclave.Text = ""
            Listar()
            MsgBox("¡Usuario guardado!", MsgBoxStyle.Information, "Usuarios")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Usuarios")
        End Try
    End Sub

    Private Sub btneliminar_Click(sender As Object, e As EventArgs) Handles btneliminar.Click
        If Trim(txtusuario.Text) = "" Then Exit Sub
        ' The comparison is made in lowercase, the same form the names are saved in.
        If Trim(txtusuario.Text).ToLower = UsuarioEnMemoriaTemporal Then
            MsgBox("¡No puede eliminar el usuario en uso!", MsgBoxStyle.Exclamation, "Usuarios")
            Exit Sub
        End If
        If MsgBox("¿Eliminar el usuario " & txtusuario.Text & "?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Usuarios") = MsgBoxResult.No Then Exit Sub
        ' Only @u is used here; the other bound parameters are ignored.
        Ejecutar("DELETE FROM usuarios where user=@u")
        Listar()
    End Sub
End Class
