Imports MySql.Data.MySqlClient

''' <summary>
''' Patients' records (crif, cnombre, chistoria), as the payment screens, Procedimientos and the
''' guarantee letters read them. The RIF names the patient: a RIF already saved updates that
''' patient, a new one adds one; it is kept without dots and dashes, as the lookups match it.
''' </summary>
Partial Public Class Pacientes
    Private Sub Pacientes_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Listar()
    End Sub

    Private Sub Listar()
        LlenarListado(db1, "select * from pacientes")
        FiltrarListado(db1, txtbuscar.Text)
    End Sub

    Private Sub txtbuscar_TextChanged(sender As Object, e As EventArgs) Handles txtbuscar.TextChanged
        FiltrarListado(db1, txtbuscar.Text)
    End Sub

    Private Sub db1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles db1.CellClick
        If db1.CurrentRow Is Nothing Then Exit Sub
        txtrif.Text = db1.CurrentRow.Cells("crif").Value.ToString
        txtnombre.Text = db1.CurrentRow.Cells("cnombre").Value.ToString
        txthistoria.Text = db1.CurrentRow.Cells("chistoria").Value.ToString
    End Sub

    Private Sub btnguardar_Click(sender As Object, e As EventArgs) Handles btnguardar.Click
        Dim Rif As String = Replace(Replace(Trim(txtrif.Text).ToUpper, ".", ""), "-", "")
        If Rif = "" Or Trim(txtnombre.Text) = "" Then
            MsgBox("¡Debe indicar el " & IDpais.ToString & " y el nombre del paciente!", MsgBoxStyle.Exclamation, "Pacientes") : Exit Sub
        End If
        Dim Sql As String = "insert into pacientes (crif,cnombre,chistoria) values (@rif,@nom,@his)"
        If ObtenerDatosPacientes(Rif, True) <> "" Then Sql = "update pacientes set cnombre=@nom,chistoria=@his where replace(replace(crif,'-',''),'.','')=@rif"
        Try
            Using cn As MySqlConnection = NuevaConexionDB()
                cn.Open()
                Using cmd As New MySqlCommand(Sql, cn)
                    cmd.Parameters.AddWithValue("@rif", Rif)
                    cmd.Parameters.AddWithValue("@nom", Trim(txtnombre.Text).ToUpper)
                    cmd.Parameters.AddWithValue("@his", Trim(txthistoria.Text).ToUpper)
                    cmd.ExecuteNonQuery()
                End Using
            End Using
            txtrif.Text = Rif
            Listar()
            MsgBox("¡Paciente guardado!", MsgBoxStyle.Information, "Pacientes")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Pacientes")
        End Try
    End Sub
End Class
