Imports MySql.Data.MySqlClient

''' <summary>
''' Sends a statement (lblsentencias) to the branches' servers: the branch in lblall, or every
''' branch when it is 0. The result of each branch is listed.
''' </summary>
Partial Public Class TrabajaSucursal
    ''' <summary>
    ''' The statement runs as soon as the form is shown; btnejecutar runs it again.
    ''' </summary>
    Private Sub TrabajaSucursal_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Ejecutar()
    End Sub

    Private Sub btnejecutar_Click(sender As Object, e As EventArgs) Handles btnejecutar.Click
        Ejecutar()
    End Sub

    Private Sub Ejecutar()
        Dim sucursales As New DataTable
        Dim resultado As New DataTable
        resultado.Columns.Add("Sucursal")
        resultado.Columns.Add("Servidor")
        resultado.Columns.Add("Resultado")
        Try
            Using cn As MySqlConnection = NuevaConexionDB()
                cn.Open()
                Using cmd As New MySqlCommand("select idsuc, suc_name, suc_ip from sucursal where idsuc=@id or @id=0", cn)
                    ' Val keeps the leading number of lblall, so an empty or non-numeric label
                    ' gives 0, and the "@id=0" branch of the query then returns every branch.
                    cmd.Parameters.AddWithValue("@id", CInt(Val(lblall.Text)))
                    Using da As New MySqlDataAdapter(cmd)
                        da.Fill(sucursales)
                    End Using
                End Using
            End Using
        Catch ex As Exception
            ' After this error the loop runs over an empty table, and the count at the end
            ' replaces this message with "Sucursales: 0".
            lblresultado.Text = ex.Message
        End Try
        For Each s As DataRow In sucursales.Rows
            Dim estado As String
            ' A branch that cannot be connected is listed as "Sin conexión" and the loop
            ' continues; on success the statement runs on the shared CoNsus.
            If ConectaLe3(s("suc_ip").ToString, UserD3xDRoot, PassD3xDRoot, DBGlobal) Then
                Try
                    Using cmd As New MySqlCommand(lblsentencias.Text, CoNsus)
                        ' ExecuteNonQuery gives the rows affected, e.g. "Aplicado (3)"; a failing
                        ' branch records its error message and the others still run.
                        estado = "Aplicado (" & cmd.ExecuteNonQuery() & ")"
                    End Using
                Catch ex As Exception
                    estado = ex.Message
                End Try
                ' CoNsus is closed after each connected branch, on success or error, before the
                ' next connect.
                CN_Close(CoNsus)
            Else
                estado = "Sin conexión"
            End If
            resultado.Rows.Add(s("suc_name").ToString, s("suc_ip").ToString, estado)
        Next
        db1.DataSource = resultado
        lblresultado.Text = "Sucursales: " & sucursales.Rows.Count
    End Sub

    Private Sub btncerrar_Click(sender As Object, e As EventArgs) Handles btncerrar.Click
        Close()
    End Sub
End Class
