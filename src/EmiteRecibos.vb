''' <summary>
''' Shows a stored receipt; the caller fills its labels, and the concept in lblconcepto's Tag,
''' before opening it.
''' </summary>
Partial Public Class EmiteRecibos
    Private Sub EmiteRecibos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblconcepto.Text = CStr(lblconcepto.Tag)
    End Sub

    Private Sub btncerrar_Click(sender As Object, e As EventArgs) Handles btncerrar.Click
        Close()
    End Sub
End Class
