Imports MySql.Data.MySqlClient

Partial Module ModMain
    ''' <summary>
    ''' Document numbers live in the one row of the correlos table, one column a letter in the order
    ''' ObtenerNumbersDoc reads them: a is corre1, n corre14, ñ corre15, p corre17, q corre18 and so
    ''' on. AumentarNumbers takes the next number and returns it, or 0 when none could be taken;
    ''' DisminuirNumbers gives the last one back.
    ''' </summary>
    Private Function CorrelativoEjecutar(ByVal iSec As Char, ByVal Cambio As String) As Integer
        Dim Posicion As Integer = "abcdefghijklmnñopqrstuvwxyz".IndexOf(iSec)
        If Posicion < 0 Then Return 0
        Dim Columna As String = "corre" & (Posicion + 1)
        Using con As MySqlConnection = NuevaConexionDB()
            con.Open()
            Dim micommand As New MySqlCommand("update correlos set " & Columna & "=ifnull(" & Columna & ",0)" & Cambio & "; select " & Columna & " from correlos limit 1;", con)
            Dim numero As Object = micommand.ExecuteScalar()
            If numero Is Nothing OrElse IsDBNull(numero) Then Return 0
            Return CInt(numero)
        End Using
    End Function

    Friend Function AumentarNumbers(ByVal iSec As Char) As Integer
        Try
            Return CorrelativoEjecutar(iSec, "+1")
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Friend Sub DisminuirNumbers(ByVal iSec As Char)
        Try
            CorrelativoEjecutar(iSec, "-1")
        Catch ex As Exception
        End Try
    End Sub
End Module
