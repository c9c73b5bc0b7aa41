' Loads expense records from the lista_gastos table into the Dbcompra grid for a chosen period,
' totals them, and lets a double-clicked row be reopened. CargarGastos rebuilds the 42 grid
' columns, builds a WHERE clause from the period option and from the fiscal, cash/credit and
' status filters, adds and colors one grid row per record, and then calls Historico_Suma.
' Historico_Suma and HistoricoB_Suma write to the same total labels, so whichever runs last
' decides what they show. Cell-enter and click events store the current row in Slrow, which
' LAccion1 reads when a double click opens that record through MontarCompraVisual and
' RellenarGasto. Small helpers convert the document-kind and cash/credit codes to and from their
' display text.
Imports System.Data.DataTable
Imports System.Data
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Imports System.IO.StringWriter
Imports itextsharp.text
Imports itextsharp.text.pdf
Partial Public Class Gastos
    Inherits System.Windows.Forms.Form

#Region "Historico de Compras "
    ''' <summary>
    ''' Returns True after the grid is filled and totalled. Returns False when the query fails, or
    ''' by default when ConectaLe reports no connection, because that branch has no Return. The
    ''' column indices set up here are the ones that every later method in this document reads by
    ''' number.
    ''' </summary>
    Private Function CargarGastos(ByVal fecha1 As String, ByVal fecha2 As String, ByVal MyOpcion1 As String) As Boolean
        Dbcompra.Columns.Clear()
        Dbcompra.Columns.Add(0, "Referencia")
        Dbcompra.Columns.Add(1, "Fecha")
        Dbcompra.Columns.Add(2, "Docmto. #")
        Dbcompra.Columns.Add(3, "Control #")
        Dbcompra.Columns.Add(4, "ID")
        Dbcompra.Columns.Add(5, "Proveedor")
        ' Column headers come from the IDpais, IVApais, Mone, Monex1 and DevTaxNameSTR values, so
        ' headers 10, 12, 14 and 27 repeat the same IVApais text.
        Dbcompra.Columns.Add(6, IDpais.ToString)
        Dbcompra.Columns.Add(7, "Vencimiento")
        Dbcompra.Columns.Add(8, "Descripción")
        Dbcompra.Columns.Add(9, "Base Imp. 1")
        Dbcompra.Columns.Add(10, IVApais.ToString)
        Dbcompra.Columns.Add(11, "Base Imp. 2")
        Dbcompra.Columns.Add(12, IVApais.ToString)
        Dbcompra.Columns.Add(13, "Base Imp. 3")
        Dbcompra.Columns.Add(14, IVApais.ToString)
        Dbcompra.Columns.Add(15, DevTaxNameSTR(0))
        Dbcompra.Columns.Add(16, "Total Gasto")
        Dbcompra.Columns.Add(17, "Tipo")
        Dbcompra.Columns.Add(18, "Fiscal")
        Dbcompra.Columns.Add(19, "Usuario")
        Dbcompra.Columns.Add(20, "Equipo")
        Dbcompra.Columns.Add(21, "Fecha Aplica")
        Dbcompra.Columns.Add(22, "Fact. Afec")
        Dbcompra.Columns.Add(23, "Tipo Doc")
        Dbcompra.Columns.Add(24, "Tipo Acc")
        Dbcompra.Columns.Add(25, "Tipo Cuenta")
        Dbcompra.Columns.Add(26, "Base Imp. 4")
        Dbcompra.Columns.Add(27, IVApais.ToString)
        Dbcompra.Columns.Add(28, "Valor Tax 1")
        Dbcompra.Columns.Add(29, "Valor Tax 2")
        Dbcompra.Columns.Add(30, "Valor Tax 3")
        Dbcompra.Columns.Add(31, "Valor Tax 4")
        Dbcompra.Columns.Add(32, "Pagado " + Mone.ToString)
        Dbcompra.Columns.Add(33, "Moneda")
        Dbcompra.Columns.Add(34, "Cambio " + Mone.ToString)
        Dbcompra.Columns.Add(35, "Deducible")
        Dbcompra.Columns.Add(36, "Vinculo Doc")
        Dbcompra.Columns.Add(37, "Deuda define")
        Dbcompra.Columns.Add(38, DevTaxNameSTR(5))
        Dbcompra.Columns.Add(39, Label44.Text)
        Dbcompra.Columns.Add(40, "Total " + Monex1.ToString)
        Dbcompra.Columns.Add(41, "ID Pagos")
        ' Hidden columns still hold data used elsewhere: 24 drives row color and whether
        ' Historico_Suma counts the row, and 28 to 31 must be numeric before LAccion1 opens a
        ' record.
        Dbcompra.Columns(36).Visible = False
        Dbcompra.Columns(37).Visible = False
        Dbcompra.Columns(28).Visible = False
        Dbcompra.Columns(29).Visible = False
        Dbcompra.Columns(30).Visible = False
        Dbcompra.Columns(31).Visible = False
        Dbcompra.Columns(32).Visible = False
        Dbcompra.Columns(27).Visible = False
        Dbcompra.Columns(26).Visible = False
        Dbcompra.Columns(25).Visible = False
        Dbcompra.Columns(24).Visible = False


        Dbcompra.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomLeft
        Dbcompra.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Dbcompra.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Dbcompra.Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Dbcompra.Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Dbcompra.Columns(13).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Dbcompra.Columns(14).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Dbcompra.Columns(15).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Dbcompra.Columns(16).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Dbcompra.Columns(26).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Dbcompra.Columns(27).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Dbcompra.Columns(32).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Dbcompra.Columns(34).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Dbcompra.Columns(40).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Dbcompra.Columns(0).Width = 100
        Dbcompra.Columns(1).Width = 80
        Dbcompra.Columns(2).Width = 80
        Dbcompra.Columns(3).Width = 80
        Dbcompra.Columns(4).Width = 40
        Dbcompra.Columns(5).Width = 200
        Dbcompra.Columns(6).Width = 80
        Dbcompra.Columns(7).Width = 70
        Dbcompra.Columns(8).Width = 200
        ' The date column shows month first when EF_fechas returns True for this sample date, and
        ' day first otherwise.
        If EF_fechas("28/01/2013") = True Then
            Dbcompra.Columns(1).DefaultCellStyle.Format = "MM/dd/yyyy"
        Else
            Dbcompra.Columns(1).DefaultCellStyle.Format = "dd/MM/yyyy"
        End If
        ' Both arguments must parse with CDate, and this runs outside the Try, so an unparsable
        ' date fails to the caller before any query runs.
        Dim fechas1 As DateTime = CDate(fecha1)
        Dim fechas2 As DateTime = CDate(fecha2)
        Dim MyLaWhere As String
        ' Month options widen the period to whole months. For example, if fecha1 falls on day 15
        ' of month 3, Mes1 becomes "01/03/" plus its year, and fecha2 is passed through
        ' Fin_del_Mes.
        If MyOpcion1 = "MES ACTUAL" Or MyOpcion1 = "MES ANTERIOR" Or MyOpcion1 = "MES" Then
            Dim Mes1 As String = "01" & "/" & Format(fechas1.Month, "00") & "/" & fechas1.Year
            Dim Mes2 As String = Fin_del_Mes(Format(fechas2.Day, "00") & "/" & Format(fechas2.Month, "00") & "/" & fechas2.Year)
            MyLaWhere = "gfechaa BETWEEN '" & FechaFormatedYMD(Mes1) & "' and '" & FechaFormatedYMD(Mes2) & "'"
        ElseIf MyOpcion1 = "AÑO ACTUAL" Or MyOpcion1 = "AÑO ANTERIOR" Then
            Dim year1 As String = "01/01" & "/" & fechas1.Year
            Dim year2 As String = Fin_del_Mes("01/12/" & fechas2.Year)
            MyLaWhere = "gfechaa BETWEEN '" & FechaFormatedYMD(year1) & "' and '" & FechaFormatedYMD(year2) & "'"
        ElseIf MyOpcion1 = "POR RANGO" Then
            MyLaWhere = "gfechaa BETWEEN '" & FechaFormatedYMD(fecha1) & "' and '" & FechaFormatedYMD(fecha2) & "'"
        Else
            MyLaWhere = "gfechaa='" & FechaFormatedYMD(fecha1) & "'"
        End If
        ' Any label text other than these two adds no fiscal filter. The 1/0 values match the
        ' gfiscal values shown in column 18.
        If lblpordonde.Text = "Fiscales" Then
            MyLaWhere = MyLaWhere & " and gfiscal =1"
        ElseIf lblpordonde.Text = "No fiscales" Then
            MyLaWhere = MyLaWhere & " and gfiscal =0"
        End If
        ' The 1 = credit and 0 = cash coding here is the same one LoDevConditionINT and
        ' LoDevConditionSTR use.
        If lblContadoCredito.Text = "Crédito" Then
            MyLaWhere = MyLaWhere & " and gtipo=1"
        ElseIf lblContadoCredito.Text = "Contado" Then
            MyLaWhere = MyLaWhere & " and gtipo=0"
        End If
        ' The default entry and an empty combo add no status filter. Otherwise only the first 15
        ' characters of the combo text are escaped and compared with gstatus.
        If cmbtiposall.Text = "0 - Todos" Or cmbtiposall.Text = "" Then
        Else
            MyLaWhere = MyLaWhere & " and gstatus='" & MySqlHelper.EscapeString(Microsoft.VisualBasic.Left(cmbtiposall.Text, 15)) & "'"
        End If
        tl1.Text = ""
        pb1.Value = 0
        ' When the connection fails, nothing is cleared or queried, so the grid keeps its previous
        ' rows and the totals are not recalculated.
        If ConectaLe(Ser_localHost, UserDordaBexRoot, PassDordaBexRoot, DBGlobal) = False Then
        Else
            MyData = New DataTable
            MyCommand.Connection = CoN
            pb1.Value = 0
            ' The filter is on gfechaa, but the rows are ordered by gfecha, newest first.
            MyCommand.CommandText = "select * from lista_gastos where " & MyLaWhere & " order by gfecha Desc;"
            MyAdapter.SelectCommand = MyCommand
            Try
                MyAdapter.Fill(MyData)
                Dbcompra.Rows.Clear()
                Dim ContaRegistros As Integer
                pb1.Maximum = MyData.Rows.Count
                If MyData.Rows.Count > 0 Then
                    For ContaRegistros = 0 To MyData.Rows.Count - 1
                        ' The currency code is turned into text by DevMonedaSTR, and that text is
                        ' compared with Mone below. The rate is formatted to decTot decimals and
                        ' then read back with CDbl, so My_Formati's output must parse as a number.
                        Dim Elmonecosto As String = DevMonedaSTR(CInt(Val(MyData.Rows(ContaRegistros)("gmoneda").ToString)))
                        Dim LaMontoOr As Double = CDbl(MyData.Rows(ContaRegistros)("gbtotal").ToString)
                        Dim LaCambiooO As String = My_Formati(CDbl(MyData.Rows(ContaRegistros)("gtasacambio").ToString), decTot, 1)
                        Dim cambioenTEXTO As Double = 0
                        Dim IDPAGOS As Integer = CInt(Val(MyData.Rows(ContaRegistros)("bpagoscode").ToString))
                        ' The converted total in column 40 is filled only for foreign-currency
                        ' rows with a positive rate. For example, a row already in Mone, or one
                        ' with rate 0, shows 0.
                        If Elmonecosto <> Mone.ToString And CDbl(LaCambiooO) > 0 Then
                            cambioenTEXTO = PriceInDifMoneyDownS(LaMontoOr, CDbl(LaCambiooO))
                        End If
                        ' The argument order must match the column indices built above. For
                        ' example, Val(gnota) lands in column 24 and gstatus in column 25, and
                        ' Historico_Suma and LAccion1 read those positions.
                        Dbcompra.Rows.Add(MyData.Rows(ContaRegistros)("gref").ToString,
                                          FechaFormatedCustomFromYMD(MyData.Rows(ContaRegistros)("gfecha").ToString),
                                          MyData.Rows(ContaRegistros)("gnumerof").ToString,
                                          MyData.Rows(ContaRegistros)("gncontrol").ToString,
                                          MyData.Rows(ContaRegistros)("gidprov").ToString,
                                          MyData.Rows(ContaRegistros)("gprovnombre").ToString,
                                          MyData.Rows(ContaRegistros)("gprovrif").ToString,
                                          FechaFormatedCustomFromYMD(MyData.Rows(ContaRegistros)("gfechavence").ToString),
                                          MyData.Rows(ContaRegistros)("gdescribe").ToString,
                                          My_Formati(CDbl(MyData.Rows(ContaRegistros)("gb1").ToString), decTot, 1),
                                          My_Formati(CDbl(MyData.Rows(ContaRegistros)("gbiva1").ToString), decTot, 1),
                                          My_Formati(CDbl(MyData.Rows(ContaRegistros)("gb2").ToString), decTot, 1),
                                          My_Formati(CDbl(MyData.Rows(ContaRegistros)("gbiva2").ToString), decTot, 1),
                                          My_Formati(CDbl(MyData.Rows(ContaRegistros)("gb3").ToString), decTot, 1),
                                          My_Formati(CDbl(MyData.Rows(ContaRegistros)("gbiva3").ToString), decTot, 1),
                                          My_Formati(CDbl(MyData.Rows(ContaRegistros)("gbex").ToString), decTot, 1),
                                          My_Formati(LaMontoOr, decTot, 1),
                                          MyData.Rows(ContaRegistros)("gtipo").ToString,
                                          MyData.Rows(ContaRegistros)("gfiscal").ToString,
                                          MyData.Rows(ContaRegistros)("gusuario").ToString,
                                          MyData.Rows(ContaRegistros)("gequipo").ToString,
                                          FechaFormatedCustomFromYMD(MyData.Rows(ContaRegistros)("gfechaa").ToString),
                                          MyData.Rows(ContaRegistros)("gnafect").ToString,
                                          MyData.Rows(ContaRegistros)("gintro").ToString,
                                          Val(MyData.Rows(ContaRegistros)("gnota").ToString),
                                          MyData.Rows(ContaRegistros)("gstatus").ToString,
                                          My_Formati(CDbl(MyData.Rows(ContaRegistros)("gb4").ToString), decTot, 1),
                                          My_Formati(CDbl(MyData.Rows(ContaRegistros)("gbiva4").ToString), decTot, 1),
                                          My_Formati(CDbl(MyData.Rows(ContaRegistros)("gvaliv1").ToString), decTot, 1),
                                          My_Formati(CDbl(MyData.Rows(ContaRegistros)("gvaliv2").ToString), decTot, 1),
                                          My_Formati(CDbl(MyData.Rows(ContaRegistros)("gvaliv3").ToString), decTot, 1),
                                          My_Formati(CDbl(MyData.Rows(ContaRegistros)("gvaliv4").ToString), decTot, 1),
                                          My_Formati(CDbl(MyData.Rows(ContaRegistros)("gpagado").ToString), decTot, 1),
                                          Elmonecosto,
                                          LaCambiooO,
                                          Val(MyData.Rows(ContaRegistros)("g_flete2").ToString),
                                          MyData.Rows(ContaRegistros)("gnumerovinculo").ToString,
                                          Val(MyData.Rows(ContaRegistros)("gdefine").ToString),
                                          My_Formati(CDbl(MyData.Rows(ContaRegistros)("gpercibido").ToString), decTot, 1),
                                          My_Formati(CDbl(MyData.Rows(ContaRegistros)("gigtf").ToString), decTot, 1),
                                          My_Formati(cambioenTEXTO, decTot, 1),
                                          IDPAGOS)
                        ' Column 24 holds Val(gnota). A 1 colors the row LightCoral, a 2 colors it
                        ' LightBlue, and any other value colors it WhiteSmoke.
                        If Val(Dbcompra(24, Dbcompra.RowCount - 1).Value) = 1 Then
                            ColorearUnaLinea(Dbcompra, Dbcompra.RowCount - 1, Color.LightCoral)
                        ElseIf Val(Dbcompra(24, Dbcompra.RowCount - 1).Value) = 2 Then
                            ColorearUnaLinea(Dbcompra, Dbcompra.RowCount - 1, Color.LightBlue)
                        Else
                            ColorearUnaLinea(Dbcompra, Dbcompra.RowCount - 1, Color.WhiteSmoke)
                        End If
                        pb1.Value = ContaRegistros
                    Next
                    pb1.Value = 0
                End If
                ' The connection is closed before totalling because Historico_Suma works only on
                ' the grid cells, not on the database.
                CN_Close(CoN)
                Historico_Suma()
                Return True
            Catch explod As Exception
                CN_Close(CoN)
                pb1.Value = 0
                ' For an "Unknown column" error, Mid from position 16 keeps the text after
                ' "Unknown column " for the dialog title. This path returns without recalculating
                ' the totals.
                If Microsoft.VisualBasic.Left(explod.Message, 14) = "Unknown column" Then
                    MsgBox("¡Existe un problema con la estructura de tabla Reportes, Se intentara realizar un soporte de Reparación!", MsgBoxStyle.Exclamation, "Error en Tabla (" & Mid(explod.Message, 16) & ")")
                    Return False
                End If
                CN_Close(CoN)
                MsgBox(explod.Message, MsgBoxStyle.Exclamation)
                Historico_Suma()
                Return False
            End Try
        End If
    End Function
    ''' <summary>
    ''' Maps display text to a document-kind code. Any unrecognised text, including an empty one,
    ''' gives 0.
    ''' </summary>
    Function DevolverCaracteristicasINT(alol As String) As Short
        If alol = "Documento Manual" Then
            Return 2
        ElseIf alol = "Maquina Fiscal" Then
            Return 1
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' This is the reverse of DevolverCaracteristicasINT, except that 0 and every other value map
    ''' to "Forma Libre", so an unrecognised text makes the round trip as "Forma Libre".
    ''' </summary>
    Function DevolverCaracteristicasSTR(alol As Short) As String
        If alol = 1 Then
            Return "Maquina Fiscal"
        ElseIf alol = 2 Then
            Return "Documento Manual"
        Else
            Return "Forma Libre"
        End If
    End Function
    ''' <summary>
    ''' Only the exact text "Contado" gives 0. Anything else, such as "Crédito" or an empty string,
    ''' gives 1.
    ''' </summary>
    Function LoDevConditionINT(alu1 As String) As Integer
        If alu1 = "Contado" Then
            Return 0
        Else
            Return 1
        End If
    End Function
    ''' <summary>
    ''' Any nonzero code, not only 1, is shown as "Crédito".
    ''' </summary>
    Function LoDevConditionSTR(alu1 As Integer) As String
        If alu1 = 0 Then
            Return "Contado"
        Else
            Return "Crédito"
        End If
    End Function
    ''' <summary>
    ''' Rows whose column 24 equals 1 (the LightCoral rows) are left out of both totals and out of
    ''' the rate average, but lblitemsall still counts every grid row. For example, totals of 100
    ''' and 50 with the second row flagged 1 give 100 and one counted row.
    ''' </summary>
    Private Sub Historico_Suma()
        Dim i As Short
        Dim Esuno As Double, Esdos As Double, EsTres As Double
        Dim Contador As Integer = 0
        For i = 0 To Dbcompra.Rows.Count - 1
            Dim Montoa As Double = 0
            Dim Montoa1 As Double = 0
            If IsNumeric(Dbcompra(16, i).Value) = True Then Montoa = CDbl(Dbcompra(16, i).Value)
            If Val(Dbcompra(24, i).Value) <> 1 Then
                Esuno += Montoa
                Contador += 1
                ' Column 33 holds the currency text and column 34 the rate. Only rows whose
                ' currency differs from Mone add a converted amount to Esdos, while every counted
                ' row adds its rate to EsTres.
                Dim LaCambiooO As String = CStr(Dbcompra(33, i).Value)
                Dim LaTasaOr As Double = CDbl(My_Formati(CDbl(Dbcompra(34, i).Value), decTot, 1))
                If LaCambiooO <> Mone.ToString Then Montoa1 = PriceInDifMoneyDownS(Montoa, LaTasaOr)
                Esdos += Montoa1
                EsTres += LaTasaOr
            End If
        Next
        LblTotalMoneda1.Text = My_Formati(Esuno, decTot, 1)
        LblTotalMoneda2.Text = My_Formati(Esdos, decTot, 1)
        ' The Tag holds the average rate over the counted rows, and 0 when none were counted,
        ' which avoids dividing by zero.
        LblTotalMoneda2.Tag = My_Formati(If(Contador > 0, EsTres / Contador, 0), decTot, 1)
        lblitemsall.Text = CStr(Dbcompra.RowCount)
    End Sub
    ''' <summary>
    ''' Totals the DBPrepara grid instead of Dbcompra. Only rows with a non-empty column 0 are
    ''' counted. Columns 7 and 8 are summed, column 9 is averaged, and non-numeric cells add
    ''' nothing.
    ''' </summary>
    Private Sub HistoricoB_Suma()
        Dim i As Short
        Dim Esuno As Double, Esdos As Double, EsTres As Double
        Dim Contador As Integer = 0
        For i = 0 To DBPrepara.Rows.Count - 1
            If DBPrepara(0, i).Value <> "" Then
                Contador += 1
                If IsNumeric(DBPrepara(7, i).Value) = True Then Esuno += CDbl(DBPrepara(7, i).Value)
                If IsNumeric(DBPrepara(8, i).Value) = True Then Esdos += CDbl(DBPrepara(8, i).Value)
                If IsNumeric(DBPrepara(9, i).Value) = True Then EsTres += CDbl(DBPrepara(9, i).Value)
            End If
        Next
        LblTotalMoneda1.Text = My_Formati(Esuno, decTot, 1)
        LblTotalMoneda2.Text = My_Formati(Esdos, decTot, 1)
        LblTotalMoneda2.Tag = My_Formati(If(Contador > 0, EsTres / Contador, 0), decTot, 1)
        ' Unlike Historico_Suma, the item count here is the number of counted rows, not the grid's
        ' total row count.
        lblitemsall.Text = CStr(Contador)
    End Sub
    ''' <summary>
    ''' Sets lblaccion to 4 before showing the proveedor dialog. If showing it throws, the form is
    ''' closed, disposed and shown again, and that second attempt is outside the Try.
    ''' </summary>
    Private Sub Button10_Click(sender As System.Object, e As System.EventArgs) Handles Button10.Click
        Try
            txtnumfac.Focus()
            proveedor.lblaccion.Text = CStr(4)
            proveedor.ShowDialog()
        Catch ex As Exception
            proveedor.Close()
            proveedor.Dispose()
            txtnumfac.Focus()
            proveedor.lblaccion.Text = CStr(4)
            proveedor.ShowDialog()
        End Try
    End Sub

    ''' <summary>
    ''' Slrow is the shared row index that LAccion1 reads, so it is updated whenever a cell gains
    ''' focus as well as on click.
    ''' </summary>
    Private Sub dbcompra_CellEnter(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles Dbcompra.CellEnter
        Slrow = Dbcompra.CurrentRow.Index
    End Sub

    Private Sub dbcompra_Click(sender As System.Object, e As System.EventArgs) Handles Dbcompra.Click
        If Dbcompra.Rows.Count = 0 Then Exit Sub
        Slrow = Dbcompra.CurrentRow.Index
    End Sub

    Private Sub dbcompra_DoubleClick(sender As System.Object, e As System.EventArgs) Handles Dbcompra.DoubleClick
        If Dbcompra.Rows.Count = 0 Then Exit Sub
        LAccion1()
    End Sub
    ''' <summary>
    ''' Opening is refused while btnfin is enabled, and also when any of the hidden tax columns 28
    ''' to 31 is not numeric. Otherwise the reference in column 0 of row Slrow is passed on.
    ''' </summary>
    Private Sub LAccion1()
        If btnfin.Enabled = True Then
            MsgBox("¡Se esta ejecutando una compra en este momento!", MsgBoxStyle.Exclamation, "Compras")
        ElseIf IsNumeric(Dbcompra(28, Slrow).Value) = False Or IsNumeric(Dbcompra(29, Slrow).Value) = False Or IsNumeric(Dbcompra(30, Slrow).Value) = False Or IsNumeric(Dbcompra(31, Slrow).Value) = False Then
            MsgBox("¡No se puede encontrar el valor de Impuesto " & IVApais.ToString & "!" & vbCrLf & "Ingrese en el libro de ventas y compras de este mes y ejecute la sentencia de actualización de tasas de impuestos", MsgBoxStyle.Exclamation, "Tasas históricas de " & IVApais.ToString & " No definidas")
        Else
            ' Val turns a non-numeric reference into 0, which MontarCompraVisual rejects. Its
            ' result is not acted on here.
            If MontarCompraVisual(CStr(Val(Dbcompra(0, Slrow).Value))) = False Then
            End If
        End If
    End Sub
    ''' <summary>
    ''' A reference that is numerically 0 returns False without calling RellenarGasto. Otherwise the
    ''' result is whatever RellenarGasto reports, and CDbl fails on text that is not a number.
    ''' </summary>
    Function MontarCompraVisual(ncodelin As String) As Boolean
        If CDbl(ncodelin) = 0 Then
            Return False
        End If
        If RellenarGasto(ncodelin) = False Then
            Return False
        End If
        Return True
    End Function
#End Region
End Class
