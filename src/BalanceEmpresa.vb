Imports MySql.Data.MySqlClient

''' <summary>
''' Administrative balance: inventory at cost and receivables less payables, in the main currency
''' (A) and in the first other currency at its rate (B); lbla and lblb hold the totals.
''' </summary>
Partial Public Class BalanceEmpresa
    Private Sub BalanceEmpresa_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        preparartodo()
    End Sub

    ''' <summary>
    ''' Returns 0 when the query gives no value or a NULL sum, for example on an empty table, so
    ''' every balance line has a number.
    ''' </summary>
    Private Function Valor(ByVal cn As MySqlConnection, ByVal Nsql As String) As Double
        Using cmd As New MySqlCommand(Nsql, cn)
            Dim r As Object = cmd.ExecuteScalar()
            Return If(IsDBNull(r) OrElse r Is Nothing, 0, CDbl(r))
        End Using
    End Function

    Friend Sub preparartodo()
        Dim tabla As New DataTable
        tabla.Columns.Add("Descripcion")
        tabla.Columns.Add("ValorA")
        tabla.Columns.Add("ValorB")
        Dim totalA As Double = 0
        Try
            Using cn As MySqlConnection = NuevaConexionDB()
                cn.Open()
                ' Each entry holds a description, a query and a sign. Payables carry -1, so they
                ' are subtracted. Example: inventory 500, receivables 200 and payables 300 give a
                ' totalA of 400.
                Dim partes = {New Object() {"Inventario al costo", "select sum(pexiste*pcosto) from productos where pexiste>0", 1},
                              New Object() {"Cuentas por cobrar", "select sum(ltotaldeuda-ltotalpagado) from deudacustomerlist", 1},
                              New Object() {"Cuentas por pagar", "select sum(ltotaldeuda-ltotalpagado) from deudasupplierlist", -1}}
                For Each p In partes
                    Dim a As Double = Valor(cn, CStr(p(1))) * CInt(p(2))
                    totalA += a
                    ' Column B divides by the rate Vmonexa1 and shows 0 when that rate is not
                    ' positive.
                    tabla.Rows.Add(CStr(p(0)), My_Formati(a, decTot, 1), My_Formati(If(Vmonexa1 > 0, a / Vmonexa1, 0), decTot, 1))
                Next
            End Using
        Catch ex As Exception
            Errores_locales("SQL", ex.Message, "Reporte administrativo")
            ' If any query fails, the rows added so far are removed, so the grid is left empty.
            tabla.Rows.Clear()
        End Try
        db1.DataSource = tabla
        lbla.Text = My_Formati(totalA, decTot, 1)
        ' The total in the second currency follows the same rate rule as the rows.
        lblb.Text = My_Formati(If(Vmonexa1 > 0, totalA / Vmonexa1, 0), decTot, 1)
    End Sub
End Class
