Imports MySql.Data.MySqlClient

' FindSerial: finds the document lines of the sales report's dates that carry serials, a given
' product (Txtpedidito holds its code) or a given lot (Txtpedidito holds the lot), as lblquien says.
Partial Public Class FindSerial

    ''' <summary>
    ''' lblquien picks the column: "Productos" gives dv_code, "Lotes" gives dv_lotes, and anything
    ''' else gives dv_seriales. Only rows whose chosen column is non-empty and whose date is in
    ''' RventasNew's range are listed.
    ''' </summary>
    Private Sub BtnBuscar_Click(sender As Object, e As EventArgs) Handles BtnBuscar.Click
        Dim campo As String = "dv_seriales"
        If lblquien.Text = "Productos" Then campo = "dv_code"
        If lblquien.Text = "Lotes" Then campo = "dv_lotes"
        Dim nsql As String = "select dv_idpedido, dv_dateseals, dv_code, dv_details, dv_qty, dv_seriales, dv_lotes from docventas where dv_dateseals between @d1 and @d2 and " & campo & "<>''"
        ' In "Especifico" mode an exact match on the chosen column is added, and an empty
        ' criterion stops before the grid is cleared.
        If lblestado.Text = "Especifico" Then
            If Txtpedidito.Text.Trim = "" Then
                MsgBox("¡Especifique el " & lblquien.Text & " a buscar!", vbExclamation + vbOKOnly, "Falta Criterio de Busqueda")
                Txtpedidito.Focus()
                Exit Sub
            End If
            nsql &= " and " & campo & "=@p"
        End If
        ' The grid is cleared before the query, so a database error leaves it empty and the count
        ' reads 0.
        Db1.Rows.Clear()
        Try
            Using cn As MySqlConnection = NuevaConexionDB(), cmd As New MySqlCommand(nsql & " order by dv_dateseals, dv_idpedido", cn)
                cmd.Parameters.AddWithValue("@d1", RventasNew.Date1.Value.Date)
                cmd.Parameters.AddWithValue("@d2", RventasNew.Date2.Value.Date)
                ' @p is always supplied, even when the query has no @p.
                cmd.Parameters.AddWithValue("@p", Txtpedidito.Text.Trim)
                cn.Open()
                Using rd As MySqlDataReader = cmd.ExecuteReader()
                    While rd.Read()
                        ' Db1 must have seven columns in this order. The date is shown as
                        ' dd/MM/yyyy.
                        Db1.Rows.Add(rd(0).ToString, Format(rd.GetDateTime(1), "dd/MM/yyyy"), rd(2).ToString, rd(3).ToString, rd(4).ToString, rd(5).ToString, rd(6).ToString)
                    End While
                End Using
            End Using
        Catch ex As Exception
            MsgBox(ex.Message, vbExclamation + vbOKOnly, "Error de Datos")
        End Try
        LblTotal.Text = CStr(Db1.Rows.Count) & " Encontrados"
    End Sub

    Private Sub Txtpedidito_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txtpedidito.KeyPress
        ' Enter in the criterion box runs the same search as the button.
        If e.KeyChar = ChrW(Keys.Enter) Then BtnBuscar.PerformClick()
    End Sub

End Class
