Imports MySql.Data.MySqlClient

''' <summary>
''' Stock adjustment: the picked product's stock becomes the counted quantity and the difference
''' is added to its adjusted total.
''' </summary>
Partial Public Class AjustesAll
    Private Sub AjustesAll_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Listar()
    End Sub

    ''' <summary>
    ''' Reloads the whole product list and applies the current search again, so the grid shows the
    ''' new stock after each adjustment.
    ''' </summary>
    Private Sub Listar()
        LlenarListado(db1, "select pcode as Codigo, pdescribe as Descripcion, pexiste as Existencia, pajustadox as Ajustado from productos order by pdescribe")
        FiltrarListado(db1, txtbuscar.Text)
    End Sub

    Private Sub txtbuscar_TextChanged(sender As Object, e As EventArgs) Handles txtbuscar.TextChanged
        FiltrarListado(db1, txtbuscar.Text)
    End Sub

    Private Sub db1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles db1.CellClick
        ' Only the label is set here. The adjustment reads the product code from lblcodigo.
        If db1.CurrentRow IsNot Nothing Then lblcodigo.Text = db1.CurrentRow.Cells("Codigo").Value.ToString
    End Sub

    Private Sub btnajustar_Click(sender As Object, e As EventArgs) Handles btnajustar.Click
        If lblcodigo.Text = "" Or Not IsNumeric(txtcantidad.Text) Then
            MsgBox("¡Elija el producto e indique la existencia contada!", MsgBoxStyle.Exclamation, Text)
            Exit Sub
        End If
        Try
            Using cn As MySqlConnection = NuevaConexionDB()
                cn.Open()
                ' MySQL evaluates single-table SET assignments left to right, so pajustadox uses
                ' the old pexiste before pexiste is overwritten. Example: stock 10 and a count of
                ' 7 add -3 to pajustadox and set pexiste to 7.
                Using cmd As New MySqlCommand("UPDATE productos SET pajustadox=pajustadox+(@q-pexiste), pexiste=@q where pcode=@c", cn)
                    cmd.Parameters.AddWithValue("@q", CDbl(txtcantidad.Text))
                    cmd.Parameters.AddWithValue("@c", lblcodigo.Text)
                    cmd.ExecuteNonQuery()
                End Using
            End Using
            ' With the count cleared, another click fails the IsNumeric check until a new count is
            ' typed.
            txtcantidad.Text = ""
            Listar()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Text)
        End Try
    End Sub
End Class
