Imports MySql.Data.MySqlClient

''' <summary>
''' VAT withheld by customers: registers the withholding voucher of a sales document (preten) and
''' lists those registered.
''' </summary>
Partial Public Class RetenidoIVA
    Private Sub RetenidoIVA_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Listar()
    End Sub

    Private Sub Listar()
        ' Newest withholdings come first; the aliases rename the columns for display only.
        LlenarListado(db1, "select rt_fecha as Fecha, rt_numero as Documento, rt_comprobante as Comprobante, rt_monto as Monto from preten order by rt_fecha desc")
    End Sub

    Private Sub btnguardar_Click(sender As Object, e As EventArgs) Handles btnguardar.Click
        ' The amount test comes after OrElse, so CDbl runs only when every earlier check passes,
        ' IsNumeric included; e.g. "abc" stops at IsNumeric, and "0" fails as not positive.
        If Trim(txtnum.Text) = "" Or Trim(txtcomprobante.Text) = "" Or Not IsNumeric(txtmonto.Text) OrElse CDbl(txtmonto.Text) <= 0 Then
            MsgBox("¡Indique el documento, el comprobante y el monto retenido!", MsgBoxStyle.Exclamation, Text)
            Exit Sub
        End If
        Try
            ' Using closes the connection and disposes the command even when the insert throws
            ' into the Catch.
            Using cn As MySqlConnection = NuevaConexionDB()
                cn.Open()
                Using cmd As New MySqlCommand("INSERT INTO preten(rt_fecha,rt_numero,rt_comprobante,rt_monto) VALUES(@f,@n,@c,@m)", cn)
                    ' The date comes from the main form's cash-date label, not the system clock.
                    cmd.Parameters.AddWithValue("@f", FechaFormatedYMD(Main.LblFecaja.Text))
                    cmd.Parameters.AddWithValue("@n", Trim(txtnum.Text))
                    cmd.Parameters.AddWithValue("@c", Trim(txtcomprobante.Text))
                    cmd.Parameters.AddWithValue("@m", CDbl(txtmonto.Text))
                    cmd.ExecuteNonQuery()
                End Using
            End Using
            ' The inputs are cleared and the list reloaded only after the insert succeeds; on
            ' failure the message is shown and the entries stay for correction.
            txtnum.Text = "" : txtcomprobante.Text = "" : txtmonto.Text = ""
            Listar()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Text)
        End Try
    End Sub
End Class
