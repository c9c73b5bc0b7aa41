Imports MySql.Data.MySqlClient

Partial Public Class Libros
    ' A sales column as the books sum it: negative on a credit note.
    Private Const ConSigno As String = "CASE WHEN ftipo='NCD' THEN -ABS({0}) ELSE {0} END"

    ''' <summary>
    ''' The books' summary for date1 to date2: lblp1 to lblp9, lblp13, lblp14 and lblp20 from the
    ''' fiscal sales (credit notes subtract), elblp1 to elblp9 from the purchase book.
    ''' </summary>
    Friend Sub EjecutarOrdenes()
        Dim ventas() As String = {"ftotal", "fexento", "fbase1", "fiva1", "fbase2", "fiva2", "fbase3", "fiva3", "fretiva"}
        Dim sql As String = "select " & String.Join(",", ventas.Select(Function(c) "SUM(" & String.Format(ConSigno, c) & ")")) &
            ",SUM(CASE WHEN LEFT(fclienterif,1) IN ('J','G') THEN " & String.Format(ConSigno, "ftotal") & " ELSE 0 END)" &
            ",SUM(CASE WHEN LEFT(fclienterif,1) IN ('J','G') THEN 0 ELSE " & String.Format(ConSigno, "ftotal") & " END)" &
            ",SUM(" & String.Format(ConSigno, "fespec") & ") from ventas where fdate between @d1 and @d2 and ftipo in ('FCT','NDB','NCD')"
        Dim v() As Double = Sumas(sql)
        Dim etiq() As Label = {lblp1, lblp2, lblp3, lblp4, lblp5, lblp6, lblp7, lblp8, lblp9, lblp13, lblp14, lblp20}
        For i = 0 To etiq.Length - 1
            etiq(i).Text = My_Formati(v(i), decTot, 1)
        Next
        v = Sumas("select SUM(lbtotal),SUM(lbexento),SUM(lbbase1),SUM(lbiva1),SUM(lbbase2),SUM(lbiva2),SUM(lbbase3),SUM(lbiva3),SUM(lbreten) from lbcompras where lbfecha between @d1 and @d2 and lbanula=0")
        Dim eetiq() As Label = {elblp1, elblp2, elblp3, elblp4, elblp5, elblp6, elblp7, elblp8, elblp9}
        For i = 0 To eetiq.Length - 1
            eetiq(i).Text = My_Formati(v(i), decTot, 1)
        Next
    End Sub

    ' The sums of one row; a NULL (no documents) or a failed read gives 0.
    Private Function Sumas(ByVal nsql As String) As Double()
        Dim dev(11) As Double
        Try
            Using cn As MySqlConnection = NuevaConexionDB(), cmd As New MySqlCommand(nsql, cn)
                cmd.Parameters.AddWithValue("@d1", date1.Value.Date)
                cmd.Parameters.AddWithValue("@d2", date2.Value.Date)
                cn.Open()
                Using rd As MySqlDataReader = cmd.ExecuteReader()
                    If rd.Read() Then
                        For i = 0 To rd.FieldCount - 1
                            If Not rd.IsDBNull(i) Then dev(i) = rd.GetDouble(i)
                        Next
                    End If
                End Using
            End Using
        Catch ex As Exception
        End Try
        Return dev
    End Function
End Class
