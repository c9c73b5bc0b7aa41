' Lreports: the shared report viewer. The reports fill dbh (and the work grid dbhResult), the
' title, the totals pairs lbl1..lbl22 / lblp1..lblp22 and the hint lblmor, then show it.
Partial Public Class Lreports

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Clears the totals captions and values left by an earlier report; the grid rows stay.
    ''' </summary>
    Friend Sub BorrarAqui()
        For Each lb As Label In FlowTotales.Controls
            lb.Text = ""
        Next
    End Sub

End Class
