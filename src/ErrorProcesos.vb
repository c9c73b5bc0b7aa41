''' <summary>
''' Shows which step of a process failed.
''' </summary>
Partial Public Class ErrorProcesos
    Friend Sub DibujarProceso(ByVal Npaso As Integer, ByVal Ntexto As String)
        lblproceso.AutoSize = True
        lblproceso.Text = "Paso " & Npaso & ": " & Ntexto
    End Sub

    Private Sub btncerrar_Click(sender As Object, e As EventArgs) Handles btncerrar.Click
        Close()
    End Sub
End Class
