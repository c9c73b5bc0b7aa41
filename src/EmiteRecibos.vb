''' <summary>
''' Shows a stored receipt; the caller fills its labels before opening it.
''' </summary>
Partial Public Class EmiteRecibos
    Private Sub btncerrar_Click(sender As Object, e As EventArgs) Handles btncerrar.Click
        Close()
    End Sub
End Class
