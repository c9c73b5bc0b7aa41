' Writes tab-separated report files into the company's Data folder, one line per product, service
' or group, from the productos, servicios, proveedores and mlinea tables. Each function connects
' through ConectaLe and fills the module-level MyData through the shared MyCommand and MyAdapter.
' It then writes lines with PrintLine to file number 1 and closes the connection and the file.
' Because the file number, the CoN connection and the command objects are shared, one report has
' to finish before another starts. Each function returns True when the file was written and False
' on failure, with errors reported through Errores_locales.
Imports System.Text

Partial Module ModMain

#Region "Reportes"
    ''' <summary>
    ''' Builds the production and inventory movement report, one line per product, giving quantity
    ''' and money pairs for each kind of movement. The result is False when the connection fails or
    ''' any step throws.
    ''' </summary>
    Friend Function ReportedeProduccionInventarios(nfile As String) As Boolean
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then
            Return False
        End If

        ' The name is built from nfile, so an nfile of "05" ends in "fPRDcc-IN05.Res". Opening
        ' with OpenMode.Output replaces an earlier file of the same name.
        Dim RFile As String = RutaMain.ToString & EmpFolder & "Data\" & "fPRDcc-IN" & nfile + ".Res"
        Dim linea As New System.Text.StringBuilder

        MyData = New DataTable
        MyCommand.Connection = CoN
        ' Lists only products that have something in production, already produced or fed into
        ' production, ordered by description.
        MyCommand.CommandText = "select pcode,pmedida,preferencia, pdescribe, pdepaid, pdepartamento, plinid, psublinea, pmarid, pmarca," & _
                               " pproid, pproveedor, piva, pcosto, pexiste, pden, pdeposito1, pdeposito2, pdeposito3, pcomprometido, pproduce, pcostoxuniini," & _
                               " pinventarioinicial, pcostoinventi, pentradasx, ptotalentradas, psalidasx, ptotalsalidas, pajustadox, ptotalajustado," & _
                               " pcosto, pproducido, ptotalproducido, pinproduce, ptotinproduce, pcomision" & _
                               " FROM productos where pproduce >0 or pproducido >0 or pinproduce >0 order by pdescribe ASC"
        MyAdapter.SelectCommand = MyCommand

        Dim r As Int32
        Dim unid As Double
        Dim totMon As Double

        Try
            MyAdapter.Fill(MyData)

            FileOpen(1, RFile, OpenMode.Output)
            If MyData.Rows.Count > 0 Then
                For r = 0 To MyData.Rows.Count - 1
                    ' The builder is shared by every row, so it is emptied before each line is
                    ' assembled.
                    linea.Length = 0
                    linea.Append(MyData.Rows(r).Item("pcode").ToString & vbTab & MyData.Rows(r).Item("pdescribe").ToString & vbTab & MyData.Rows(r).Item("pdepaid").ToString & vbTab & MyData.Rows(r).Item("pdepartamento").ToString & vbTab)
                    linea.Append(MyData.Rows(r).Item("pproid").ToString & vbTab & MyData.Rows(r).Item("pproveedor").ToString & vbTab & DevTaxNameSTR(Val(MyData.Rows(r).Item("piva").ToString)) & vbTab)

                    Dim pMedida = MyData.Rows(r).Item("pmedida").ToString
                    unid = 0
                    totMon = 0
                    ' Unit cost of the opening inventory is its total cost divided by its
                    ' quantity: 10 units costing 250 give 25. A zero or negative quantity skips
                    ' the division and gives 0.
                    If Reemplazardecimales(MyData.Rows(r).Item("pinventarioinicial").ToString) > 0 Then
                        unid = My_Formati(Reemplazardecimales(MyData.Rows(r).Item("pcostoinventi").ToString) / Reemplazardecimales(MyData.Rows(r).Item("pinventarioinicial").ToString), decTot, 0)
                    Else
                        unid = 0
                    End If
                    linea.Append(Reemplazardecimales(MyData.Rows(r).Item("pinventarioinicial").ToString) & vbTab & My_Formati(Reemplazardecimales(MyData.Rows(r).Item("pcostoinventi").ToString), decTot, 0) & vbTab & unid & vbTab)

                    ' Quantity in production is rounded to the number of decimals that
                    ' DevFormatoUnidadINT returns for the unit of measure. Its money value is that
                    ' quantity times the current cost, not a stored total.
                    unid = My_Formati(Reemplazardecimales(MyData.Rows(r).Item("pproduce").ToString), DevFormatoUnidadINT(pMedida), 0)
                    totMon = Reemplazardecimales(MyData.Rows(r).Item("pcosto").ToString) * unid

                    linea.Append(unid & vbTab & My_Formati(totMon, decTot, 0) & vbTab)

                    ' Produced and fed-into-production pairs take their money values from stored
                    ' totals rather than recomputing them from cost.
                    unid = My_Formati(Reemplazardecimales(MyData.Rows(r).Item("pproducido").ToString), DevFormatoUnidadINT(pMedida), 0)
                    totMon = Reemplazardecimales(MyData.Rows(r).Item("ptotalproducido").ToString)
                    linea.Append(unid & vbTab & My_Formati(totMon, decTot, 0) & vbTab)

                    unid = My_Formati(Reemplazardecimales(MyData.Rows(r).Item("pinproduce").ToString), DevFormatoUnidadINT(pMedida), 0)
                    totMon = Reemplazardecimales(MyData.Rows(r).Item("ptotinproduce").ToString)

                    linea.Append(unid & vbTab & My_Formati(totMon, decTot, 0) & vbTab)

                    ' Entries that did not come from production are total entries minus the
                    ' production input. With 12 entries of which 5 came from production, the
                    ' result is 7 units. Both the units and the money are clamped to zero below.
                    unid = My_Formati(Reemplazardecimales(MyData.Rows(r).Item("pentradasx").ToString) - Reemplazardecimales(MyData.Rows(r).Item("pinproduce").ToString), DevFormatoUnidadINT(pMedida), 0)
                    totMon = Reemplazardecimales(MyData.Rows(r).Item("ptotalentradas").ToString) - Reemplazardecimales(MyData.Rows(r).Item("ptotinproduce").ToString)

                    If unid < 0 Then unid = 0
                    If totMon < 0 Then totMon = 0

                    linea.Append(unid & vbTab & My_Formati(totMon, decTot, 0) & vbTab)

                    ' Exits are valued at the current cost. The stored ptotalsalidas follows as an
                    ' extra column, so both valuations appear on the line.
                    unid = My_Formati(Reemplazardecimales(MyData.Rows(r).Item("psalidasx").ToString), DevFormatoUnidadINT(pMedida), 0)
                    totMon = Reemplazardecimales(MyData.Rows(r).Item("psalidasx").ToString) * Reemplazardecimales(MyData.Rows(r).Item("pcosto").ToString)

                    linea.Append(unid & vbTab & My_Formati(totMon, decTot, 0) & vbTab & CDbl(Reemplazardecimales(MyData.Rows(r).Item("ptotalsalidas").ToString)) & vbTab)


                    unid = My_Formati(Reemplazardecimales(MyData.Rows(r).Item("pajustadox").ToString), DevFormatoUnidadINT(pMedida), 0)
                    totMon = Reemplazardecimales(MyData.Rows(r).Item("ptotalajustado").ToString)
                    linea.Append(unid & vbTab & My_Formati(totMon, decTot, 0) & vbTab)
                    ' Total stock adds the existence, the three deposits, the committed quantity
                    ' and the quantity in production, and is valued at the current cost.
                    unid = Reemplazardecimales(MyData.Rows(r).Item("pexiste").ToString) + Reemplazardecimales(MyData.Rows(r).Item("pdeposito1").ToString) + Reemplazardecimales(MyData.Rows(r).Item("pdeposito2").ToString) + Reemplazardecimales(MyData.Rows(r).Item("pdeposito3").ToString) + Reemplazardecimales(MyData.Rows(r).Item("pcomprometido").ToString) + Reemplazardecimales(MyData.Rows(r).Item("pproduce").ToString)
                    totMon = Reemplazardecimales(MyData.Rows(r).Item("pcosto").ToString) * unid
                    linea.Append(unid & vbTab & My_Formati(totMon, decTot, 0) & vbTab)
                    ' The line ends with the pden flag, the line, subline, brand, reference and
                    ' commission columns, so the column order here defines the file layout.
                    linea.Append(Val(MyData.Rows(r).Item("pden").ToString) & vbTab & MyData.Rows(r).Item("plinid").ToString & vbTab & MyData.Rows(r).Item("psublinea").ToString & vbTab & MyData.Rows(r).Item("pmarid").ToString & vbTab & MyData.Rows(r).Item("pmarca").ToString & vbTab & MyData.Rows(r).Item("preferencia").ToString & vbTab & CDbl(Reemplazardecimales(MyData.Rows(r).Item("pcomision").ToString)))
                    PrintLine(1, linea.ToString)
                Next r
            End If
            CN_Close(CoN)
            FileClose(1)

            Return (True)
        Catch ex As Exception
            CN_Close(CoN)
            FileClose(1)
            Errores_locales(Err.Number, ex.Message, "Generando reporte de inventario")
            Return (False)
        Finally
            CN_Close(CoN)
            FileClose(1)
        End Try

    End Function

    ''' <summary>
    ''' Writes one line per service with its cost, exit quantity, value at cost, stored exit total,
    ''' tax on that total and smoneydif. A failed connection leaves through Exit Function, which
    ''' returns the default False.
    ''' </summary>
    Friend Function ReportedeServicios(nfile As String) As Boolean

        Dim RFile As String = RutaMain.ToString & EmpFolder & "Data\" & "fS-IN" & nfile + ".Res"
        Dim linea As New System.Text.StringBuilder
        Dim r As Int32

        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then Exit Function
        MyData = New DataTable
        MyCommand.Connection = CoN
        MyCommand.CommandText = "select scode, sdescribe, sextras, scosto, ssalidasx, stotalsalidas, scomision, siva, smoneydif" & _
                                 " FROM servicios order by sdescribe ASC"
        MyAdapter.SelectCommand = MyCommand

        Try
            MyAdapter.Fill(MyData)

            FileOpen(1, RFile, OpenMode.Output)
            If MyData.Rows.Count > 0 Then
                For r = 0 To MyData.Rows.Count - 1
                    linea.Length = 0
                    ' The stored exit total is the base on which tax is computed.
                    Dim _totMonNoGraba As Double = My_Formati(Reemplazardecimales(MyData.Rows(r).Item("stotalsalidas").ToString), decTot, 0)
                    Dim _totMonDev As Double
                    ' The siva code is turned into a tax name and then into its current rate.
                    Dim xValDev As Double = DevTaxNowValorDbl(DevTaxNameSTR(Val(MyData.Rows(r).Item("siva").ToString)))

                    ' Format turns the rate into a two-decimal string that is converted back to a
                    ' number for the product. A total of 200 at rate 16 gives a tax of 32.
                    _totMonDev = My_Formati((_totMonNoGraba * Format(xValDev, "00.00")) / 100, decTot, 0)

                    ' The quantity is always written with 3 decimals, while the money columns use
                    ' decTot.
                    linea.Append(MyData.Rows(r).Item("scode").ToString & vbTab & MyData.Rows(r).Item("sdescribe").ToString & vbTab & MyData.Rows(r).Item("sextras").ToString & vbTab _
                           & My_Formati(Reemplazardecimales(MyData.Rows(r).Item("scosto").ToString), decTot, 0) & vbTab & My_Formati(Reemplazardecimales(MyData.Rows(r).Item("ssalidasx").ToString), 3, 0) & vbTab _
                           & My_Formati(Reemplazardecimales(MyData.Rows(r).Item("scosto").ToString) * Reemplazardecimales(MyData.Rows(r).Item("ssalidasx").ToString), decTot, 0) & vbTab & _totMonNoGraba & vbTab & _totMonDev & vbTab _
                           & Val(MyData.Rows(r).Item("smoneydif").ToString))
                    PrintLine(1, linea.ToString)
                Next r
            End If
            CN_Close(CoN)
            FileClose(1)
            Return (True)
        Catch ex As Exception
            CN_Close(CoN)
            FileClose(1)
            Errores_locales(Err.Number, ex.Message, "Generando reporte de Servicios")
            Return (False)
        End Try

    End Function


    ''' <summary>
    ''' Writes a daily summary of today's movements grouped by the key that hp1 selects. 2 groups by
    ''' supplier, 1 by brand, 3 by line and any other value by department. The first pass loads the
    ''' list of groups, and a second connection then sums each group's products. For hp1 = 0 a
    ''' services line and a control line are added at the end.
    ''' </summary>
    Friend Function ReportePorDepartDiario(nfile As String, hp1 As Int16) As Boolean

        Dim finOP As Int16 = 0
        ' Each row holds a group code in column 0 and its description in column 1.
        Dim getListado(0, 2) As String
        '----------------------- Obtengo la lista 23-9-2019
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then
            Return (False)
        End If

        MyData = New DataTable
        MyCommand.Connection = CoN

        Dim getCode As Int16 = 0
        Dim vCode As String
        Dim vDescribe As String

        ' For mlinea, hp1 4, 3 and 1 select ltipolinea 2, 1 and 3. Any other value except 2 keeps
        ' type 0.
        If hp1 = 2 Then
            MyCommand.CommandText = "select sproid, snombre from proveedores order by snombre ASC;"
            vCode = "sproid"
            vDescribe = "snombre"
        Else
            If hp1 = 4 Then
                getCode = 2
            ElseIf hp1 = 3 Then
                getCode = 1
            ElseIf hp1 = 1 Then
                getCode = 3
            End If
            MyCommand.CommandText = "select lcodigo,llinea from mlinea where ltipolinea=" & getCode & " order by llinea ASC;"
            vCode = "lcodigo"
            vDescribe = "llinea"
        End If


        MyAdapter.SelectCommand = MyCommand

        Try
            MyAdapter.Fill(MyData)

            If MyData.Rows.Count > 0 Then
                Dim TamGet As Integer = MyData.Rows.Count
                Dim r As Integer
                ' ReDim keeps TamGet + 1 rows, so index finOP is an extra slot. The loop below
                ' runs up to finOP inclusive, so that slot is queried too. Under hp1 = 0 it gets
                ' code "0". Otherwise it stays Nothing and is sent as an empty string.
                ReDim getListado(TamGet, 2)
                For r = 0 To MyData.Rows.Count - 1
                    getListado(r, 0) = MyData.Rows(r).Item(vCode).ToString
                    getListado(r, 1) = MyData.Rows(r).Item(vDescribe).ToString
                Next r
                finOP = TamGet
                If hp1 = 0 Then
                    getListado(finOP, 0) = "0"
                End If
            End If

            CN_Close(CoN)
            ' With no groups found, no file is created and the result is False.
            If finOP = 0 Then
                Return (False)
            End If
        Catch ex As Exception
            CN_Close(CoN)
            Return (False)
        End Try

        '------------------------------------------------
        Dim RFile As String = RutaMain.ToString & EmpFolder & "Data\" & "fDDD-SAX" + nfile + ".Res"
        ' hp1 also picks the file prefix, and values other than 1, 2 and 3 keep the department
        ' prefix.
        If hp1 = 1 Then
            RFile = RutaMain.ToString & EmpFolder & "Data\" & "fMMM-RCX" + nfile + ".Res"
        ElseIf hp1 = 2 Then
            RFile = RutaMain.ToString & EmpFolder & "Data\" & "fPPP-SRX" + nfile + ".Res"
        ElseIf hp1 = 3 Then
            RFile = RutaMain.ToString & EmpFolder & "Data\" & "fDDS-UBX" + nfile + ".Res"
        End If
        Dim r_txt As Integer
        Dim unid As Double
        Dim tar As Double
        Dim costo As Double
        Dim totMon As Double
        Dim totSalidasPen As Double = 0
        Dim totMonImp As Double = 0

        FileOpen(1, RFile, OpenMode.Output)
        ' The first connection was closed after the list was read, so a new one is opened. On
        ' failure the file, already opened empty, is closed.
        If Not ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = True Then
            FileClose(1)
            Return (False)
        End If
        MyData = New DataTable
        MyCommand.Connection = CoN

        Try
            For r_txt = 0 To finOP
                ' The same command is reused for every group, so the old @codigo parameter has to
                ' be removed before it is added again.
                MyCommand.Parameters.Clear()
                MyCommand.Parameters.AddWithValue("@codigo", If(getListado(r_txt, 0), ""))
                ' The same hp1 mapping picks the product column that is compared with the group
                ' code: brand, supplier, line or department.
                If hp1 = 1 Then
                    MyCommand.CommandText = "select phoy, ptotalhoy, pcosto, piva, pden FROM productos where pmarid=@codigo and phoy > 0;"
                ElseIf hp1 = 2 Then
                    MyCommand.CommandText = "select phoy, ptotalhoy, pcosto, piva, pden FROM productos where pproid=@codigo and phoy > 0;"
                ElseIf hp1 = 3 Then
                    MyCommand.CommandText = "select phoy, ptotalhoy, pcosto, piva, pden FROM productos where plinid=@codigo and phoy > 0;"
                Else
                    MyCommand.CommandText = "select phoy, ptotalhoy, pcosto, piva, pden FROM productos where pdepaid=@codigo and phoy > 0;"
                End If


                MyAdapter.SelectCommand = MyCommand
                Try
                    MyAdapter.Fill(MyData)
                    ' A group with no product moved today writes no line.
                    If MyData.Rows.Count > 0 Then
                        Dim r As Integer

                        For r = 0 To MyData.Rows.Count - 1
                            ' Units accumulate phoy over the group's rows. tar holds the current
                            ' row's sales total and is added to totSalidasPen below.
                            If IsNumeric(MyData.Rows(r).Item("phoy").ToString) = True Then unid = unid + My_Formati(Reemplazardecimales(MyData.Rows(r).Item("phoy").ToString), decTot, 0)
                            If IsNumeric(MyData.Rows(r).Item("ptotalhoy").ToString) = True Then tar = My_Formati(Reemplazardecimales(MyData.Rows(r).Item("ptotalhoy").ToString), decTot, 0)
                            ' The row's cost is today's quantity times the unit cost. Products
                            ' whose pden is 1 contribute no cost.
                            If IsNumeric(MyData.Rows(r).Item("pcosto").ToString) = True Then costo = My_Formati(Reemplazardecimales(MyData.Rows(r).Item("phoy").ToString) * Reemplazardecimales(MyData.Rows(r).Item("pcosto").ToString), decTot, 0)

                            If Val(MyData.Rows(r).Item("pden").ToString) = 1 Then
                                costo = 0
                            End If

                            Dim piva As Double = Val(MyData.Rows(r).Item("piva").ToString)
                            Dim xIva As Double = DevTaxNowValorDbl(DevTaxNameSTR(piva))

                            totSalidasPen = totSalidasPen + tar
                            totMon = totMon + costo
                            ' Tax is the row's sales total times its rate over 100: 100 sold at
                            ' rate 12 adds 12.
                            totMonImp = totMonImp + My_Formati(tar * Format(xIva, "00.00") / 100, decTot, 0)
                        Next
                        ' Fill appends to MyData, so its rows are cleared before the next group is
                        ' loaded.
                        MyData.Rows.Clear()
                        ' Columns are code, description, units with 3 decimals, sales, cost and
                        ' tax. The totals are then reset for the next group.
                        PrintLine(1, getListado(r_txt, 0) & vbTab & getListado(r_txt, 1) & vbTab & My_Formati(unid, 3, 0) & vbTab & My_Formati(totSalidasPen, decTot, 0) & vbTab & My_Formati(totMon, decTot, 0) & vbTab & My_Formati(totMonImp, decTot, 0))
                        unid = 0
                        totSalidasPen = 0
                        totMon = 0
                        totMonImp = 0
                    End If
                Catch ex As Exception
                    ' A failure in one group is reported, its partial totals are dropped and the
                    ' loop goes on with the next group.
                    MyData.Rows.Clear()
                    unid = 0
                    totSalidasPen = 0
                    totMon = 0
                    totMonImp = 0
                    Errores_locales(Err.Number, ex.Message, "Generando reporte por departamentos diarios")
                End Try
            Next r_txt
            MyCommand.Parameters.Clear()
            CN_Close(CoN)
            unid = 0
            totSalidasPen = 0
            totMon = 0
            totMonImp = 0

            ' Only the hp1 = 0 report gets the services summary and the control line. The
            ' accumulators were reset above for this reuse.
            If hp1 = 0 Then
                '------------------------------ Servicios
                If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = True Then
                    MyData = New DataTable
                    MyCommand.Connection = CoN
                    MyCommand.CommandText = "select shoy, stotalhoy, scosto, siva FROM servicios where shoy > 0;"
                    MyAdapter.SelectCommand = MyCommand
                    Try
                        MyAdapter.Fill(MyData)
                        If MyData.Rows.Count > 0 Then
                            Dim r As Integer
                            Dim ips As Double
                            For r = 0 To MyData.Rows.Count - 1
                                ' Services are summed the same way as products: units from shoy,
                                ' sales from stotalhoy, cost as shoy times scosto, and tax at each
                                ' service's rate.
                                If IsNumeric(MyData.Rows(r).Item("shoy").ToString) = True Then unid = unid + My_Formati(Reemplazardecimales(MyData.Rows(r).Item("shoy").ToString), decTot, 0)
                                If IsNumeric(MyData.Rows(r).Item("stotalhoy").ToString) = True Then ips = My_Formati(Reemplazardecimales(MyData.Rows(r).Item("stotalhoy").ToString), decTot, 0)
                                totSalidasPen = totSalidasPen + ips
                                If IsNumeric(MyData.Rows(r).Item("scosto").ToString) = True Then totMon = totMon + My_Formati(Reemplazardecimales(MyData.Rows(r).Item("shoy").ToString) * Reemplazardecimales(MyData.Rows(r).Item("scosto").ToString), decTot, 0)

                                Dim ivs As Double = Val(MyData.Rows(r).Item("siva").ToString)
                                Dim xIva As Double = DevTaxNowValorDbl(DevTaxNameSTR(ivs))
                                totMonImp = totMonImp + My_Formati(ips * Format(xIva, "00.00") / 100, decTot, 0)
                            Next
                            MyData.Rows.Clear()
                            ' The services line uses code "0" and the description "Servicios" in
                            ' place of a group code.
                            PrintLine(1, "0" & vbTab & "Servicios" & vbTab & My_Formati(unid, 3, 0) & vbTab & My_Formati(totSalidasPen, decTot, 0) & vbTab & My_Formati(totMon, decTot, 0) & vbTab & My_Formati(totMonImp, decTot, 0))
                            unid = 0
                            totSalidasPen = 0
                            totMon = 0
                        End If
                        CN_Close(CoN)
                    Catch ex As Exception
                        CN_Close(CoN)
                        ' Rethrowing hands the error to the outer handler, which closes the file
                        ' and returns False.
                        Throw
                    End Try
                End If
                Dim xMyAUS As String = ""
                Dim xTdayS As String = nfile
                ' The report date comes from the cash date label unless nfile itself parses as a
                ' date. xMyAUS becomes "MM-yyyy" and xTdayS "dd/MM/yyyy", so month 3 is written as
                ' "03".
                Dim xFech As Date = Main.LblFecaja.Text
                If IsDate(xTdayS) = True Then
                    xFech = CDate(nfile)
                End If
                xMyAUS = Format(xFech.Month, "00") & "-" & CStr(xFech.Year)
                xTdayS = Format(xFech.Day, "00") & "/" & Format(xFech.Month, "00") & "/" & CStr(xFech.Year)
                ' ObtieneLineaCTRLSDeparta supplies the extra line for that month and day. It is
                ' written only when it is not empty.
                Dim xLineaDif As String = ObtieneLineaCTRLSDeparta(xMyAUS, xTdayS, 0)
                If xLineaDif <> "" Then
                    PrintLine(1, xLineaDif)
                End If
            End If
            ' A True result means the file was written. Groups that failed individually were only
            ' reported and left out of the file.
            FileClose(1)
            Return (True)
        Catch ex As Exception
            FileClose(1)
            CN_Close(CoN)
            Errores_locales(Err.Number, ex.Message, "Generando reporte por departamentos diarios")
            Return (False)
        End Try

    End Function

#End Region '----------------------------------------- Reportes

End Module
