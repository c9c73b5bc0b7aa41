Imports MySql.Data.MySqlClient

''' <summary>
''' Gives the tax rate of the month in lblmonth to that month's sales that still have none.
''' </summary>
Partial Public Class AjustIva
    Private Sub AjustIva_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Label1.AutoSize = True
        txtvalor.Text = CStr(Iva1)
    End Sub

    Private Sub btnguardar_Click(sender As Object, e As EventArgs) Handles btnguardar.Click
        If Not IsNumeric(txtvalor.Text) Then
            MsgBox("¡Indique el valor del impuesto!", MsgBoxStyle.Exclamation, Text)
            Exit Sub
        End If
        ' "01/" is put before lblmonth's text to form the month's first day, and Fin_del_Mes of
        ' that same day gives the end of the range.
        Dim desde As String = FechaFormatedYMD("01/" & lblmonth.Text)
        Dim hasta As String = FechaFormatedYMD(Fin_del_Mes("01/" & lblmonth.Text))
        Try
            Using cn As MySqlConnection = NuevaConexionDB()
                cn.Open()
                ' Only rows whose fvaliv1 is still null change. Sales that already have a rate
                ' keep it, so saving again for the same month changes nothing more.
                Using cmd As New MySqlCommand("UPDATE ventas SET fvaliv1=@v where fdate between @d and @h and fvaliv1 is null", cn)
                    cmd.Parameters.AddWithValue("@v", CDbl(txtvalor.Text))
                    cmd.Parameters.AddWithValue("@d", desde)
                    cmd.Parameters.AddWithValue("@h", hasta)
                    cmd.ExecuteNonQuery()
                End Using
            End Using
            ' The form closes only after the update succeeds. On failure it stays open and shows
            ' the message.
            Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Text)
        End Try
    End Sub
End Class
