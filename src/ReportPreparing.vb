' ReportPreparing: the progress window that the long reports show while they gather their data.
Partial Public Class ReportPreparing

    ''' <summary>
    ''' Sets the bar for a phase of ntotal steps and shows the phase's caption.
    ''' </summary>
    Friend Sub PreparaEntornoBar(ByVal ntotal As Integer, ByVal nfase As String)
        PbProgreso.Minimum = 0
        PbProgreso.Maximum = Math.Max(ntotal, 1)
        PbProgreso.Value = 0
        LblFase.Text = nfase
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Moves the bar to step npaso (the index of the row being worked on).
    ''' </summary>
    Friend Sub ProgresoBar(ByVal npaso As Integer)
        PbProgreso.Value = Math.Min(Math.Max(npaso + 1, 0), PbProgreso.Maximum)
        Application.DoEvents()
    End Sub

    Friend Sub Terminar()
        Me.Close()
        Me.Dispose()
    End Sub

End Class
