''' <summary>
''' Sends one e-mail through Correo with the mail settings of the company.
''' </summary>
Partial Public Class enviarcorreo
    Private Sub btnenviar_Click(sender As Object, e As EventArgs) Handles btnenviar.Click
        If Trim(txtpara.Text) = "" Or Trim(txtasunto.Text) = "" Then
            MsgBox("¡Indique el destinatario y el asunto!", MsgBoxStyle.Exclamation, "Enviar Correo")
            Exit Sub
        End If
        If txtadjunto.Text <> "" AndAlso Not My.Computer.FileSystem.FileExists(txtadjunto.Text) Then
            MsgBox("¡No existe el archivo adjunto!", MsgBoxStyle.Exclamation, "Enviar Correo")
            Exit Sub
        End If
        Dim correo As New Correo
        Dim enviado As Boolean = correo.Enviar_correo(txtpara.Text, txtasunto.Text, txtcuerpo.Text, If(txtadjunto.Text = "", Nothing, txtadjunto.Text))
        lblresultado.Text = If(enviado, "Correo enviado", "No se pudo enviar el correo")
        If enviado Then MsgBox("¡Correo enviado!", MsgBoxStyle.Information, "Enviar Correo")
    End Sub
End Class
