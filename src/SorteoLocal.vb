' SorteoLocal: draws one winning row, by number, among the lbltotalfilas rows of a report.
Partial Public Class SorteoLocal

    Private Sub BtnSortear_Click(sender As Object, e As EventArgs) Handles BtnSortear.Click
        Dim ntotal As Integer = CInt(Val(lbltotalfilas.Text))
        If ntotal < 1 Then Exit Sub
        Randomize()
        LblGanador.Text = CStr(Int(ntotal * Rnd()) + 1)
    End Sub

End Class
