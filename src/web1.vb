' web1: the window that shows the HTML pages the reports and notices write (wbro1).
Partial Public Class web1

    ''' <summary>
    ''' True hides the tool bar, False shows it.
    ''' </summary>
    Friend Sub EsconderBarra(ByVal nesconder As Boolean)
        ToolStrip1.Visible = Not nesconder
    End Sub

    Private Sub TlImprimir_Click(sender As Object, e As EventArgs) Handles TlImprimir.Click
        wbro1.ShowPrintDialog()
    End Sub

End Class
