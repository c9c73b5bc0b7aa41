' Builds and drives an inventory-count grid (db1) with one row per product. Each row holds the
' prior stock at the selected location, the collected count, the shortfall, the surplus, the
' adjusted stock and the stock held elsewhere, each with a cost total. PrepdatamainInicia lays out
' the columns and CargarDataMainAll fills them from the productos table. SupPrepara merges
' collected counts from db2 into matching rows, and tlaplicar_Click sends each changed row to
' ToAplic and records a status code in column 22. Sumar_AllTotalProds re-totals the grid into the
' summary labels after every change, and AutOreport1 turns the applied shortfalls into one
' adjustment document; every method indexes columns by position, so layout and readers must change
' together.
Imports System.Math
Partial Public Class scanpalm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Defines the fixed 23-column layout (0 to 22): column 2 is the unit cost, the quantity
    ''' columns 3, 5, 7, 9, 11 and 20 are each followed by their cost total, column 13 holds the
    ''' counted flag (1 or 0) and column 22 holds the apply status code.
    ''' </summary>
    Private Sub PrepdatamainInicia()
        db1.Columns.Clear()
        db1.Columns.Add(0, "Código")
        db1.Columns.Add(1, "Producto")
        db1.Columns.Add(2, "Costo " & Mone.ToString)
        db1.Columns.Add(3, "Existencia Anterior")
        db1.Columns.Add(4, "Total. Costo " & Mone.ToString)
        db1.Columns.Add(5, "Exist. Recolectada")
        db1.Columns.Add(6, "Total. Costo " & Mone.ToString)
        db1.Columns.Add(7, "Exist. Faltante")
        db1.Columns.Add(8, "Total. Costo " & Mone.ToString)
        db1.Columns.Add(9, "Exist. Sobrante")
        db1.Columns.Add(10, "Total. Costo " & Mone.ToString)
        db1.Columns.Add(11, "Exist. Ajustada")
        db1.Columns.Add(12, "Total. Costo " & Mone.ToString)
        db1.Columns.Add(13, "Contabilizada")
        db1.Columns.Add(14, "ID Dep.")
        db1.Columns.Add(15, "Departamento.")
        db1.Columns.Add(16, "ID S-Dep.")
        db1.Columns.Add(17, "Sub Departamento.")
        db1.Columns.Add(18, "Medida")
        db1.Columns.Add(19, "Ubicación")
        db1.Columns.Add(20, "Exist. Otras Ubica")
        db1.Columns.Add(21, "Total. Costo " & Mone.ToString)
        db1.Columns.Add(22, "Acciones")

        db1.Columns(0).Width = 100
        db1.Columns(1).Width = 200

        db1.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        db1.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        db1.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        db1.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        db1.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        db1.Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        db1.Columns(21).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' Clearing the rows before re-totalling leaves every summary label at zero.
        db1.Rows.Clear()
        Sumar_AllTotalProds()
    End Sub
    ''' <summary>
    ''' Returns False both when the connection fails (the function exits with its default value) and
    ''' when the query or grid fill throws; once the connection is opened, it is closed in either
    ''' outcome.
    ''' </summary>
    Private Function CargarDataMainAll() As Boolean
        If Not ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) Then
            Exit Function
        End If
        MyData = New DataTable
        MyCommand.Connection = CoN
        ' Rows with pden = 1 are excluded, and ordering by description sets the grid row order.
        MyCommand.CommandText = "select pcode, pdescribe, plinid,pdepaid,pdepartamento, psublinea, pcosto, pmedida, pexiste, pdeposito1, pdeposito2, pdeposito3, pcomprometido, pproduce FROM productos WHERE pden <> 1 order by pdescribe asc;"
        Pb1.Value = 0
        Try
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            db1.Rows.Clear()
            Dim alllines As Integer
            Dim totleyend As Double
            Dim Existua As Double
            Dim costuatot As Double
            Dim Existnow As Double
            Dim reestadotcosto As Double
            If MyData.Rows.Count > 0 Then
                Pb1.Maximum = MyData.Rows.Count
                ' For each product, total stock is main stock plus the three deposits plus
                ' committed and in-production quantities, rounded to 3 decimals; for example, 10 +
                ' 5 + 0 + 0 + 2 + 0 = 17.
                For alllines = 0 To MyData.Rows.Count - 1
                    'Calculando la existencia del inventario existen
                    totleyend = My_Formati((CDbl(Reemplazardecimales(MyData.Rows(alllines).Item("pexiste").ToString)) + CDbl(Reemplazardecimales(MyData.Rows(alllines).Item("pdeposito1").ToString)) + CDbl(Reemplazardecimales(MyData.Rows(alllines).Item("pdeposito2").ToString)) + CDbl(Reemplazardecimales(MyData.Rows(alllines).Item("pdeposito3").ToString)) + CDbl(Reemplazardecimales(MyData.Rows(alllines).Item("pcomprometido").ToString)) + CDbl(Reemplazardecimales(MyData.Rows(alllines).Item("pproduce").ToString))), 3, 0)
                    costuatot = totleyend * Reemplazardecimales(MyData.Rows(alllines).Item("pcosto").ToString)

                    ' The location label picks which stock column counts as the prior stock for
                    ' this count; any text other than the three deposit names falls back to
                    ' pexiste.
                    If lblubicac.Text = "Deposito 1" Then
                        Existua = Reemplazardecimales(MyData.Rows(alllines).Item("pdeposito1").ToString)
                    ElseIf lblubicac.Text = "Deposito 2" Then
                        Existua = Reemplazardecimales(MyData.Rows(alllines).Item("pdeposito2").ToString)
                    ElseIf lblubicac.Text = "Deposito 3" Then
                        Existua = Reemplazardecimales(MyData.Rows(alllines).Item("pdeposito3").ToString)
                    Else
                        Existua = Reemplazardecimales(MyData.Rows(alllines).Item("pexiste").ToString)
                    End If
                    ' This is the stock outside the counted location: with a total of 17 and
                    ' Deposito 1 holding 5, it is 12, and at a unit cost of 3 the location cost is
                    ' 15 and the other-locations cost is 36.
                    Existnow = totleyend - Existua
                    costuatot = Existua * Reemplazardecimales(MyData.Rows(alllines).Item("pcosto").ToString)
                    reestadotcosto = Existnow * Reemplazardecimales(MyData.Rows(alllines).Item("pcosto").ToString)
                    ' Only the cost is clamped at zero; the quantity in column 20 can still be
                    ' negative when the location figure exceeds the total.
                    If reestadotcosto < 0 Then
                        reestadotcosto = 0
                    End If
                    ' Collected, shortfall and surplus start at zero, adjusted starts equal to the
                    ' prior stock, and the counted flag stays 0 until SupPrepara matches a
                    ' collected line to this row.
                    db1.Rows.Add(MyData.Rows(alllines).Item("pcode").ToString, MyData.Rows(alllines).Item("pdescribe").ToString, My_Formati(CDbl(Reemplazardecimales(MyData.Rows(alllines).Item("pcosto").ToString)), decTot, 1), My_Formati(Existua, 3, 0), My_Formati(costuatot, decTot, 1), My_Formati(0, 3, 0), My_Formati(0, decTot, 1), My_Formati(0, 3, 0), My_Formati(0, decTot, 1), My_Formati(0, 3, 0), My_Formati(0, decTot, 1), My_Formati(Existua, 3, 0), My_Formati(costuatot, decTot, 1), 0, Val(MyData.Rows(alllines).Item("pdepaid").ToString), MyData.Rows(alllines).Item("pdepartamento").ToString, Val(MyData.Rows(alllines).Item("plinid").ToString), MyData.Rows(alllines).Item("psublinea").ToString, MyData.Rows(alllines).Item("pmedida").ToString, lblubicac.Text, My_Formati(Existnow, 3, 0), My_Formati(reestadotcosto, decTot, 1), "")
                    Pb1.Value += 1
                Next
            End If
            CN_Close(CoN)
            Pb1.Value = Pb1.Maximum
            ' Totals are recomputed from the filled grid so the labels match the newly loaded
            ' rows.
            Sumar_AllTotalProds()
            Return True
        Catch ex As Exception
            CN_Close(CoN)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sums each numeric column across all rows, skipping cells whose value is not numeric, and
    ''' counts the rows whose column 13 equals 1; tlaplicar_Click later compares that counted-item
    ''' label against the number of rows it completed.
    ''' </summary>
    Private Sub Sumar_AllTotalProds()
        Dim recolectadop, Valoritemc, nitemcont, Existrecol, totalval, Exfal, totfal, Exsob, totsob, exaju, totaju, existotubic, totalruba As Double
        For tp = 0 To db1.Rows.Count - 1
            If IsNumeric(db1.Item(3, tp).Value) Then
                recolectadop += CDbl(db1.Item(3, tp).Value)
            End If
            If IsNumeric(db1.Item(4, tp).Value) Then
                Valoritemc += CDbl(db1.Item(4, tp).Value)
            End If

            If Val(db1.Item(13, tp).Value) = 1 Then
                nitemcont += 1
            End If

            If IsNumeric(db1.Item(5, tp).Value) Then
                Existrecol += CDbl(db1.Item(5, tp).Value)
            End If
            If IsNumeric(db1.Item(6, tp).Value) Then
                totalval += CDbl(db1.Item(6, tp).Value)
            End If

            If IsNumeric(db1.Item(7, tp).Value) Then
                Exfal += CDbl(db1.Item(7, tp).Value)
            End If
            If IsNumeric(db1.Item(8, tp).Value) Then
                totfal += CDbl(db1.Item(8, tp).Value)
            End If

            If IsNumeric(db1.Item(9, tp).Value) Then
                Exsob += CDbl(db1.Item(9, tp).Value)
            End If
            If IsNumeric(db1.Item(10, tp).Value) Then
                totsob += CDbl(db1.Item(10, tp).Value)
            End If
            If IsNumeric(db1.Item(11, tp).Value) Then
                exaju += CDbl(db1.Item(11, tp).Value)
            End If
            If IsNumeric(db1.Item(12, tp).Value) Then
                totaju += CDbl(db1.Item(12, tp).Value)
            End If
            If IsNumeric(db1.Item(20, tp).Value) Then
                existotubic += CDbl(db1.Item(20, tp).Value)
            End If

            If IsNumeric(db1.Item(21, tp).Value) Then
                totalruba += CDbl(db1.Item(21, tp).Value)
            End If
        Next

        ' The row count goes to lblmaxitemsl, which is shown alongside lblitcontb in the status
        ' text when changes are applied.
        lblmaxitemsl.Text = db1.RowCount
        lblexis.Text = My_Formati(recolectadop, 3, 1)
        lblexistot.Text = My_Formati(Valoritemc, decTot, 1)
        lblitcontb.Text = nitemcont
        lblexrecol.Text = My_Formati(Existrecol, 3, 1)
        lblrecoltot.Text = My_Formati(totalval, decTot, 1)

        lblexfal.Text = My_Formati(Exfal, 3, 1)
        lblfaltot.Text = My_Formati(totfal, decTot, 1)

        lblexsobra.Text = My_Formati(Exsob, 3, 1)
        lblexsobratot.Text = My_Formati(totsob, decTot, 1)

        lblexajust.Text = My_Formati(exaju, 3, 1)
        lblexajustot.Text = My_Formati(totaju, decTot, 1)

        lblexotrubi.Text = My_Formati(existotubic, 3, 1)
        lblexotrubitot.Text = My_Formati(totalruba, decTot, 1)

    End Sub

    ''' <summary>
    ''' Merges the collected lines in db2 (code in column 0, quantity in column 2) into db1. Returns
    ''' False when db1 is empty or when any db2 code has no matching row; in the latter case the
    ''' matched rows are still updated and the totals recomputed.
    ''' </summary>
    Private Function SupPrepara() As Boolean
        If db1.Rows.Count = 0 Then
            Return False
        End If
        Dim ls As Integer
        Dim contr As Integer
        Dim elcont As Integer
        contr = 0
        elcont = 0
        Pb1.Value = 0
        Pb1.Maximum = db2.RowCount
        For ls = 0 To db2.Rows.Count - 1
            Dim inpos As Integer
            inpos = DevPosRowinbig(db2.Item(0, ls).Value)
            If inpos < 0 Then
                elcont += 1
            Else
                ' The collected quantity is added rather than assigned, so several db2 lines with
                ' the same code accumulate into one row, and running this again over the same db2
                ' adds the quantities a second time.
                db1.Item(5, inpos).Value += CDbl(db2.Item(2, ls).Value)
                db1.Item(6, inpos).Value = My_Formati(CDbl(db1.Item(5, inpos).Value) * CDbl(db1.Item(2, inpos).Value), decTot, 1)

                Dim veficexisresu As Double
                Dim veficediferenci As Double
                Dim elajusteprod As Double
                veficexisresu = 0
                veficediferenci = 0
                elajusteprod = 0
                ' Exactly one of surplus or shortfall receives the difference and the other stays
                ' 0, while equal counts leave both at 0; for example, prior 10 and collected 7
                ' give shortfall 3, surplus 0 and adjusted 10 - 3 + 0 = 7.
                If CDbl(db1.Item(5, inpos).Value) > CDbl(db1.Item(3, inpos).Value) Then
                    veficexisresu = CDbl(db1.Item(5, inpos).Value) - CDbl(db1.Item(3, inpos).Value)
                ElseIf CDbl(db1.Item(5, inpos).Value) < CDbl(db1.Item(3, inpos).Value) Then
                    'Nota diferencia
                    veficediferenci = CDbl(db1.Item(3, inpos).Value) - CDbl(db1.Item(5, inpos).Value)
                End If

                db1.Item(9, inpos).Value = veficexisresu
                db1.Item(10, inpos).Value = My_Formati(CDbl(db1.Item(9, inpos).Value) * CDbl(db1.Item(2, inpos).Value), decTot, 1)

                db1.Item(7, inpos).Value = veficediferenci
                db1.Item(8, inpos).Value = My_Formati(CDbl(db1.Item(7, inpos).Value) * CDbl(db1.Item(2, inpos).Value), decTot, 1)

                ' Adjusted stock ends equal to the collected quantity, because it applies
                ' whichever difference was found to the prior stock.
                elajusteprod = CDbl(db1.Item(3, inpos).Value) - veficediferenci + veficexisresu
                db1.Item(11, inpos).Value = elajusteprod
                db1.Item(12, inpos).Value = My_Formati(CDbl(db1.Item(11, inpos).Value) * CDbl(db1.Item(2, inpos).Value), decTot, 1)

                ' Marks the row as counted, which makes tlaplicar_Click process it and makes
                ' Sumar_AllTotalProds include it in the counted-item total.
                db1.Item(13, inpos).Value = 1 '1 conta 0 No contable
                contr += 1
            End If
            Pb1.Value += 1
        Next
        Pb1.Value = Pb1.Maximum
        Sumar_AllTotalProds()
        If elcont > 0 Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Linear, case-insensitive search of db1 column 0 that returns the first matching row index,
    ''' or -1 when the code is empty or absent.
    ''' </summary>
    Private Function DevPosRowinbig(bfind As String) As Integer
        Dim r As Integer
        Dim rt As Integer
        rt = -1
        If bfind = "" Then
            Return -1
        End If
        For r = 0 To db1.RowCount - 1
            If UCase(db1.Item(0, r).Value) = UCase(bfind) Then
                rt = r
                Exit For
            End If
        Next
        Return rt
    End Function

    ''' <summary>
    ''' Returns the form to its start state: only the start button enabled, an empty grid with zero
    ''' totals, and the historic-view flag cleared.
    ''' </summary>
    Private Sub tlcancel_Click(sender As Object, e As EventArgs) Handles tlcancel.Click
        tlaplicar.Enabled = False
        tlstar.Enabled = True
        tlcancel.Enabled = False
        db1.Rows.Clear()
        Sumar_AllTotalProds()
        itishistoric = False
    End Sub

    ''' <summary>
    ''' Applies the count only for a loaded, non-historic grid after the user confirms, and sets
    ''' inpross for the duration of the process.
    ''' </summary>
    Private Sub tlaplicar_Click(sender As Object, e As EventArgs) Handles tlaplicar.Click
        If db1.RowCount < 1 Then
            MsgBox("¡No hay datos cargados para Procesar!", MsgBoxStyle.Exclamation, "Sin Datos")
        ElseIf itishistoric Then
            MsgBox("¡Lo que está observando es un archivo Historico, No se puede procesar!", MsgBoxStyle.Exclamation, "Vista de Historico")
        Else
            Dim msggihts As Short
            msggihts = MsgBox("¿Desea Iniciar el proceso de Aplicación de Cambios al Inventario?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Iniciar Cambios")
            If msggihts = vbNo Then
                Exit Sub
            End If
            lblfuncion.Text = "Iniciando Aplicación de Cambios de " & lblitcontb.Text & " de " & lblmaxitemsl.Text & " Productos con modificaciones. ... "
            inpross = True
            Dim it As Integer
            Pb1.Value = 0
            Pb1.Maximum = db1.RowCount
            tlaplicar.Enabled = False
            tlcancel.Enabled = False

            Dim detot As Integer
            Dim eror As Integer
            For it = 0 To db1.RowCount - 1
                ' Only rows flagged as counted are processed; uncounted rows keep an empty status
                ' and are never sent to ToAplic.
                If Val(db1.Item(13, it).Value) > 0 Then
                    ' Rows whose count differs go to ToAplic with the code, the surplus quantity
                    ' and cost, then the shortfall quantity and cost. Status 200 means applied and
                    ' 100 means failed, while 300 means the count matched and nothing needed
                    ' changing, which still counts as done.
                    If CDbl(db1.Item(3, it).Value) <> CDbl(db1.Item(5, it).Value) Then 'Existencia anterior no sea igual a existencia recolectada
                        If ToAplic(db1.Item(0, it).Value, db1.Item(9, it).Value, db1.Item(10, it).Value, db1.Item(7, it).Value, db1.Item(8, it).Value) Then
                            db1.Item(22, it).Value = "200"
                            detot += 1
                        Else
                            db1.Item(22, it).Value = "100"
                            eror += 1
                        End If
                    Else
                        db1.Item(22, it).Value = "300"
                        detot += 1
                    End If
                End If
                Pb1.Value = it
            Next
            Sumar_AllTotalProds()
            Pb1.Value = Pb1.Maximum
            RellenarYMarcarErrores()
            Dim elnomcodigo As String
            Dim HorActual As String
            Dim Fechaual As String
            HorActual = PrepararFormatoTimeFree(Main.lblhora.Text)
            Fechaual = Main.LblFecaja.Text
            ' The record name is the cash-date label with slashes removed, followed by the first
            ' four characters of the time with colons removed; below it gets the prefix Hist or
            ' Error.
            elnomcodigo = Trim(Replace(Fechaual, "/", "") & Strings.Left(Replace(HorActual, ":", ""), 4))

            ' Full success requires every counted row to end as 200 or 300; in that case the apply
            ' and cancel buttons stay disabled.
            If detot = Val(lblitcontb.Text) Then
                MsgBox("Realizados (" & detot & ") Cambio(s) de " & Val(lblitcontb.Text), MsgBoxStyle.Information, "Ajustes aplicados Satisfactoriamente")
                eliminarFilketos()
                ' The history lines are stored only if storing the result record returned True.
                If AlmacenarResultadodeProcesos("Hist" & elnomcodigo) Then AlmacenarHistoricoLines("Hist" & elnomcodigo)
                lblfuncion.Text = "Realizados (" & detot & ") Cambio(s) de " & Val(lblitcontb.Text)

                AutOreport1()
            Else
                ' When nothing was applied, the buttons are re-enabled so the user can retry.
                If detot = 0 Then
                    MsgBox("No se realizó Ningun Ajuste", MsgBoxStyle.Exclamation, "Ajustes al Inventario")
                    tlaplicar.Enabled = True
                    tlcancel.Enabled = True
                    lblfuncion.Text = "No se realizó Ningun Ajuste"
                Else
                    ' A partial run with failures is stored under the Error name and the buttons
                    ' are re-enabled; the adjustment document still covers the rows that did
                    ' apply.
                    If eror > 0 Then
                        MsgBox("Realizados (" & detot & ") Cambio(s) de " & Val(lblitcontb.Text) & vbNewLine & "Fallaron (" & eror & ") Cambio(s), que no se aplicaron", MsgBoxStyle.Information, "No todos los Ajustes se Aplicaron")
                        lblfuncion.Text = "Realizados (" & detot & ") Cambio(s) de " & Val(lblitcontb.Text) & ", Fallaron (" & eror & ") Cambio(s), que no se aplicaron"
                        If AlmacenarResultadodeProcesos("Error" & elnomcodigo) Then AlmacenarHistoricoLines("Error" & elnomcodigo)
                        tlaplicar.Enabled = True
                        tlcancel.Enabled = True
                        AutOreport1()
                    End If
                End If
            End If
            ' The busy flag is cleared and the history list reloaded on every path that reached
            ' the apply loop.
            inpross = False
            ListarHistorico()
        End If
    End Sub
    ''' <summary>
    ''' Builds one adjustment document from the shortfall quantities and costs of rows with status
    ''' 200, so failed rows and matched (300) rows are left out, and surpluses are never included.
    ''' </summary>
    Private Sub AutOreport1()
        Dim sumacantfisic As Double
        Dim sumacostosaj As Double
        For r = 0 To db1.Rows.Count - 1
            If CDbl(db1.Item(7, r).Value) > 0 And Val(db1.Item(22, r).Value) = 200 Then
                sumacantfisic += CDbl(db1(7, r).Value)
                sumacostosaj += CDbl(db1(8, r).Value)
            End If
        Next
        ' When there is no applied shortfall, no document number is requested and nothing is
        ' created.
        If sumacantfisic = 0 Then Exit Sub
        Dim NumAuto As Integer
        Dim Numfiscal As String

        ' The number is obtained and passed to GuardaAutoConsumo before the document is created;
        ' the confirmation message appears only when Inst_CrearEditarAjusteAuto returns True.
        NumAuto = AumentarNumbers("m"c)
        GuardaAutoConsumo(NumAuto)
        Numfiscal = "1"
        If Inst_CrearEditarAjusteAuto(NumAuto, Main.LblFecaja.Text, "Ajuste por Recolección", "Realización fisica de Inventario ", NombreEmpresa.ToString, "admin", Numfiscal, "Ajuste", "Dpto", 0, sumacantfisic, 0, sumacostosaj, "", YoSoy, UsuarioEnMemoriaTemporal, "", 0) Then MsgBox("¡Se ha creado un autoconsumo con el # (" & NumAuto & ")!", MsgBoxStyle.Information, "Autoconsumo")
    End Sub


End Class
