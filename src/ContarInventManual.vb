''' <summary>
''' Manual count of the products sold in the day: the counted quantity typed next to each product
''' is compared with the stock the program holds.
''' </summary>
Partial Public Class ContarInventManual
    Friend Sub SetDatosIniciales(ByVal Nmodo As Integer, ByVal Ntitulo As String, ByVal Nfecha1 As String, ByVal Nfecha2 As String)
        lbltitulo.Text = Ntitulo
        lblfechas.Text = Nfecha1 & " - " & Nfecha2
        LlenarListado(db1, "select pcode as Codigo, pdescribe as Descripcion, phoy as VendidoHoy, pexiste as Existencia from productos where phoy<>0 order by pdescribe")
        Dim t As DataTable = CType(db1.DataSource, DataTable)
        t.Columns.Add("Contado", GetType(Double))
        t.Columns.Add("Diferencia", GetType(Double))
        db1.ReadOnly = False
        For Each c As DataGridViewColumn In db1.Columns
            c.ReadOnly = (c.Name <> "Contado")
        Next
    End Sub

    Private Sub btncomparar_Click(sender As Object, e As EventArgs) Handles btncomparar.Click
        Dim t As DataTable = CType(db1.DataSource, DataTable)
        For Each r As DataRow In t.Rows
            If Not IsDBNull(r("Contado")) Then r("Diferencia") = CDbl(r("Contado")) - CDbl(r("Existencia"))
        Next
    End Sub
End Class
