Imports MySql.Data.MySqlClient

''' <summary>
''' Equipment and furniture of the company (muebles): list and new entries.
''' </summary>
Partial Public Class muebles
    ''' <summary>
    ''' The grid is filled once on load, and again after each successful save.
    ''' </summary>
    Private Sub muebles_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Listar()
    End Sub

    Private Sub Listar()
        ' db1_DoubleClick reads the "Id" alias by name, so renaming it breaks the pick. Rows are
        ' sorted by description.
        LlenarListado(db1, "select mid as Id, mdescribe as Descripcion, mubica as Ubicacion, mcosto as Costo, mfecha as Fecha from muebles order by mdescribe")
    End Sub

    Private Sub btnguardar_Click(sender As Object, e As EventArgs) Handles btnguardar.Click
        ' A blank description or a cost that is not numeric stops the save. The location may be
        ' left empty.
        If Trim(txtdescribe.Text) = "" Or Not IsNumeric(txtcosto.Text) Then
            MsgBox("¡Indique la descripción y el costo!", MsgBoxStyle.Exclamation, Text)
            Exit Sub
        End If
        Try
            Using cn As MySqlConnection = NuevaConexionDB()
                cn.Open()
                Using cmd As New MySqlCommand("INSERT INTO muebles(mdescribe,mubica,mcosto,mfecha) VALUES(@d,@u,@c,@f)", cn)
                    ' The description is stored trimmed and uppercased, while the location is
                    ' stored exactly as typed.
                    cmd.Parameters.AddWithValue("@d", Trim(txtdescribe.Text).ToUpper)
                    cmd.Parameters.AddWithValue("@u", txtubica.Text)
                    cmd.Parameters.AddWithValue("@c", CDbl(txtcosto.Text))
                    ' The date comes from Main.LblFecaja through FechaFormatedYMD, not from the
                    ' system clock.
                    cmd.Parameters.AddWithValue("@f", FechaFormatedYMD(Main.LblFecaja.Text))
                    cmd.ExecuteNonQuery()
                End Using
            End Using
            ' The inputs are cleared only after the insert succeeds, so after an error the typed
            ' values stay for a retry.
            txtdescribe.Text = "" : txtubica.Text = "" : txtcosto.Text = ""
            Listar()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Text)
        End Try
    End Sub

    Private Sub db1_DoubleClick(sender As Object, e As EventArgs) Handles db1.DoubleClick
        ' Picking works only when lblllamada has text. Otherwise a double-click does nothing.
        If db1.CurrentRow Is Nothing Or lblllamada.Text = "" Then Exit Sub
        ' The chosen Id is left in yumanyitemp before the form closes.
        yumanyitemp = db1.CurrentRow.Cells("Id").Value.ToString
        Close()
    End Sub
End Class
