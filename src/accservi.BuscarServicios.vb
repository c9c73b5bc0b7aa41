' Lets the user pick a search mode from the menu, type a criterion, and load matching rows from
' the MySQL Servicios table into the grid dbchargue, where every row starts checked in column 0.
' Each menu handler stores the mode as text in lblavise and clears the grid. Linkdeacciones reads
' that text to pick a filter number for BuscalosTodos, which runs the query and fills the grid.
' The bulk editors then change only checked rows, in the grid alone, and export or print send the
' grid out. LocalColumns must run before any fill, because all other methods address cells by
' fixed column index.
Imports System.Data
Imports MySql.Data.MySqlClient
Imports System.Math
Imports System.Linq
Imports System.Net.Mail
Imports Clinicas.ModMain

Partial Public Class accservi
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds 25 columns whose positions the rest of the file depends on: 0 is the apply checkbox,
    ''' 2 the detail edited by Reemplazalos, 4 the tax edited by Impuestalos, 21 the discount and 22
    ''' the commission. BuscalosTodos adds rows of exactly 25 values in this order.
    ''' </summary>
    Friend Sub LocalColumns()
        ' With more than one column the layout already exists, so repeated calls do nothing
        ' instead of stacking duplicate columns. A grid with one column is cleared and rebuilt.
        If dbchargue.ColumnCount > 1 Then Exit Sub
        dbchargue.Columns.Clear()
        'Columnas de Historial
        Dim dgvcheck As New DataGridViewCheckBoxColumn()
        ' Rows loaded by BuscalosTodos put True in this column, so each result starts selected for
        ' the bulk edits.
        dgvcheck.Name = "0"
        dgvcheck.HeaderText = "Aplicar"
        dbchargue.Columns.Add(dgvcheck)
        dbchargue.Columns.Add(1, "Codigo")
        dbchargue.Columns.Add(2, "Detalle")
        dbchargue.Columns.Add(3, "Moneda")
        ' The tax column header is the IVApais value, not fixed text.
        dbchargue.Columns.Add(4, IVApais.ToString) 'I.V.A
        dbchargue.Columns.Add(5, "Costo Factura")
        dbchargue.Columns.Add(6, "% Direc.")
        dbchargue.Columns.Add(7, "% Indir.")
        dbchargue.Columns.Add(8, "Costo Full")
        dbchargue.Columns.Add(9, "Precio 1")
        dbchargue.Columns.Add(10, "% Ganancia")
        dbchargue.Columns.Add(11, "Precio 2")
        dbchargue.Columns.Add(12, "% Ganancia")
        dbchargue.Columns.Add(13, "Precio 3")
        dbchargue.Columns.Add(14, "% Ganancia")
        dbchargue.Columns.Add(15, "Precio 4")
        dbchargue.Columns.Add(16, "% Ganancia")
        dbchargue.Columns.Add(17, "Precio 5")
        dbchargue.Columns.Add(18, "% Ganancia")
        dbchargue.Columns.Add(19, "Tipo")
        dbchargue.Columns.Add(20, "Unidad")
        dbchargue.Columns.Add(21, "% Dcto.")
        dbchargue.Columns.Add(22, "% Comi.") 'Comision
        dbchargue.Columns.Add(23, "Qty Empaque")
        dbchargue.Columns.Add(24, "Ext. Agotada")

        dbchargue.Columns(0).Width = 50
        dbchargue.Columns(2).Width = 200
        dbchargue.Columns(3).Width = 40
        dbchargue.Columns(4).Width = 40
        dbchargue.Columns(6).Width = 50
        dbchargue.Columns(7).Width = 50

        ' Columns 5 to 18 hold costs, percentages and prices, so they are right-aligned.
        dbchargue.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbchargue.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbchargue.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbchargue.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbchargue.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbchargue.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbchargue.Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbchargue.Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbchargue.Columns(13).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbchargue.Columns(14).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbchargue.Columns(15).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbchargue.Columns(16).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbchargue.Columns(17).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbchargue.Columns(18).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
    End Sub

    Private Sub tlexport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlexport.Click
        ' An empty grid leaves nothing to export, and a true TipTon also blocks the export.
        If dbchargue.Rows.Count = 0 Then Exit Sub
        If TipTon Then Exit Sub
        Dim save As New SaveFileDialog
        save.Title = "Exportar Listado de Servicios Clasificados"
        save.Filter = "Archivo de Excel (*.csv) |*.csv| Archivo de texto delimitado por tabulaciones (*.txt) |*.txt"
        ' Any export failure is shown to the user in a message.
        Try
            If save.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ' Passes the grid, a title built from the current search mode, the chosen path and
                ' a tab as delimiter. The success message appears only when ExportarReporteS
                ' returns True.
                If ExportarReporteS(dbchargue, "Listado de Servicios Clasificados en/por " & lblavise.Text, save.FileName, "", vbTab, True) Then
                    MsgBox("¡Reporte Exportado Satisfactoriamente!", MsgBoxStyle.Information, "Reporte Satisfactorio")
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error al Exportar")
        End Try
    End Sub

    Private Sub tlprint_Click(sender As Object, e As EventArgs) Handles tlprint.Click
        If dbchargue.Rows.Count = 0 Then Exit Sub
        If TipTon Then Exit Sub
        ' Layout 0 is the only one imprimirtodos defines.
        imprimirtodos(0, True)
    End Sub

    ''' <summary>
    ''' Layout number i picks parallel arrays describing which grid columns to print. Only 0 is
    ''' handled, so any other value prints nothing.
    ''' </summary>
    Public Sub imprimirtodos(ByVal i As Short, ByVal iNorma As Boolean)
        Dim custom As Boolean = False
        Dim dd() As Integer
        Dim sd() As Integer
        Dim tc() As Integer
        Dim ac() As Integer
        Dim d1() As String
        Dim e1() As Integer
        Dim print As New OpcionPrint

        'CONTABLE
        If i = 0 Then
            ' The 11 printed columns are code, detail, currency, tax, invoice cost, full cost and
            ' prices 1 to 5. The percentage columns are skipped.
            dd = New Integer() {1, 2, 3, 4, 5, 8, 9, 11, 13, 15, 17}
            sd = New Integer() {70, 200, 50, 50, 100, 100, 100, 100, 100, 100, 100}
            ' Equal to sd shifted one place right with a leading 0, so each entry lines up with
            ' the width of the previous column.
            tc = New Integer() {0, 70, 200, 50, 50, 100, 100, 100, 100, 100, 100}
            ' Marks the last seven of the 11 printed columns, which are the money values, with 1,
            ' and the four text columns with 0.
            ac = New Integer() {0, 0, 0, 0, 1, 1, 1, 1, 1, 1, 1}
            d1 = New String() {"", "", "", "", "", "", "", "", "", "", ""}
            e1 = New Integer() {70, 200, 50, 50, 100, 100, 100, 100, 100, 100, 100}
            ' Passes the last row index, RowCount - 1, rather than the row count, with the mode
            ' label as the report title.
            print.MadeReportPrinted(iNorma, dbchargue, dbchargue.RowCount - 1, lblavise.Text, "", 6, 7, True, dd, sd, tc, ac, d1, e1, 0, True)
        End If

    End Sub

    Private Sub DepartamentoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DepartamentoToolStripMenuItem.Click
        ' The label text is the state Linkdeacciones compares against, so it must match that
        ' method's strings exactly.
        lblavise.Text = "Departamento"
        limpiarLocal()
        dbchargue.Rows.Clear()
        txtfilt1.ReadOnly = False
        txtfilt1.Text = ""
        lblaa1.Text = "Abc123.."
        lblaa1.Text = "Escriba el Departamento y pulse Enter"
        txtfilt1.Focus()
    End Sub

    Private Sub MarcaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MarcaToolStripMenuItem.Click
        ' This menu item selects the "Extras" mode, which BuscalosTodos searches in the sextras
        ' column with filter 4.
        lblavise.Text = "Extras"
        limpiarLocal()
        dbchargue.Rows.Clear()
        txtfilt1.ReadOnly = False
        txtfilt1.Text = ""
        lblaa1.Text = "Abc123.."
        lblaa1.Text = "Escriba la palabra y pulse Enter"
        txtfilt1.Focus()
    End Sub

    Private Sub QueContengaLaPalabraToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QueContengaLaPalabraToolStripMenuItem.Click
        lblavise.Text = "Que Contenga..."
        limpiarLocal()
        dbchargue.Rows.Clear()
        txtfilt1.ReadOnly = False
        txtfilt1.Text = ""
        lblaa1.Text = "Abc123.."
        lblaa1.Text = "Escriba la palabra y pulse Enter"
        txtfilt1.Focus()
    End Sub

    ''' <summary>
    ''' Resets the status labels and disables tlopccion before searching, so a failed or empty
    ''' search leaves the waiting state. An empty criterion returns False without touching the
    ''' database.
    ''' </summary>
    Friend Function Linkdeacciones(ByVal lacc As String) As Boolean
        Dim flag As Boolean = False
        tlcheck.Enabled = False
        lblacciones.Text = "¡Ninguna acción ha sido definida aun!"
        tlopccion.Enabled = False
        lblwhat.Text = "Esperando..."

        If lacc = "" Then Return False

        'Define el tipo de reporte
        If lblavise.Text = "Departamento" Then
            Dim bus As Int32 = BuscalosTodos(lacc, 1)
            If bus > 0 Then
                lblwhat.Text = "Encontrados " & bus & " Servicios con el criterio"
                flag = True
            End If
        ElseIf lblavise.Text = "Que Contenga..." Then
            Dim bus As Int32 = BuscalosTodos(lacc, 2)
            If bus > 0 Then
                lblwhat.Text = "Encontrados " & bus & " Servicios con el criterio"
                flag = True
            End If
        ElseIf lblavise.Text = "Extras" Then
            Dim bus As Int32 = BuscalosTodos(lacc, 4)
            If bus > 0 Then
                lblwhat.Text = "Encontrados " & bus & " Servicios con el criterio"
                flag = True
            End If
        ElseIf lblavise.Text = GarantiaCampo.ToString Then
            Dim bus As Int32 = BuscalosTodos(lacc, 3)
            If bus > 0 Then
                lblwhat.Text = "Encontrados " & bus & " Servicios con el criterio"
                flag = True
            End If
        Else
            ' Any unrecognised mode loads the whole table. The criterion is ignored because filter
            ' 5 has no WHERE clause.
            Dim bus As Int32 = BuscalosTodos("Todos", 5)
            If bus > 0 Then
                lblwhat.Text = "Encontrados " & bus & " Servicios con el criterio"
                flag = True
            End If
        End If

        ' Success enables only tlopccion, while tlcheck stays disabled on every path.
        If flag Then
            'todos los modos
            lblacciones.Text = "Preparando Listado por " & lblavise.Text & " con Criterio " & lacc & "..."
            tlopccion.Enabled = True
            Return True
        Else
            lblacciones.Text = "¡Ninguna acción ha sido definida aun!"
            tlopccion.Enabled = False
            lblwhat.Text = "Esperando..."
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns the number of rows placed in the grid, or 0 when the connection fails or the query
    ''' throws. It uses the shared MyCommand, MyAdapter, MyData and CoN.
    ''' </summary>
    Private Function BuscalosTodos(ByVal bfind As String, ByVal todos As Int32) As Int32
        If Not ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) Then Return 0
        MyData = New DataTable
        MyCommand.Connection = CoN
        Dim Sqlx As String = "select scode,sdescribe, scosto, sventa1, sporc1, sventa2, sporc2, sventa3, sporc3, sventa4, sporc4,siva,scostoreal,sgastos,sdesc1,semptychk,smoneydif,smedida,scomision,sdescuenta FROM Servicios"
        MyCommand.Parameters.Clear()
        ' The criterion is sent as a parameter wrapped in %, so LIKE matches it anywhere in the
        ' field. For example, "rayos" matches "Estudio de rayos X".
        MyCommand.Parameters.AddWithValue("@bfind", "%" & bfind & "%")
        If todos = 1 Then
            MyCommand.CommandText = Sqlx & " where sdepartamento like @bfind order by sdescribe asc;"
        ElseIf todos = 2 Then
            MyCommand.CommandText = Sqlx & " where sdescribe like @bfind order by sdescribe asc;"
        ElseIf todos = 3 Then
            MyCommand.CommandText = Sqlx & " where sgarantia like @bfind order by sdescribe asc;"
        ElseIf todos = 4 Then
            MyCommand.CommandText = Sqlx & " where sextras like @bfind order by sdescribe asc;"
        Else
            ' Filter 5, and any number outside 1 to 4, returns every service without sorting.
            MyCommand.CommandText = Sqlx & ";"
        End If
        Try
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            'Inicia Busqueda
            dbchargue.Rows.Clear()
            pb1.Maximum = MyData.Rows.Count
            pb1.Value = 0
            ' Maps fields to columns as follows: scostoreal to invoice cost (5), scosto to full
            ' cost (8), sventa1-4 and sporc1-4 to columns 9 to 16, sdescuenta to 21 and scomision
            ' to 22. Price 5 and its percentage get zero, because the query selects no fifth
            ' price. Columns 23 and 24 get the constants 1 and 0.
            For i = 0 To MyData.Rows.Count - 1
                'CODIGO
                dbchargue.Rows.Add(New Object() {True, MyData.Rows(i).Item("scode").ToString, MyData.Rows(i).Item("sdescribe").ToString _
                            , DevMonedaSTR(CInt(Val(MyData.Rows(i).Item("smoneydif").ToString))), DevTaxNameSTR(CInt(Val(MyData.Rows(i).Item("siva").ToString))) _
                            , My_Formati(Reemplazardecimales(MyData.Rows(i).Item("scostoreal").ToString), decTot, 1), Reemplazardecimales(MyData.Rows(i).Item("sgastos").ToString), Reemplazardecimales(MyData.Rows(i).Item("sdesc1").ToString) _
                            , My_Formati(MyData.Rows(i).Item("scosto").ToString, decTot, 1) _
                            , My_Formati(MyData.Rows(i).Item("sventa1").ToString, decTot, 1), Reemplazardecimales(MyData.Rows(i).Item("sporc1").ToString) _
                            , My_Formati(MyData.Rows(i).Item("sventa2").ToString, decTot, 1), Reemplazardecimales(MyData.Rows(i).Item("sporc2").ToString) _
                            , My_Formati(MyData.Rows(i).Item("sventa3").ToString, decTot, 1), Reemplazardecimales(MyData.Rows(i).Item("sporc3").ToString) _
                            , My_Formati(MyData.Rows(i).Item("sventa4").ToString, decTot, 1), Reemplazardecimales(MyData.Rows(i).Item("sporc4").ToString) _
                            , My_Formati(0, decTot, 1), 0, MyData.Rows(i).Item("semptychk").ToString, MyData.Rows(i).Item("smedida").ToString _
                            , Reemplazardecimales(MyData.Rows(i).Item("sdescuenta").ToString) _
                            , Reemplazardecimales(MyData.Rows(i).Item("scomision").ToString) _
                            , 1, 0})
                pb1.Value += 1
            Next
            Refresh()
            ' The connection is also closed in Catch and Finally, so no path leaves it open.
            CN_Close(CoN)
            pb1.Value = pb1.Maximum
            ' The grid's row count equals the fetched row count, since the grid was cleared before
            ' the loop.
            Return dbchargue.RowCount
        Catch ex As Exception
            CN_Close(CoN)
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error de Busqueda")
            Return 0
        Finally
            CN_Close(CoN)
        End Try
    End Function

    ''' <summary>
    ''' Matches case-insensitively by uppercasing both the detail and the search text, so each
    ''' changed detail comes back fully uppercase. For example, "Consulta General" with ab "general"
    ''' and cd "pediatrica" becomes "CONSULTA PEDIATRICA". Returns the number of rows changed, not
    ''' the number of occurrences.
    ''' </summary>
    Public Function Reemplazalos(ByVal ab As String, ByVal cd As String) As Int32
        Dim bcd As Integer = 0
        For x As Integer = 0 To dbchargue.RowCount - 1
            ' Only rows whose checkbox in column 0 is ticked are edited.
            If CBool(dbchargue(0, x).Value) Then
                Dim pos As Int32 = InStr(CStr(dbchargue(2, x).Value).ToUpper, ab.ToUpper, vbBinaryCompare)
                If pos > 0 Then
                    dbchargue(2, x).Value = Replace(CStr(dbchargue(2, x).Value).ToUpper, ab.ToUpper, cd.ToUpper, 1, -1, vbBinaryCompare)
                    bcd += 1
                End If
            End If
        Next
        Return bcd
    End Function

    ''' <summary>
    ''' Writes the same discount into column 21 of every checked row and returns how many rows were
    ''' set. The change is made only in the grid.
    ''' </summary>
    Public Function Descuentalos(ByVal ab As Double) As Int32
        Dim bcd As Integer = 0
        pb1.Maximum = dbchargue.RowCount
        pb1.Value = 0
        For x As Integer = 0 To dbchargue.RowCount - 1
            If CBool(dbchargue(0, x).Value) Then
                ' Stored as the raw Double, not passed through Reemplazardecimales as the loaded
                ' values are.
                dbchargue(21, x).Value = ab
                bcd += 1
            End If
            pb1.Value += 1
        Next
        pb1.Value = pb1.Maximum
        Return bcd
    End Function

    ''' <summary>
    ''' Same pattern as Descuentalos, but it sets the commission in column 22 of each checked row.
    ''' </summary>
    Public Function Comisionalos(ByVal ab As Double) As Int32
        Dim bcd As Integer = 0
        pb1.Maximum = dbchargue.RowCount
        pb1.Value = 0
        For x As Integer = 0 To dbchargue.RowCount - 1
            If CBool(dbchargue(0, x).Value) Then
                dbchargue(22, x).Value = ab
                bcd += 1
            End If
            pb1.Value += 1
        Next
        pb1.Value = pb1.Maximum
        Return bcd
    End Function

    ''' <summary>
    ''' Overwrites the tax column, which at load time holds the DevTaxNameSTR name, with the
    ''' uppercased text for each checked row, and returns the count.
    ''' </summary>
    Public Function Impuestalos(ByVal ab As String) As Int32
        Dim bcd As Integer = 0
        For x As Integer = 0 To dbchargue.RowCount - 1
            If CBool(dbchargue(0, x).Value) Then
                dbchargue(4, x).Value = ab.ToUpper
                bcd += 1
            End If
        Next
        Return bcd
    End Function

End Class
