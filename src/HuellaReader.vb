''' <summary>
''' Fingerprint check. This station has no fingerprint reader, so the operation goes on with the
''' user and password dialog for the same code.
''' </summary>
Partial Public Class HuellaReader
    Private Sub btnclave_Click(sender As Object, e As EventArgs) Handles btnclave.Click
        Close()
        Password.Tag = Tag
        Password.lblpasw.Tag = LblAccion.Tag
        Password.ShowDialog()
    End Sub
End Class
