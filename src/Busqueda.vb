''' <summary>
''' Product search. lblllamada names the screen that opened it; the picked product code goes back
''' to that screen's own lookup, or to yumanyitemp for the callers that read it from there.
''' </summary>
Partial Public Class Busqueda
    Private Sub Busqueda_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LlenarListado(db1, "select pcode as Codigo, pdescribe as Descripcion, pexiste as Existencia, pventa1 as Precio from productos order by pdescribe")
        FiltrarListado(db1, TextBox1.Text)
    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        FiltrarListado(db1, TextBox1.Text)
    End Sub

    Private Sub Elegir(sender As Object, e As EventArgs) Handles btnadd.Click, TlAdd.Click, db1.DoubleClick
        If db1.CurrentRow Is Nothing Then Exit Sub
        Dim codigo As String = db1.CurrentRow.Cells("Codigo").Value.ToString
        yumanyitemp = codigo
        Select Case lblllamada.Text
            Case "General"
                Exit Sub
            Case "Compras"
                Compraspro.Buscar_producto_enCompras(codigo, 0)
            Case "OrdenC"
                OrdenC.BuscarPorProductosOC(codigo)
            Case "Recepcion"
                RecepcInven.BuscarPorProductosOC(codigo)
            Case "Traslados"
                Traslados.TxtBuscartraslado.Text = codigo
                Traslados.Buscar_ProdTraslados(codigo)
            Case "Etiquetas"
                Etiquet.BuscaEnProductos(codigo)
        End Select
        Close()
    End Sub
End Class
