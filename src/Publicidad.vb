''' <summary>
''' Advertising text shown on the customer display.
''' </summary>
Partial Public Class Publicidad
    Private Sub btnmostrar_Click(sender As Object, e As EventArgs) Handles btnmostrar.Click
        If Trim(txtmensaje.Text) = "" Then
            MsgBox("¡Escriba el mensaje!", MsgBoxStyle.Exclamation, Text)
            Exit Sub
        End If
        DisplayLCD(Strings.Left(txtmensaje.Text, 20), Mid(txtmensaje.Text, 21, 20))
    End Sub
End Class
