Imports MySql.Data.MySqlClient

Partial Module ModMain
    ''' <summary>
    ''' Adds (Signo "+") or takes (Signo "-") an amount from a customer's balance in favour, in the
    ''' slot of its currency: 0 the local one (ciafavor), 1 Monex1 (ciafavor1), 2 Monex2
    ''' (ciafavor2). PorId 1 finds the customer by cid, 0 by the RIF without dashes or dots.
    ''' </summary>
    Friend Function Saldo_AfavorClientes(ByVal Cliente As String, ByVal Monto As Double, ByVal Moneda As Byte, ByVal Signo As String, ByVal PorId As Byte) As Boolean
        Dim Campo As String = "ciafavor"
        If Moneda = 1 Then Campo = "ciafavor1"
        If Moneda = 2 Then Campo = "ciafavor2"
        If Signo <> "-" Then Signo = "+"
        Dim Donde As String = " where replace(replace(crif,'-',''),'.','')=@cliente"
        If PorId = 1 Then Donde = " where cid=@cliente"
        Try
            Using cn As MySqlConnection = NuevaConexionDB()
                cn.Open()
                Using cmd As New MySqlCommand("update clientes set " & Campo & "=ifnull(" & Campo & ",0)" & Signo & "@monto" & Donde, cn)
                    cmd.Parameters.AddWithValue("@monto", Monto)
                    If PorId = 1 Then
                        cmd.Parameters.AddWithValue("@cliente", CInt(Val(Cliente)))
                    Else
                        cmd.Parameters.AddWithValue("@cliente", Replace(Replace(Trim(Cliente), "-", ""), ".", ""))
                    End If
                    Return cmd.ExecuteNonQuery() > 0
                End Using
            End Using
        Catch ex As Exception
            Return False
        End Try
    End Function
End Module
