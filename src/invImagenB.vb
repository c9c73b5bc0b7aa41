''' <summary>
''' Shows a form that closes on any key press or on a click on pb1, and disposes itself while
''' closing.
''' </summary>
Public Class invImagenB

    Private Sub invImagenB_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    Private Sub invImagenB_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        Me.Close()
    End Sub

    Private Sub pb1_Click(sender As Object, e As EventArgs) Handles pb1.Click
        Me.Close()
    End Sub
End Class
