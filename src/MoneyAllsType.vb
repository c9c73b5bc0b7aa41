''' <summary>
''' Exchange rates of the five other currencies (buy and sell), saved with
''' DefinirTasaCambioAllMonedas.
''' </summary>
Partial Public Class MoneyAllsType
    ''' <summary>
    ''' Reloads the rates first, then shows one row per currency with its buy and sell rate in db1.
    ''' Only the currency name column is locked, so the user can edit the two rate columns.
    ''' </summary>
    Friend Sub SeriedeAcciLocales(ByVal Nmodo As Integer)
        ReCargarTasasdeCambio()
        Dim tabla As New DataTable
        tabla.Columns.Add("Moneda")
        tabla.Columns.Add("Compra", GetType(Double))
        tabla.Columns.Add("Venta", GetType(Double))
        tabla.Rows.Add(Monex1.ToString, Vmonexa1, Vmonexb1)
        tabla.Rows.Add(Monex2.ToString, Vmonexa2, Vmonexb2)
        tabla.Rows.Add(Monex3.ToString, Vmonexa3, Vmonexb3)
        tabla.Rows.Add(Monex4.ToString, Vmonexa4, Vmonexb4)
        tabla.Rows.Add(Monex5.ToString, Vmonexa5, Vmonexb5)
        db1.DataSource = tabla
        db1.ReadOnly = False
        db1.Columns(0).ReadOnly = True
    End Sub

    Private Sub btnguardar_Click(sender As Object, e As EventArgs) Handles btnguardar.Click
        Dim t As DataTable = CType(db1.DataSource, DataTable)
        ' Holds ten rates in the argument order of DefinirTasaCambioAllMonedas: currency row i
        ' puts its buy rate at 2i and its sell rate at 2i+1. For example, the third row (i = 2)
        ' fills v(4) and v(5).
        Dim v(9) As Double
        For i As Integer = 0 To 4
            ' An empty cell counts as 0. A negative rate in any row stops the save before anything
            ' is written.
            v(i * 2) = If(IsDBNull(t.Rows(i)("Compra")), 0, CDbl(t.Rows(i)("Compra")))
            v(i * 2 + 1) = If(IsDBNull(t.Rows(i)("Venta")), 0, CDbl(t.Rows(i)("Venta")))
            If v(i * 2) < 0 Or v(i * 2 + 1) < 0 Then
                MsgBox("¡Las tasas no pueden ser negativas!", MsgBoxStyle.Exclamation, Text)
                Exit Sub
            End If
        Next
        ' Only a successful save refreshes the main window and closes this form.
        If DefinirTasaCambioAllMonedas(v(0), v(1), v(2), v(3), v(4), v(5), v(6), v(7), v(8), v(9), 0) Then
            Main.UpdateHeres()
            MsgBox("¡Tasas de cambio guardadas!", MsgBoxStyle.Information, Text)
            Close()
        End If
    End Sub
End Class
