Imports MySql.Data.MySqlClient

Partial Module ModMain

    ''' <summary>
    ''' Posts the money rows of the outflow screen (Egresosmultip) once its movement is recorded.
    ''' Filas holds the rows of its grid, each cell ended by "|Dá|" and each row by "/Ñi/": origin,
    ''' detail ("means currency"), id, currency, amount in that currency, amount in Mone, ... Each row
    ''' moves its origin's balance by Operador ("-" the money leaves, "+" it comes back) and is kept
    ''' as a payment line of payment NroPago. ParaQuien says whose balance in favour a "Saldo a
    ''' Favor" row uses: 1 a customer's, 2 a supplier's (IdPersona). Rows from "No Determinado" and
    ''' "Retenciones" move no balance.
    ''' </summary>
    Friend Sub PosteriorPayProtocolMain(ByVal Filas As String, ByVal Concepto As String, ByVal Operador As String, ByVal IdPersona As Integer,
                                        ByVal ChequesConfirmados As Boolean, ByVal TipoTransaccion As Integer, ByVal NroPago As Integer,
                                        ByVal AvisarCheques As Boolean, ByVal ParaQuien As Int16, ByVal Referencia As String)
        For Each Fila As String In Split(Filas, "/Ñi/")
            Dim c() As String = Split(Fila, "|Dá|")
            If c.Length < 6 OrElse c(0) = "" Then Continue For
            Dim Origen As String = c(0), Detalle As String = c(1), Moneda As String = c(3)
            Dim Monto As Double = CDbl(c(4)), MontoLocal As Double = CDbl(c(5))
            Dim IdMoneda As Integer = DevMonedaID(Moneda)
            Dim n As String = CStr(Math.Min(IdMoneda, 2) + 1)
            Dim Medio As Integer = 20
            For m As Integer = 0 To 12
                If Detalle = DevMedioPagoSTR(m) & " " & Moneda Then Medio = m
            Next
            Dim Sentencia As String = ""
            Select Case Origen
                Case "No Determinado", "Retenciones"
                Case "Valores Acumulados"
                    Sentencia = "update fondocajachica set vcash" & n & "=vcash" & n & Operador & "@monto where vdecovi=10"
                Case "Caja Chica"
                    Sentencia = "update fondocajachica set vbank" & n & "=vbank" & n & Operador & "@monto where vdecovi=10"
                Case "Bancos", "Pago Movil"
                    Sentencia = "update banco set btotal=btotal" & Operador & "@monto where bmoneid=@moneda order by bid limit 1"
                Case "Saldo a Favor"
                    If ParaQuien = 2 Then
                        Saldo_Proveedores(CStr(IdPersona), Monto, CShort(n) - 1, Operador, 1)
                    Else
                        Saldo_AfavorClientes(CStr(IdPersona), Monto, IdMoneda, Operador, 1)
                    End If
                Case Else
                    ' A till of an operator: cash, debit and credit cards each have a fund.
                    Dim Fondo As String = "nfondomov"
                    If Medio = 2 Then Fondo = "nfondocard"
                    If Medio = 3 Then Fondo = "nfondocardx"
                    Sentencia = "update fondocaja set " & Fondo & n & "=" & Fondo & n & Operador & "@monto where nusuario=@caja"
            End Select
            Try
                If Sentencia <> "" Then
                    Using con As MySqlConnection = NuevaConexionDB()
                        con.Open()
                        Using cmd As New MySqlCommand(Sentencia, con)
                            cmd.Parameters.AddWithValue("@monto", Monto)
                            cmd.Parameters.AddWithValue("@moneda", IdMoneda)
                            cmd.Parameters.AddWithValue("@caja", If(Origen = "Caja Unica", "", Origen))
                            cmd.ExecuteNonQuery()
                        End Using
                    End Using
                End If
            Catch ex As Exception
                Errores_locales("SQL", ex.Message, "Egreso desde " & Origen)
            End Try
            Inst_Pago(NroPago, If(Referencia = "NCD", CodigoTipoDocs.NCD, CodigoTipoDocs.PAG), Medio, 0, Left(Detalle, 20), IdMoneda, MontoLocal, Monto, 0, Referencia, Origen,
                      Operador = "-", 0, IdPersona, False, UsuarioEnMemoriaTemporal, EstacionDiarioTurno)
        Next
    End Sub

End Module
