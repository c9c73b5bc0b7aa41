''' <summary>
''' Service search. The picked service code goes back to the screen named in lblllamada, or to
''' yumanyitemp.
''' </summary>
Partial Public Class ListadoServicios
    Private Sub ListadoServicios_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LlenarListado(db1, "select scode as Codigo, sdescribe as Descripcion, sventa1 as Precio from servicios order by sdescribe")
    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        FiltrarListado(db1, TextBox1.Text)
    End Sub

    Private Sub Elegir(sender As Object, e As EventArgs) Handles btnadd.Click, db1.DoubleClick
        ' "General" is the caller text set by the main menu's service search, where picking is not
        ' wanted; with no current row there is no code to read.
        If db1.CurrentRow Is Nothing Or lblllamada.Text = "General" Then Exit Sub
        Dim codigo As String = db1.CurrentRow.Cells("Codigo").Value.ToString
        ' Set before the dispatch, so a caller name not matched below still gets the code through
        ' this field.
        yumanyitemp = codigo
        Select Case lblllamada.Text
            Case "OrdenC"
                OrdenC.BuscarPorServiciosOC(codigo)
            Case "Etiquetas"
                Etiquet.BuscaEnServicios(codigo)
        End Select
        Close()
    End Sub
End Class
