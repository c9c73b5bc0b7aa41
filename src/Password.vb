''' <summary>
''' Login for a protected operation: Tag holds the operation code and lblpasw.Tag its description.
''' A valid user and password run Seguridad for that code under this user's rights.
''' </summary>
Partial Public Class Password
    Private Sub Password_VisibleChanged(sender As Object, e As EventArgs) Handles MyBase.VisibleChanged
        If Not Visible Then Exit Sub
        txtclave.UseSystemPasswordChar = True
        txtusuario.Text = ""
        txtclave.Text = ""
        AcceptButton = btnaceptar
        CancelButton = btncancelar
    End Sub

    Private Sub btnaceptar_Click(sender As Object, e As EventArgs) Handles btnaceptar.Click
        If Trim(txtusuario.Text) = "" Or txtclave.Text = "" Then
            MsgBox("¡Indique el usuario y la clave!", MsgBoxStyle.Exclamation, "Clave de Usuario")
            Exit Sub
        End If
        If Not IngresoSafeKeyPass(Trim(txtusuario.Text), txtclave.Text) Then
            MsgBox("¡Usuario o clave incorrectos!", MsgBoxStyle.Exclamation, "Clave de Usuario")
            txtclave.Text = ""
            Exit Sub
        End If
        Close()
        Seguridad(CShort(Val(Tag)), CStr(lblpasw.Tag))
    End Sub

    Private Sub btncancelar_Click(sender As Object, e As EventArgs) Handles btncancelar.Click
        Close()
    End Sub
End Class
