Imports MySql.Data.MySqlClient

''' <summary>
''' The company's payment means (fmediospagos), which the payment screens and the cash count
''' offer: code, name, currency (0 local, 1 Monex1, 2 Monex2), category, whether it takes money in,
''' gives it out or both, automatic payment, and the bank account it moves. Setup's "Crear o Editar
''' Medios de Pagos" opens it. Picking a row loads it; Guardar stores the code shown, new or not.
''' The bank account comes from Bancos opened to pick one (lblAction "1"), which writes its id into
''' lblidbanco.
''' </summary>
Partial Public Class ConfMediosPagos
    Private ReadOnly Listas As New Prod_listados

    Private Sub ConfMediosPagos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cmbmoneda.Items.Clear() : cmbcategoria.Items.Clear() : cmbuso.Items.Clear()
        cmbmoneda.Items.AddRange({Mone.ToString, Monex1.ToString, Monex2.ToString})
        ' The categories of Prod_listados, by code (0 to 11).
        For i As Integer = 0 To 11
            cmbcategoria.Items.Add(Listas.DevCategoriaMedioPagoSTR(i))
        Next
        cmbuso.Items.AddRange({"Recibe y entrega", "Solo recibe", "Solo entrega"})
        Listar()
    End Sub

    ' Lists the means and readies the fields for a new one, with the lowest free code.
    Private Sub Listar()
        db1.Rows.Clear()
        Dim libre As Integer = 1
        Try
            Using cn As MySqlConnection = NuevaConexionDB(), cmd As New MySqlCommand("select * from fmediospagos order by mpidcode", cn)
                cn.Open()
                Using rd As MySqlDataReader = cmd.ExecuteReader()
                    While rd.Read()
                        db1.Rows.Add(rd("mpidcode"), rd("mpnombre").ToString, cmbmoneda.Items(CInt(Val(rd("mpmoneda").ToString))),
                                     Listas.DevCategoriaMedioPagoSTR(CInt(Val(rd("mpcategoria").ToString))), cmbuso.Items(CInt(Val(rd("mpemiteorecibe").ToString))),
                                     Val(rd("mautopago").ToString) <> 0, Val(rd("mpidbanco").ToString))
                        If CInt(rd("mpidcode")) = libre Then libre += 1
                    End While
                End Using
            End Using
        Catch ex As Exception
            Errores_locales("SQL", ex.Message, "Listando medios de pago")
        End Try
        nucodigo.Value = Math.Min(libre, nucodigo.Maximum)
        txtnombre.Clear()
        cmbmoneda.SelectedIndex = 0 : cmbcategoria.SelectedIndex = -1 : cmbuso.SelectedIndex = 0
        chkauto.Checked = False
        lblidbanco.Text = "0"
    End Sub

    Private Sub db1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles db1.CellClick
        If e.RowIndex < 0 Then Exit Sub
        Dim fila As DataGridViewRow = db1.Rows(e.RowIndex)
        nucodigo.Value = CInt(fila.Cells(0).Value)
        txtnombre.Text = fila.Cells(1).Value
        cmbmoneda.Text = fila.Cells(2).Value
        cmbcategoria.Text = fila.Cells(3).Value
        cmbuso.Text = fila.Cells(4).Value
        chkauto.Checked = fila.Cells(5).Value
        lblidbanco.Text = fila.Cells(6).Value
    End Sub

    Private Sub btnbanco_Click(sender As Object, e As EventArgs) Handles btnbanco.Click
        Using b As New Bancos
            b.lblAction.Text = "1"
            b.ShowDialog()
        End Using
    End Sub

    Private Sub btnguardar_Click(sender As Object, e As EventArgs) Handles btnguardar.Click
        If Trim(txtnombre.Text) = "" Or cmbmoneda.SelectedIndex < 0 Or cmbcategoria.SelectedIndex < 0 Or cmbuso.SelectedIndex < 0 Then
            MsgBox("¡Indique el nombre, la moneda, la categoría y el uso del medio de pago!", MsgBoxStyle.Exclamation, Text)
            Exit Sub
        End If
        Try
            Using cn As MySqlConnection = NuevaConexionDB(),
                  cmd As New MySqlCommand("INSERT INTO fmediospagos(mpidcode,mpnombre,mpmoneda,mpcategoria,mpemiteorecibe,mautopago,mpidbanco) " &
                                          "VALUES(@codigo,@nombre,@moneda,@categoria,@uso,@auto,@banco) ON DUPLICATE KEY UPDATE mpnombre=@nombre," &
                                          "mpmoneda=@moneda,mpcategoria=@categoria,mpemiteorecibe=@uso,mautopago=@auto,mpidbanco=@banco", cn)
                cmd.Parameters.AddWithValue("@codigo", CInt(nucodigo.Value))
                cmd.Parameters.AddWithValue("@nombre", Trim(txtnombre.Text))
                cmd.Parameters.AddWithValue("@moneda", cmbmoneda.SelectedIndex)
                cmd.Parameters.AddWithValue("@categoria", cmbcategoria.SelectedIndex)
                cmd.Parameters.AddWithValue("@uso", cmbuso.SelectedIndex)
                cmd.Parameters.AddWithValue("@auto", chkauto.Checked)
                cmd.Parameters.AddWithValue("@banco", CInt(Val(lblidbanco.Text)))
                cn.Open()
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            MsgBox("¡No se pudo guardar el medio de pago!" & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, Text)
            Exit Sub
        End Try
        Listar()
    End Sub
End Class
