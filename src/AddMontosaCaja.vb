Imports MySql.Data.MySqlClient

Partial Module ModMain

    ''' <summary>
    ''' Moves the funds of one till (fondocaja, nusuario Caja) by Operador, in Mone, Monex1 and
    ''' Monex2 each: the base fund (nfondo), the takings (nfondomov), debit cards (nfondocard) and
    ''' credit cards (nfondocardx). The remaining groups hold means the till keeps no fund for and
    ''' must be zero. With Registrar each amount moved is written to the day's till movements.
    ''' </summary>
    Friend Function AddMontosaCaja(ByVal Caja As String, ByVal Operador As String,
                                   ByVal Fondo1 As Double, ByVal Fondo2 As Double, ByVal Fondo3 As Double,
                                   ByVal Mov1 As Double, ByVal Mov2 As Double, ByVal Mov3 As Double,
                                   ByVal Debito1 As Double, ByVal Debito2 As Double, ByVal Debito3 As Double,
                                   ByVal Credito1 As Double, ByVal Credito2 As Double, ByVal Credito3 As Double,
                                   ByVal Otro1 As Double, ByVal Otro2 As Double, ByVal Otro3 As Double,
                                   ByVal Otro4 As Double, ByVal Otro5 As Double, ByVal Otro6 As Double,
                                   ByVal Otro7 As Double, ByVal Otro8 As Double, ByVal Otro9 As Double,
                                   ByVal Otro10 As Double, ByVal Otro11 As Double,
                                   ByVal Concepto As String, ByVal Registrar As Boolean) As Boolean
        Dim Columnas() As String = {"nfondo1", "nfondo2", "nfondo3", "nfondomov1", "nfondomov2", "nfondomov3",
                                    "nfondocard1", "nfondocard2", "nfondocard3", "nfondocardx1", "nfondocardx2", "nfondocardx3"}
        Dim Montos() As Double = {Fondo1, Fondo2, Fondo3, Mov1, Mov2, Mov3, Debito1, Debito2, Debito3, Credito1, Credito2, Credito3}
        If Caja = "Caja Unica" Then Caja = ""
        Dim Sentencia As String = "update fondocaja set "
        For i As Integer = 0 To Columnas.Length - 1
            Sentencia &= If(i > 0, ",", "") & Columnas(i) & "=" & Columnas(i) & Operador & "@m" & i
        Next
        Try
            Using con As MySqlConnection = NuevaConexionDB()
                con.Open()
                Using cmd As New MySqlCommand(Sentencia & " where nusuario=@caja", con)
                    For i As Integer = 0 To Montos.Length - 1
                        cmd.Parameters.AddWithValue("@m" & i, Montos(i))
                    Next
                    cmd.Parameters.AddWithValue("@caja", Caja)
                    If cmd.ExecuteNonQuery() = 0 Then Return False
                End Using
            End Using
        Catch ex As Exception
            Errores_locales("SQL", ex.Message, "Fondos de la caja " & Caja)
            Return False
        End Try
        If Registrar Then
            Dim Monedas() As String = {Mone.ToString, Monex1.ToString, Monex2.ToString}
            For i As Integer = 0 To Montos.Length - 1
                ReportarMovimientoEstationOperador(Caja, Caja, Operador, Montos(i), Monedas(i Mod 3), Concepto)
            Next
        End If
        Return True
    End Function

    ''' <summary>
    ''' The outflow screen's form of AddFondoValor: moves, by Simbolo, the petty cash fund
    ''' (vbank), the accumulated values (vcash), debit and credit card values and cheques of the
    ''' fondocajachica row, each in Mone, Monex1 and Monex2 (cheques in Mone only).
    ''' </summary>
    Friend Function AddFondoValor(ByVal Simbolo As String, ByVal Chica1 As Double, ByVal Chica2 As Double, ByVal Chica3 As Double,
                                  ByVal Valor1 As Double, ByVal Valor2 As Double, ByVal Valor3 As Double,
                                  ByVal Debito1 As Double, ByVal Debito2 As Double, ByVal Debito3 As Double,
                                  ByVal Credito1 As Double, ByVal Credito2 As Double, ByVal Credito3 As Double,
                                  ByVal Cheque As Double, ByVal Concepto As String) As Boolean
        Dim Columnas() As String = {"vbank1", "vbank2", "vbank3", "vcash1", "vcash2", "vcash3", "vdebit1", "vdebit2", "vdebit3",
                                    "vcredit1", "vcredit2", "vcredit3", "vcheque"}
        Dim Montos() As Double = {Chica1, Chica2, Chica3, Valor1, Valor2, Valor3, Debito1, Debito2, Debito3, Credito1, Credito2, Credito3, Cheque}
        Dim Sentencia As String = "update fondocajachica set "
        For i As Integer = 0 To Columnas.Length - 1
            Sentencia &= If(i > 0, ",", "") & Columnas(i) & "=" & Columnas(i) & Simbolo & "@m" & i
        Next
        Try
            Using con As MySqlConnection = NuevaConexionDB()
                con.Open()
                Using cmd As New MySqlCommand("insert ignore into fondocajachica(vdecovi) values(10)", con)
                    cmd.ExecuteNonQuery()
                End Using
                Using cmd As New MySqlCommand(Sentencia & " where vdecovi=10", con)
                    For i As Integer = 0 To Montos.Length - 1
                        cmd.Parameters.AddWithValue("@m" & i, Montos(i))
                    Next
                    cmd.ExecuteNonQuery()
                End Using
            End Using
            Return True
        Catch ex As Exception
            Errores_locales("SQL", ex.Message, Concepto)
            Return False
        End Try
    End Function

End Module
