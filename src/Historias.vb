''' <summary>
''' Clinical histories: the notes of the patient picked in the list, kept in the patient's history
''' file under the company's Clientes folder.
''' </summary>
Partial Public Class Historias
    Friend Sub PrepararEntorno(ByVal Nmodo As Integer, ByVal Nid As Integer)
        txthistoria.Multiline = True
        txthistoria.Height = 120
        LlenarListado(db1, "select * from pacientes")
        lblpaciente.Text = ""
    End Sub

    Private Function Archivo() As String
        Return RutaMain.ToString & EmpFolder & "Clientes\Historia_" & lblpaciente.Tag & ".txt"
    End Function

    Private Sub db1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles db1.CellClick
        If db1.CurrentRow Is Nothing Then Exit Sub
        lblpaciente.Tag = db1.CurrentRow.Cells("cid").Value.ToString
        lblpaciente.Text = db1.CurrentRow.Cells("cnombre").Value.ToString
        txthistoria.Text = If(My.Computer.FileSystem.FileExists(Archivo()), IO.File.ReadAllText(Archivo()), "")
    End Sub

    Private Sub btnguardar_Click(sender As Object, e As EventArgs) Handles btnguardar.Click
        If lblpaciente.Text = "" Then
            MsgBox("¡Elija un paciente!", MsgBoxStyle.Exclamation, Text)
            Exit Sub
        End If
        My.Computer.FileSystem.CreateDirectory(IO.Path.GetDirectoryName(Archivo()))
        IO.File.WriteAllText(Archivo(), txthistoria.Text)
        MsgBox("¡Historia guardada!", MsgBoxStyle.Information, Text)
    End Sub
End Class
