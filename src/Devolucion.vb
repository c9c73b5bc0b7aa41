''' <summary>
''' Returns and credit notes (Main's "Devoluciones - Notas de Credito", behind Seguro 24): finds the
''' invoice by its number and opens it in Emisiones with its lines ready to mark what is returned.
''' </summary>
Partial Public Class Devolucion
    Private Sub btnbuscar_Click(sender As Object, e As EventArgs) Handles btnbuscar.Click
        If Trim(txtdocumento.Text) = "" Then
            MsgBox("¡Indique el número de la factura!", MsgBoxStyle.Exclamation, Text)
            txtdocumento.Focus()
            Exit Sub
        End If
        If Not MostrarMyDocumento("", Trim(txtdocumento.Text), "FCT", "", False, 1) Then
            MsgBox("¡No existe la factura " & txtdocumento.Text & "!", MsgBoxStyle.Exclamation, Text)
            txtdocumento.SelectAll()
            Exit Sub
        End If
        If Emisiones.PrepararDevolucion() Then Emisiones.ShowDialog()
    End Sub
End Class
