' Builds a tab-separated summary file of product outflows grouped by department, brand, supplier
' or line, chosen by a numeric mode argument. ReportePorDepartamento first reads the list of group
' keys and names, then queries products per key and writes one total line per group that has rows.
' In mode 0 it appends a services total and a line built by ObtieneLineaCTRLSDeparta from a
' separate monthly file. The shared connection CoN, command, adapter and DataTable MyData are
' module-level state reused across each query, so each phase opens, fills and closes them in
' sequence.
Imports System.Data
Imports Clinicas.ClsMain.ClsTaxes
Imports Clinicas.ClsMain.ClsPrinter
Imports Clinicas.ClsMain.clsAplicacionCH
Imports Clinicas.ClsMain.ClsCentral

Module ModMain

    ''' <summary>
    ''' Exposes the root database user name by reading and writing UserDordaBexRoot; every ConectaLe
    ''' call here passes it.
    ''' </summary>
    Friend Property UserD3xDRoot As String
        Get
            Return UserDordaBexRoot
        End Get
        Set(value As String)
            UserDordaBexRoot = value
        End Set
    End Property
    ''' <summary>
    ''' Exposes the root database password by reading and writing PassDordaBexRoot.
    ''' </summary>
    Friend Property PassD3xDRoot As String
        Get
            Return PassDordaBexRoot
        End Get
        Set(value As String)
            PassDordaBexRoot = value
        End Set
    End Property

    ''' <summary>
    ''' Passed to My_Formati for every money column in the report lines; quantities use 3 instead.
    ''' </summary>
    Public decTot As Short

    ''' <summary>
    ''' Returns True only when the report file was written to the end; a failed connection, an empty
    ''' key list or any error returns False. HP1 picks the grouping: 1 brand, 2 supplier, 3 line,
    ''' and 0 or 4 department.
    ''' </summary>
    Friend Function ReportePorDepartamento(ByVal nfile As String, ByVal HP1 As Short) As Boolean
        Dim i As Integer
        Dim nrotcmarcada As Double, tmarcada As Double, totalimpoloca As Double, totalinv As Double, totalrecargof As Double, decimporte As Double
        Dim ToTalPrintSI As Integer
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then
            ReportePorDepartamento = False
            Exit Function
        End If
        MyData = New DataTable
        MyCommand.Connection = CoN
        Dim nces As Short = 0
        Dim cveidr As String, desider As String
        ' Supplier mode reads keys from proveedores; the other modes read mlinea rows whose
        ' ltipolinea is mapped from HP1 (1 to 3, 3 to 1, 4 to 2, anything else 0).
        If HP1 = 2 Then
            MyCommand.CommandText = "select sproid, snombre from proveedores order by snombre ASC;"
            cveidr = "sproid"
            desider = "snombre"
        Else
            If HP1 = 1 Then
                nces = 3
            ElseIf HP1 = 3 Then
                nces = 1
            ElseIf HP1 = 4 Then
                nces = 2
            End If
            MyCommand.CommandText = "select lcodigo,llinea from mlinea where ltipolinea=" & nces & " order by llinea ASC;"
            cveidr = "lcodigo"
            desider = "llinea"
        End If
        Dim datadep(0, 2) As String
        Try
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            If MyData.Rows.Count > 0 Then
                Dim Wcon As Integer = Val(MyData.Rows.Count)
                ' The array gets one row more than the query returned, and the per-group loop
                ' below runs through that extra index as well.
                ReDim datadep(Wcon, 2)
                Dim reg As Integer
                For reg = 0 To MyData.Rows.Count - 1
                    datadep(reg, 0) = MyData.Rows(reg).Item(cveidr).ToString
                    datadep(reg, 1) = MyData.Rows(reg).Item(desider).ToString
                Next
                ToTalPrintSI = Wcon
                ' In department mode the extra row gets key "0", so products with department id 0
                ' also get a line, with an empty name.
                If HP1 = 0 Then datadep(ToTalPrintSI, 0) = "0"
            End If
            CN_Close(CoN)
            ' With no keys there is nothing to group, so no output file is created.
            If ToTalPrintSI = 0 Then
                ReportePorDepartamento = False
                Exit Function
            End If
        Catch ex As Exception
            CN_Close(CoN)
            ReportePorDepartamento = False
            Exit Function
        End Try
        ' The output file prefix depends on mode; modes 0 and 4 share fDD-SA, and nfile completes
        ' the name.
        Dim localfilenameinv As String = RutaMain.ToString & EmpFolder & "Data\fDD-SA" & nfile & ".Res"
        If HP1 = 1 Then
            localfilenameinv = RutaMain.ToString & EmpFolder & "Data\fMM-RC" & nfile & ".Res"
        ElseIf HP1 = 2 Then
            localfilenameinv = RutaMain.ToString & EmpFolder & "Data\fPP-SR" & nfile & ".Res"
        ElseIf HP1 = 3 Then
            localfilenameinv = RutaMain.ToString & EmpFolder & "Data\fDS-UB" & nfile & ".Res"
        End If
        ' File number 1 stays open until the end of the function; every exit path after this point
        ' closes it.
        FileOpen(1, localfilenameinv, OpenMode.Output)
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then
            FileClose(1)
            ReportePorDepartamento = False
            Exit Function
        End If
        MyData = New DataTable
        MyCommand.Connection = CoN
        Try
            ' Inclusive upper bound: indexes 0 to ToTalPrintSI cover every fetched key plus the
            ' extra row.
            For i = 0 To ToTalPrintSI
                If HP1 = 1 Then
                    ' Only products with psalidasx above zero are read, so groups with no outflow
                    ' produce no line.
                    MyCommand.CommandText = "select pmarid, pmarca, psalidasx, ptotalsalidas, pcosto, piva, pden FROM productos where pmarid=" & Val(datadep(i, 0)) & " and psalidasx > 0;"

                ElseIf HP1 = 2 Then
                    MyCommand.CommandText = "select pproid, pproveedor, psalidasx, ptotalsalidas, pcosto, piva, pden FROM productos where pproid=" & Val(datadep(i, 0)) & " and psalidasx > 0;"

                ElseIf HP1 = 3 Then
                    MyCommand.CommandText = "select plinid, psublinea, psalidasx, ptotalsalidas, pcosto, piva, pden FROM productos where plinid=" & Val(datadep(i, 0)) & " and psalidasx > 0;"
                Else
                    MyCommand.CommandText = "select pdepaid, pdepartamento, psalidasx, ptotalsalidas, pcosto, piva, pden FROM productos where pdepaid=" & Val(datadep(i, 0)) & " and psalidasx > 0;"
                End If
                MyAdapter.SelectCommand = MyCommand
                Try
                    ' Fill appends to MyData, so rows must be cleared after each group or the next
                    ' group would repeat them.
                    MyAdapter.Fill(MyData)

                    If MyData.Rows.Count > 0 Then
                        Dim reg As Integer
                        For reg = 0 To MyData.Rows.Count - 1
                            If IsNumeric(MyData.Rows(reg).Item("psalidasx").ToString) Then
                                ' Quantity accumulates across the group's rows, while tmarcada
                                ' below holds only the current row's sales total.
                                nrotcmarcada += Reemplazardecimales(MyData.Rows(reg).Item("psalidasx").ToString)
                            End If
                            If IsNumeric(MyData.Rows(reg).Item("ptotalsalidas").ToString) Then
                                tmarcada = Reemplazardecimales(MyData.Rows(reg).Item("ptotalsalidas").ToString)
                            Else
                                tmarcada = 0
                            End If
                            If IsNumeric(MyData.Rows(reg).Item("pcosto").ToString) Then
                                ' Cost of outflow is quantity times unit cost; for example 5 units
                                ' at 12.50 gives 62.50.
                                totalimpoloca = My_Formati(Reemplazardecimales(MyData.Rows(reg).Item("psalidasx").ToString) * Reemplazardecimales(MyData.Rows(reg).Item("pcosto").ToString), decTot)
                            End If
                            'agregado para control
                            If Val(MyData.Rows(reg).Item("pden").ToString) = 1 Then
                                totalimpoloca = 0
                            End If
                            'hasta aqui
                            Dim iva As Double = DevTaxNowValorDbl(DevTaxNameSTR(CInt(Val(MyData.Rows(reg).Item("piva").ToString))))
                            totalrecargof += tmarcada
                            decimporte += totalimpoloca
                            ' Tax is sales total times rate over 100, so 200 at rate 16 gives 32;
                            ' Format turns the rate into text that is converted back to a number
                            ' for the multiplication.
                            totalinv += My_Formati(tmarcada * Format(iva, "00.00") / 100, decTot)
                        Next
                        MyData.Rows.Clear()
                        ' Line layout: key, name, quantity, sales total, cost total, tax total,
                        ' separated by tabs.
                        PrintLine(1, datadep(i, 0) & vbTab & datadep(i, 1) & vbTab & My_Formati(nrotcmarcada, 3) & vbTab & My_Formati(totalrecargof, decTot) & vbTab & My_Formati(decimporte, decTot) & vbTab & My_Formati(totalinv, decTot))
                        ' Accumulators are reset so the next group starts from zero.
                        nrotcmarcada = 0
                        totalrecargof = 0
                        decimporte = 0
                        totalinv = 0
                    End If
                Catch ex As Exception
                    ' A failed group is skipped without a line, and its partial totals and rows
                    ' are discarded so the loop can continue.
                    MyData.Rows.Clear()
                    nrotcmarcada = 0
                    totalrecargof = 0
                    decimporte = 0
                    totalinv = 0
                End Try

            Next
            CN_Close(CoN)
            ' Only the department report adds services and CTRL+S totals after the product groups.
            If HP1 = 0 Then
                If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = True Then
                    MyData = New DataTable
                    MyCommand.Connection = CoN
                    MyCommand.CommandText = "select ssalidasx, stotalsalidas, scosto, siva FROM servicios where ssalidasx>0"
                    MyAdapter.SelectCommand = MyCommand
                    nrotcmarcada = 0
                    totalrecargof = 0
                    decimporte = 0
                    totalinv = 0
                    Try
                        MyAdapter.Fill(MyData)
                        If MyData.Rows.Count > 0 Then
                            Dim reg As Integer
                            For reg = 0 To MyData.Rows.Count - 1
                                Dim themenope As Double = 0
                                Dim ToTalcontsopb As Double = 0
                                Dim totalpor As Double = 0
                                Dim totalservienta As Double = 0
                                If IsNumeric(MyData.Rows(reg).Item("ssalidasx").ToString) Then
                                    totalpor = Reemplazardecimales(MyData.Rows(reg).Item("ssalidasx").ToString)
                                End If
                                If IsNumeric(MyData.Rows(reg).Item("stotalsalidas").ToString) Then
                                    totalservienta = Reemplazardecimales(MyData.Rows(reg).Item("stotalsalidas").ToString)
                                End If

                                nrotcmarcada += totalpor
                                ' Service cost is quantity times scosto, computed without the
                                ' IsNumeric check used for the other fields.
                                ToTalcontsopb = totalpor * Reemplazardecimales(MyData.Rows(reg).Item("scosto").ToString)

                                themenope = DevTaxNowValorDbl(DevTaxNameSTR(CInt(Val(MyData.Rows(reg).Item("siva").ToString))))
                                totalrecargof += totalservienta
                                decimporte += ToTalcontsopb
                                totalinv += My_Formati(totalservienta * Format(themenope, "00.00") / 100, decTot)
                            Next
                            MyData.Rows.Clear()
                            ' Services are written as one line with key 0 and the fixed name
                            ' Servicios, in the same column layout as the groups.
                            PrintLine(1, 0 & vbTab & "Servicios" & vbTab & My_Formati(nrotcmarcada, 3) & vbTab & My_Formati(totalrecargof, decTot) & vbTab & My_Formati(decimporte, decTot) & vbTab & My_Formati(totalinv, decTot))
                            nrotcmarcada = 0
                            totalrecargof = 0
                            decimporte = 0
                        End If
                        CN_Close(CoN)
                    Catch ex As Exception
                        CN_Close(CoN)
                        ' Rethrown so the outer handler closes the output file and logs the error.
                        Throw
                    End Try
                End If

                Dim filenameM As String = ""
                Dim nfres As String = nfile
                ' The month comes from the main form's date label unless nfile itself parses as a
                ' date.
                Dim dr1 As Date = Main.LblFecaja.Text
                If IsDate(nfres) Then dr1 = CDate(nfile)
                '*************************CODE EN SCTRL+S A VENTAS+
                filenameM = Format(dr1.Month, "00") & "-" & dr1.Year
                ' Empty date and direction 0 make every line of that month's file count toward the
                ' totals.
                Dim retlinctrls As String = ObtieneLineaCTRLSDeparta(filenameM, "", 0)
                If retlinctrls <> "" Then
                    PrintLine(1, retlinctrls)
                End If
            End If


            FileClose(1)
            ReportePorDepartamento = True
        Catch ex As Exception
            FileClose(1)
            CN_Close(CoN)
            ' Errors are logged through Errores_locales with a context message instead of being
            ' passed to the caller.
            Errores_locales(Err.Number, ex.Message, "Generando reporte por departamentos")
            ReportePorDepartamento = False
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' Reads the monthly CTRL+S file and returns one report line with net totals, or an empty
    ''' string when the file is missing, nothing matches or reading fails. A non-empty fechaexacta
    ''' keeps only lines whose first field equals it; nentraosale 1 keeps lines whose ninth field is
    ''' 0, 2 keeps those whose ninth field is 1, and 0 keeps all.
    ''' </summary>
    Private Function ObtieneLineaCTRLSDeparta(ByVal nfile As String, ByVal fechaexacta As String, ByVal nentraosale As Short) As String
        Dim archrescotrls As String = RutaMain.ToString & EmpFolder & "Data\fSCTRLS-IN" & nfile & ".Res"
        If Not My.Computer.FileSystem.FileExists(archrescotrls) Then
            ObtieneLineaCTRLSDeparta = ""
            Exit Function
        End If
        ' FreeFile gives a new file number, so this read does not clash with number 1, which the
        ' caller still has open for writing.
        Dim ntd As Short = FreeFile()
        Try
            FileOpen(ntd, archrescotrls, OpenMode.Input)
            Dim ntot(6) As Double
            Dim retline As String = ""
            Dim cret As Integer = 0
            While Not EOF(ntd)
                Dim lnssdw(8) As String
                Dim tline As String = LineInput(ntd)
                ' Each line is split on tabs; fields 5, 6 and 7 are summed, and field 8 decides
                ' which set of totals they go to. A line with fewer than nine fields raises an
                ' error, and the function then returns an empty string.
                lnssdw = Split(tline, vbTab)
                Dim secomp As Boolean = True
                If fechaexacta <> "" Then
                    If fechaexacta <> lnssdw(0) Then secomp = False
                End If
                If secomp And nentraosale > 0 Then
                    If nentraosale = 1 Then
                        If Val(lnssdw(8)) <> 0 Then
                            secomp = False
                        End If
                    ElseIf nentraosale = 2 Then
                        If Val(lnssdw(8)) <> 1 Then
                            secomp = False
                        End If
                    End If
                End If
                If secomp Then
                    ' Lines with field 8 equal to 0 add to ntot 0 to 2, all others to ntot 3 to 5,
                    ' so the result is the first set minus the second.
                    If Val(lnssdw(8)) = 0 Then
                        If IsNumeric(lnssdw(5)) Then ntot(0) += CDbl(lnssdw(5))
                        If IsNumeric(lnssdw(6)) Then ntot(1) += CDbl(lnssdw(6))
                        If IsNumeric(lnssdw(7)) Then ntot(2) += CDbl(lnssdw(7))
                    Else
                        If IsNumeric(lnssdw(5)) Then ntot(3) += CDbl(lnssdw(5))
                        If IsNumeric(lnssdw(6)) Then ntot(4) += CDbl(lnssdw(6))
                        If IsNumeric(lnssdw(7)) Then ntot(5) += CDbl(lnssdw(7))
                    End If
                    cret += 1
                End If
            End While
            If cret > 0 Then
                ' Net example: field 5 summing to 10 in the first set and 4 in the second gives a
                ' quantity of 6. The cost column is always 0 and the tax column comes from field
                ' 7.
                retline = 0 & vbTab & "Otros Servicios por CTRL+S" & vbTab & My_Formati(ntot(0) - ntot(3), 3) & vbTab & My_Formati(ntot(1) - ntot(4), decTot) & vbTab & My_Formati(0, decTot) & vbTab & My_Formati(ntot(2) - ntot(5), decTot)
            End If
            FileClose(ntd)
            ObtieneLineaCTRLSDeparta = retline
        Catch ex As Exception
            FileClose(ntd)
            ObtieneLineaCTRLSDeparta = ""
        End Try
    End Function

    ''' <summary>
    ''' Produces an inventory snapshot by passing "Dai-imag" plus nfile to ReportedeInventarios and
    ''' returning its result.
    ''' </summary>
    Friend Function ImageFlashInventoryToday(ByVal nfile As String, ByVal NreporGloblal As Boolean) As Boolean
        Return ReportedeInventarios("Dai-imag" & nfile, NreporGloblal)
    End Function

End Module
