' Builds three reports into the shared grid Lreports.dbh: a daily manual inventory count loaded
' from a pipe-delimited .dat file, a low-stock or expiration list read from the productos table,
' and the composites that use a given component code, with their costs. Each report clears and
' rebuilds the grid's columns before adding rows. Each returns True only when the grid ends up
' with at least one row, and turns any exception into False. The two database reports open CoN
' through ConectaLe, share MyCommand, MyAdapter and MyData, and call CN_Close both on success and
' in their Catch blocks. VirtualGrid is a separate grid prepared by PreparaVirtualGrid.
Imports System.IO
Imports System.Text

Partial Public Class ReportsAll

    ''' <summary>
    ''' Created in code and not placed on any form here, so it serves only as an off-screen row and
    ''' column container.
    ''' </summary>
    Dim VirtualGrid As New DataGridView
    Dim slrow As Integer
    Dim istodaymismo As Boolean = False
    ''' <summary>
    ''' Adds ilo + 1 columns, named by their index and headed "list0" through "list" &amp; ilo, so
    ''' ilo = 3 gives four columns. It clears rows after the columns. Disabling AllowUserToAddRows
    ''' keeps the blank placeholder row out of Rows.
    ''' </summary>
    Sub PreparaVirtualGrid(ByVal ilo As Integer)
        VirtualGrid.Columns.Clear()
        Dim k As Integer
        For k = 0 To ilo
            VirtualGrid.Columns.Add(k, "list" & k)
        Next
        VirtualGrid.Rows.Clear()
        VirtualGrid.AllowUserToAddRows = False

    End Sub
    ''' <summary>
    ''' Loads the count file whose name is derived from nfechaa. Returns False when that file is
    ''' missing, when the file has no nonblank lines, or when any step throws.
    ''' </summary>
    Friend Function Inf_ProductConteoManualDiario(ByVal nfechaa As String) As Boolean
        Try


            Lreports.dbh.Columns.Clear()
            Lreports.dbh.Rows.Clear()
            Lreports.dbh.Columns.Add(0, "Código")
            Lreports.dbh.Columns.Add(1, "Descripción")
            Lreports.dbh.Columns.Add(2, "Departamento")
            Lreports.dbh.Columns.Add(3, "Sub Departamento")
            Lreports.dbh.Columns.Add(4, "Medida")
            Lreports.dbh.Columns.Add(5, "Total Vendido")
            Lreports.dbh.Columns.Add(6, "Total Existencias")
            Lreports.dbh.Columns.Add(7, "Conteo. Manual")
            Lreports.dbh.Columns.Add(8, "Diferencias")
            Lreports.dbh.Columns.Add(9, "Resultado")
            Lreports.dbh.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Lreports.dbh.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            ' Strips every "/", ":", "-", space and "." plus every lowercase a, p and m to form
            ' the file-name suffix, e.g. "10:30 a.m." becomes "1030". Letters are matched
            ' case-sensitively, so uppercase AM/PM survives.
            Dim nfile = nfechaa.Replace("/", "").Replace(":", "").Replace("-", "").Replace("a", "").Replace("p", "").Replace("m", "").Replace(" ", "").Replace(".", "")
            nfile = nfile.Trim
            ' Parts are concatenated with no separator added between RutaMain and EmpFolder.
            Dim pathFile As String = RutaMain.ToString & EmpFolder & "Servicios\contInvres" & nfile.Trim & ".dat"


            ' An absent file leaves the grid with headers and no rows.
            If My.Computer.FileSystem.FileExists(pathFile) = False Then Return False

            Lreports.dbh.Rows.Clear()


            Dim line As String
            Dim sep = "|"
            ' Peek() >= 0 reads until end of stream, and whitespace-only lines are skipped without
            ' adding a row.
            Using sr As StreamReader = New StreamReader(pathFile, System.Text.Encoding.UTF8)
                Do While sr.Peek() >= 0
                    line = sr.ReadLine()
                    If String.IsNullOrWhiteSpace(line) = False Then
                        ' StringSplitOptions.None keeps empty fields so each value stays in its
                        ' column, e.g. "A1|Pan||Kg" puts "Kg" in column 3. Fields beyond the tenth
                        ' column are dropped, and short lines leave trailing cells empty.
                        Dim values() As String = line.Split(New Char() {sep}, StringSplitOptions.None)
                        Dim Rw As Integer = Lreports.dbh.Rows.Add()
                        For col As Integer = 0 To values.Length - 1
                            If col < Lreports.dbh.Columns.Count Then Lreports.dbh.Rows(Rw).Cells(col).Value = values(col) Else Exit For
                        Next
                    End If
                Loop
            End Using
            Lreports.BorrarAqui()
            If Lreports.dbh.RowCount > 0 Then Return True Else Return False
        Catch ex As Exception
            Return False
        End Try
    End Function
    Function Rep_Product_VenceAgota_list(ByVal todos As Integer) As Boolean

        ' On connection failure this returns before the grid is touched.
        If ConectaLe(Ser_localHost, UserDordaBexRoot, PassDordaBexRoot, DBGlobal) = False Then Return False

        Lreports.dbh.Columns.Clear()
        Lreports.dbh.Rows.Clear()
        Lreports.dbh.Columns.Add(0, "Codigo")
        Lreports.dbh.Columns.Add(1, "Producto")
        Lreports.dbh.Columns.Add(2, "Departamento")
        Lreports.dbh.Columns.Add(3, "Existencia")
        Lreports.dbh.Columns.Add(4, "Exis. Minima ")
        Lreports.dbh.Columns.Add(5, "Vencimiento")
        Lreports.dbh.Columns.Add(6, "Status Vence ")

        Lreports.dbh.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbh.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.BorrarAqui()
        Try
            MyData = New DataTable
            MyCommand.Connection = CoN
            Dim todosa, numcad As String
            numcad = "select pcode,pdescribe,pmedida,pdepartamento,pexiste,pdeposito1,pdeposito2,pdeposito3,pdeposito4,pdeposito5,pdeposito6,pdeposito7,pdeposito8,pdeposito9,pdeposito10,pagotado,pcahonta,pdatevoid from productos"
            todosa = ""
            If todos = 0 Then
                todosa = " where pexiste+pdeposito1+pdeposito2+pdeposito3+pdeposito4+pdeposito5+pdeposito6+pdeposito7+pdeposito8+pdeposito9+pdeposito10 <= pagotado and pden <> 1 order by pdescribe asc;"
            ElseIf todos = 1 Then
                todosa = " where pcahonta=1 and pdatevoid<>'' order by pdescribe asc;"

            End If
            MyCommand.CommandText = numcad & todosa
            MyAdapter.SelectCommand = MyCommand
            Dim totvence As Boolean = False
            MyAdapter.Fill(MyData)
            Dim i As Integer
            For i = 0 To MyData.Rows.Count - 1
                Dim tis As Boolean = True
                Dim texto As String = "Indeterminado"
                ' Each stock field is formatted to the unit's decimals, normalized by
                ' Reemplazardecimales and converted with CDbl. A value CDbl cannot read throws,
                ' and the Catch closes the connection and returns False.
                Dim lcanti As Double = CDbl(Reemplazardecimales(My_Formati(MyData.Rows(i)("pexiste").ToString, DevFormatoUnidadINT(MyData.Rows(i)("pmedida").ToString), 0))) +
                    CDbl(Reemplazardecimales(My_Formati(MyData.Rows(i)("pdeposito1").ToString, DevFormatoUnidadINT(MyData.Rows(i)("pmedida").ToString), 0))) +
                    CDbl(Reemplazardecimales(My_Formati(MyData.Rows(i)("pdeposito2").ToString, DevFormatoUnidadINT(MyData.Rows(i)("pmedida").ToString), 0))) +
                    CDbl(Reemplazardecimales(My_Formati(MyData.Rows(i)("pdeposito3").ToString, DevFormatoUnidadINT(MyData.Rows(i)("pmedida").ToString), 0))) +
                    CDbl(Reemplazardecimales(My_Formati(MyData.Rows(i)("pdeposito4").ToString, DevFormatoUnidadINT(MyData.Rows(i)("pmedida").ToString), 0))) +
                    CDbl(Reemplazardecimales(My_Formati(MyData.Rows(i)("pdeposito5").ToString, DevFormatoUnidadINT(MyData.Rows(i)("pmedida").ToString), 0))) +
                    CDbl(Reemplazardecimales(My_Formati(MyData.Rows(i)("pdeposito6").ToString, DevFormatoUnidadINT(MyData.Rows(i)("pmedida").ToString), 0))) +
                    CDbl(Reemplazardecimales(My_Formati(MyData.Rows(i)("pdeposito7").ToString, DevFormatoUnidadINT(MyData.Rows(i)("pmedida").ToString), 0))) +
                    CDbl(Reemplazardecimales(My_Formati(MyData.Rows(i)("pdeposito8").ToString, DevFormatoUnidadINT(MyData.Rows(i)("pmedida").ToString), 0))) +
                    CDbl(Reemplazardecimales(My_Formati(MyData.Rows(i)("pdeposito9").ToString, DevFormatoUnidadINT(MyData.Rows(i)("pmedida").ToString), 0))) +
                    CDbl(Reemplazardecimales(My_Formati(MyData.Rows(i)("pdeposito10").ToString, DevFormatoUnidadINT(MyData.Rows(i)("pmedida").ToString), 0)))

                ' Only in expiration mode does a row start hidden and become visible through its
                ' date. Unparseable dates stay hidden.
                If todos = 1 Then
                    tis = False
                    Dim fv As String = MyData.Rows(i)("pdatevoid").ToString
                    ' Window end is one calendar month after today.
                    Dim datesub As DateTime = DateAdd(DateInterval.Month, 1, Today.Date)
                    If IsDate(fv) = True Then
                        ' A date on or before today counts as "Vencido", so an item due today is
                        ' already expired.
                        If CDate(fv) > Today.Date = False Then
                            tis = True
                            texto = "Vencido"
                        Else
                            ' The ">= Today" test always holds here because the outer branch
                            ' already has the date after today. A date ten days out is "Por
                            ' Vencer" and shown, while one two months out is "Correcto" and stays
                            ' hidden.
                            If CDate(fv) <= datesub And CDate(fv) >= Today.Date Then
                                tis = True
                                texto = "Por Vencer"
                                tis = True
                            Else
                                texto = "Correcto"
                            End If
                        End If
                    End If
                    ' Zero total stock hides the row even if expired. Negative totals are still
                    ' shown.
                    If lcanti = 0 Then
                        tis = False
                    End If
                End If

                Dim cadenavencejo As String = ""
                If todos > 0 Then
                    cadenavencejo = MyData.Rows(i)("pdatevoid").ToString
                End If

                If tis = True Then
                    ' Existencia goes in as the raw Double sum, while the minimum goes in as a
                    ' formatted string.
                    Lreports.dbh.Rows.Add(MyData.Rows(i)("pcode").ToString, MyData.Rows(i)("pdescribe").ToString, MyData.Rows(i)("pdepartamento").ToString,
                                          lcanti,
                                        Reemplazardecimales(My_Formati(MyData.Rows(i)("pagotado").ToString, DevFormatoUnidadINT(MyData.Rows(i)("pmedida").ToString), 0)), cadenavencejo, texto)
                End If
            Next
            CN_Close(CoN)
            If Lreports.dbh.Rows.Count > 0 Then Return True Else Return False
        Catch ex As Exception
            CN_Close(CoN)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Lists combosS rows whose ccode2 matches Ncodel, each paired with its ccode1. The first pass
    ''' loads the rows with placeholders. A second pass, after the connection closes, fills names,
    ''' departments and costs from the grid's own code cells.
    ''' </summary>
    Friend Function Rep_ProdCompuestos_ListVinculTo(ByVal Ncodel As String) As Boolean
        If ConectaLe(Ser_localHost, UserDordaBexRoot, PassDordaBexRoot, DBGlobal) = False Then Return False
        Lreports.dbh.Columns.Clear()
        Lreports.dbh.Rows.Clear()
        Lreports.dbh.Columns.Add(0, "Codigo/Compuesto")
        Lreports.dbh.Columns.Add(1, "Producto/Compuesto")
        Lreports.dbh.Columns.Add(2, "Departamento/Compuesto")
        Lreports.dbh.Columns.Add(3, "Codigo/Componente")
        Lreports.dbh.Columns.Add(4, "Producto/Componente")
        Lreports.dbh.Columns.Add(5, "Departamento/Componente")
        Lreports.dbh.Columns.Add(6, "Tipo/Unidad")
        Lreports.dbh.Columns.Add(7, "Cantidad")
        Lreports.dbh.Columns.Add(8, "Costo Unitario " & Mone.ToString)
        ' These columns get string names, but all later access is by index 9–11.
        Lreports.dbh.Columns.Add("9", "Total Costo " & Mone.ToString)
        Lreports.dbh.Columns.Add("10", "Costo Unitario " & Monex1.ToString)
        Lreports.dbh.Columns.Add("11", "Total Costo " & Monex1.ToString)
        Lreports.dbh.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbh.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbh.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbh.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbh.Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        MyData = New DataTable
        MyCommand.Connection = CoN
        Dim Cadenacom As String = "Select * FROM combosS where ccode2=@ccode2"
        Dim condito As String = ""
        MyCommand.CommandText = Cadenacom & condito & ";"
        MyCommand.Parameters.Clear()
        ' The code goes in as a parameter rather than being concatenated into the SQL text.
        MyCommand.Parameters.AddWithValue("@ccode2", Ncodel)
        Try
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            Dim j As Integer
            Dim scan As New Stock
            If MyData.Rows.Count > 0 Then
                Lreports.BorrarAqui()
                For j = 0 To MyData.Rows.Count - 1

                    ' newrow(11) gives twelve elements, one per column. The numbers written into
                    ' it are stored as strings.
                    Dim newrow(11) As String
                    newrow(0) = MyData.Rows(j).Item("ccode1").ToString
                    newrow(1) = ""
                    newrow(2) = ""
                    newrow(3) = MyData.Rows(j).Item("ccode2").ToString
                    newrow(4) = MyData.Rows(j).Item("cdescribe").ToString
                    newrow(5) = ""
                    ' cdepartamento is placed under the "Tipo/Unidad" header, not under either
                    ' department column.
                    newrow(6) = MyData.Rows(j).Item("cdepartamento").ToString
                    ' A cporc1 that CDbl cannot parse throws into the Catch, which abandons the
                    ' whole report.
                    newrow(7) = CDbl(Reemplazardecimales(MyData.Rows(j).Item("cporc1").ToString))
                    newrow(8) = 0
                    newrow(9) = 0
                    newrow(10) = 0
                    newrow(11) = 0
                    Lreports.dbh.Rows.Add(newrow)
                Next
            End If
            CN_Close(CoN)
            ' This pass works only on values already in the grid, so it runs after CN_Close and
            ' does nothing when the query returned no rows.
            For j = 0 To Lreports.dbh.Rows.Count - 1
                If Lreports.dbh.Item(0, j).Value <> "" Then
                    ' RellenarDatosProducto's result is split on "|". At least two fields (UBound
                    ' > 0) are required to fill the name and department, otherwise those cells
                    ' stay blank.
                    Dim aryrell() As String = Split(RellenarDatosProducto(Lreports.dbh.Item(0, j).Value), "|")
                    If UBound(aryrell) > 0 Then
                        Lreports.dbh.Item(1, j).Value = aryrell(0)
                        Lreports.dbh.Item(2, j).Value = aryrell(1)
                    End If
                    ' Costs are computed only when the component lookup yields two fields.
                    ' Otherwise columns 8–11 keep their 0 placeholders.
                    Dim aryrell4() As String = Split(RellenarDatosProducto(Lreports.dbh.Item(3, j).Value), "|")
                    If UBound(aryrell4) > 0 Then
                        Lreports.dbh.Item(4, j).Value = aryrell4(0)
                        Lreports.dbh.Item(5, j).Value = aryrell4(1)
                        Dim Cantidad As Double = 0
                        Dim Cost As Double = DevPcostoProducto(Lreports.dbh.Item(3, j).Value)

                        ' A non-numeric quantity leaves Cantidad at 0, which zeroes both totals.
                        If IsNumeric(Lreports.dbh.Item(7, j).Value) = True Then Cantidad = Lreports.dbh.Item(7, j).Value

                        ' For example, a unit cost of 2.5 with quantity 4 gives 10.
                        Dim CostTot As Double = Cost * Cantidad

                        ' The unit cost and the total are each converted into Monex1 using the
                        ' rate that DevMonedaValorcambioInternaDBL returns for that currency.
                        Dim CostMone1 As Double = PriceInDifMoneyDownS(Cost, DevMonedaValorcambioInternaDBL(Monex1.ToString))
                        Dim CostTotMone1 As Double = PriceInDifMoneyDownS(CostTot, DevMonedaValorcambioInternaDBL(Monex1.ToString))

                        ' All four cost cells are formatted to decTot decimals.
                        Lreports.dbh.Item(8, j).Value = My_Formati(Cost, decTot, 1)
                        Lreports.dbh.Item(9, j).Value = My_Formati(CostTot, decTot, 1)
                        Lreports.dbh.Item(10, j).Value = My_Formati(CostMone1, decTot, 1)
                        Lreports.dbh.Item(11, j).Value = My_Formati(CostTotMone1, decTot, 1)
                    End If
                End If

            Next

            ' With no combosS matches the grid has no rows and the result is False, and BorrarAqui
            ' was never called.
            If Lreports.dbh.Rows.Count > 0 Then Return True Else Return False
        Catch ex As Exception
            CN_Close(CoN)
            Return False
        End Try
    End Function
End Class
