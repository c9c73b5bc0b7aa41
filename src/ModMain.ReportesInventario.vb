' Builds two tab- or bar-separated text reports from the MySQL database and can record daily
' inventory statistics. ReportedeInventarios writes one line per product with initial inventory,
' movements, balances and costs, and sums each column as it goes. Depending on its arguments, the
' totals are returned as a bar-joined string in DFactureAnswerSTR or inserted as a row by
' CrearEstadisticaInventDiaria. ReportedeTrasladosRecibido writes one line per received transfer.
' Both reports reuse the module-level CoN, MyCommand, MyAdapter and MyData and file number 1, so
' one report must finish before another that uses these starts.
Imports System.Text
Imports System.Drawing.Text
Imports System.Drawing.Printing
Imports MySql.Data.MySqlClient
Imports System.Xml.XPath
Imports DFiscalCOM
Imports VmaxComVe
Imports TfhkaNet
Imports System.Security.Cryptography
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports System.Web
Partial Module ModMain
    ''' <summary>
    ''' emite archivo de texto con el reporte de inventario final.
    ''' </summary>
    Friend Function ReportedeInventarios(nfile As String, Optional Nestadictica As Boolean = False) As Boolean
        ' ConectaLe opens the shared connection CoN; if it fails, the function returns False
        ' before any file is created.
        Dim R As Boolean
        R = ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal)
        If Not R Then
            Return False
        End If
        ' The path is RutaMain, EmpFolder, "Data\fR-IN", nfile and ".Res" joined with no
        ' separators added, so RutaMain and EmpFolder must already end with a path separator.
        Dim ThisPath As String = String.Format("{0}{1}Data\fR-IN{2}.Res", RutaMain.ToString, EmpFolder, nfile)
        Dim MySTR As New StringBuilder
        MyData = New DataTable()
        MyCommand.Connection = CoN
        Dim grupos As String
        grupos = ""
        ' VB converts MyOwnCode ("5") to the number 5 here, so the second test always holds and
        ' the line, brand, reference and commission columns are always added to the query.
        If MyOwnCode = CodigoVersion.Limited Or MyOwnCode = CodigoVersion.Seguro Or MyOwnCode = CodigoVersion.EBooks Then grupos = ",preferencia,plinid,psublinea,pmarid,pmarca,papartado,pcomision"
        MyCommand.CommandText = "select pcode,pdescribe,pdepaid,pdepartamento,pden,pproid,pproveedor,piva,pmedida,pcosto,pexiste,pdeposito1,pdeposito2,pdeposito3,pdeposito4,pdeposito5,pdeposito6,pdeposito7,pdeposito8,pdeposito9,pdeposito10,pcomprometido,pproduce,pcostoxuniini,pinventarioinicial,pcostoinventi,pentradasx,ptotalentradas,psalidasx,ptotalsalidas,pajustadox,ptotalajustado,pcostosalen,ptrasladoenviado,ptrasladorecibido,pproducido,ptotalproducido,pinproduce,ptotinproduce,pventa1,pmoneydif" & grupos & " FROM productos order by pdescribe ASC"
        MyAdapter.SelectCommand = MyCommand
        Dim idr As Integer
        Dim ubica As String
        Dim costoteinventario, costoteinventari_dbl, saldoCOSTO, saldoCANTIDAD, saldoCOSTOunit As Double
        ' Running totals over all products, starting at 0; after the loop they feed the statistics
        ' string or the statistics row.
        Dim TotInicalAjustes, TotAjusCOSTO, totInicialEntradas, totInicialSalidas, totInicialAjustados, totinicialSaldos, SalTotSalidas, totfinalentra, TotFinalEntraCOSTO, totfinalvol, totInicTrasladoR, TotInicialTrasladosE, TotInicalProdU, TotInicialProd, toinicialinprod, SalTotINPROD_C As Double
        Try
            MyAdapter.Fill(MyData)
            ' Output mode truncates any earlier file, so an empty product table still leaves an
            ' empty file and a True result.
            FileOpen(1, ThisPath, OpenMode.Output, OpenAccess.Default)
            If MyData.Rows.Count > 0 Then
                For idr = 0 To MyData.Rows.Count - 1
                    ubica = MyData.Rows(idr).Item("pmedida").ToString
                    ' Clears the buffer so each product gets its own line.
                    MySTR.Length = 0
                    MySTR.Append(MyData.Rows(idr).Item("pcode").ToString & vbTab & MyData.Rows(idr).Item("pdescribe").ToString & vbTab & MyData.Rows(idr).Item("pdepaid").ToString & vbTab & MyData.Rows(idr).Item("pdepartamento").ToString & vbTab) 'pcode,pdescribe,pdepaid,pdepartamento
                    MySTR.Append(MyData.Rows(idr).Item("pproid").ToString & vbTab & MyData.Rows(idr).Item("pproveedor").ToString & vbTab & DevTaxNameSTR(Val(MyData.Rows(idr).Item("piva").ToString)) & vbTab) 'pproid,pproveedor,piva
                    ' CDbl throws on an empty or non-numeric value, which ends the whole report in
                    ' the Catch, with the lines written so far left in the file.
                    costoteinventario = CDbl(MyData.Rows(idr).Item("pinventarioinicial").ToString)
                    costoteinventari_dbl = 0.0
                    ' The cost is checked with IsNumeric first, so a missing cost becomes 0
                    ' instead of throwing.
                    If IsNumeric(MyData.Rows(idr).Item("pcostoinventi").ToString) Then costoteinventari_dbl = CDbl(MyData.Rows(idr).Item("pcostoinventi").ToString)
                    saldoCOSTOunit = 0.0
                    ' Unit cost of the initial inventory, for example 150 / 10 = 15. It stays 0
                    ' when there is no initial cost or quantity, and it is written without formatting.
                    If costoteinventari_dbl > 0 AndAlso costoteinventario <> 0 Then saldoCOSTOunit = costoteinventari_dbl / costoteinventario
                    ' Quantities are formatted with the decimals for the product's unit of measure
                    ' (pmedida); money values use decTot.
                    MySTR.Append(My_Formati(costoteinventario, CShort(DevFormatoUnidadINT(ubica)), 1) & vbTab & My_Formati(costoteinventari_dbl, decTot, 1) & vbTab & saldoCOSTOunit & vbTab) 'pinventarioinicial,pcostoinventi
                    TotInicalAjustes += costoteinventario
                    TotAjusCOSTO += costoteinventari_dbl

                    Dim iVentasI, iEntradasI, iSalidasI, iajustosI As Double
                    Dim isaldosI As Double

                    ' A variable declared inside a VB loop keeps its value between iterations, so
                    ' this reset stops a row that fails the test below from reusing the previous
                    ' row's value.
                    iVentasI = 0.0
                    ' MyOwnCode ("5") is never CodigoVersion.Limited (0), so iVentasI stays 0 and
                    ' papartado never adds to the balance.
                    If MyOwnCode = CodigoVersion.Limited Then iVentasI = MyData.Rows(idr).Item("papartado").ToString
                    iEntradasI = CDbl(MyData.Rows(idr).Item("pentradasx").ToString)
                    iSalidasI = CDbl(MyData.Rows(idr).Item("psalidasx").ToString)
                    iajustosI = CDbl(MyData.Rows(idr).Item("pajustadox").ToString)
                    ' The balance quantity is the sum of pexiste, the ten deposit columns,
                    ' pcomprometido, iVentasI and pproduce.
                    isaldosI = CDbl(MyData.Rows(idr).Item("pexiste").ToString) + CDbl(MyData.Rows(idr).Item("pdeposito1").ToString) + CDbl(MyData.Rows(idr).Item("pdeposito2").ToString) + CDbl(MyData.Rows(idr).Item("pdeposito3").ToString) + CDbl(MyData.Rows(idr).Item("pdeposito4").ToString) + CDbl(MyData.Rows(idr).Item("pdeposito5").ToString) + CDbl(MyData.Rows(idr).Item("pdeposito6").ToString) + CDbl(MyData.Rows(idr).Item("pdeposito7").ToString) + CDbl(MyData.Rows(idr).Item("pdeposito8").ToString) + CDbl(MyData.Rows(idr).Item("pdeposito9").ToString) + CDbl(MyData.Rows(idr).Item("pdeposito10").ToString) + CDbl(MyData.Rows(idr).Item("pcomprometido").ToString) + iVentasI + CDbl(MyData.Rows(idr).Item("pproduce").ToString)
                    MySTR.Append(My_Formati(iEntradasI, CShort(DevFormatoUnidadINT(ubica)), 1) & vbTab & My_Formati(iSalidasI, CShort(DevFormatoUnidadINT(ubica)), 1) & vbTab & My_Formati(iajustosI, CShort(DevFormatoUnidadINT(ubica)), 1) & vbTab & My_Formati(isaldosI, CShort(DevFormatoUnidadINT(ubica)), 1) & vbTab) 'pentradasx,psalidasx,pajustadox,saldo
                    totInicialEntradas += iEntradasI
                    totInicialSalidas += iSalidasI
                    totInicialAjustados += iajustosI
                    totinicialSaldos += isaldosI
                    saldoCANTIDAD = 0.0
                    If IsNumeric(MyData.Rows(idr).Item("pcostosalen").ToString) Then saldoCANTIDAD = CDbl(MyData.Rows(idr).Item("pcostosalen").ToString)

                    ' pcostosalen is used as a unit cost, so outgoing cost is that cost times
                    ' outgoing quantity; for example 2.5 × 8 = 20. The stock value below works the
                    ' same way: 2.5 × 40 = 100.
                    saldoCOSTO = saldoCANTIDAD * iSalidasI
                    Dim inicialsaldo As Double
                    inicialsaldo = saldoCANTIDAD * isaldosI
                    Dim iAmount As Double = 0.0
                    Dim iTexAmount As Double = 0.0
                    If IsNumeric(MyData.Rows(idr).Item("ptotalsalidas").ToString) Then iAmount = CDbl(MyData.Rows(idr).Item("ptotalsalidas").ToString)
                    ' The tax rate is found from the tax name returned for the product's piva
                    ' code.
                    Dim iTaxValor As Double = DevTaxNowValorDbl(DevTaxNameSTR(Val(MyData.Rows(idr).Item("piva").ToString)))
                    If iAmount > 0 Then
                        ' With yesIva the tax is taken out of the total. A 16 rate formats as
                        ' "16.00", loses its separators to "1600", becomes "1.1600" and Val gives
                        ' 1.16, so 116 / 1.16 = 100. A rate of 8 gives "08.00", "1.0800" and 1.08.
                        ' Both the dot and the comma are removed, so this works with either
                        ' decimal mark.
                        If yesIva Then iAmount = My_Formati(iAmount / Val("1." & Replace(Replace(Format(iTaxValor, "00.00"), ",", ""), ".", "")), decTot, 0)
                        ' The tax is computed on the net amount: 100 × 16 / 100 = 16.
                        iTexAmount = My_Formati(iAmount * CDbl(Format(iTaxValor, "00.00")) / 100, decTot, 0)
                    End If

                    Dim FinalEntradas, filvolajuste As Double
                    FinalEntradas = CDbl(MyData.Rows(idr).Item("ptotalentradas").ToString)
                    filvolajuste = CDbl(MyData.Rows(idr).Item("ptotalajustado").ToString)
                    SalTotSalidas += saldoCOSTO
                    totfinalentra += FinalEntradas
                    TotFinalEntraCOSTO += inicialsaldo
                    totfinalvol += filvolajuste
                    Dim grupotitle As String
                    grupotitle = ""
                    If MyOwnCode = CodigoVersion.Limited Or MyOwnCode = CodigoVersion.Seguro Or MyOwnCode = CodigoVersion.EBooks Then
                        ' CDbl of pcomision throws if the value is empty, sending the report to
                        ' the Catch.
                        grupotitle = MyData.Rows(idr).Item("plinid").ToString & vbTab & MyData.Rows(idr).Item("psublinea").ToString & vbTab & MyData.Rows(idr).Item("pmarid").ToString & vbTab & MyData.Rows(idr).Item("pmarca").ToString & vbTab & MyData.Rows(idr).Item("preferencia").ToString & vbTab & CDbl(MyData.Rows(idr).Item("pcomision").ToString) & vbTab
                    End If
                    Dim Transpo_Salientes, Transpo_Entrante As Double
                    Transpo_Salientes = CDbl(MyData.Rows(idr).Item("ptrasladoenviado").ToString)
                    Transpo_Entrante = CDbl(MyData.Rows(idr).Item("ptrasladorecibido").ToString)
                    totInicTrasladoR += Transpo_Entrante
                    TotInicialTrasladosE += Transpo_Salientes
                    Dim iProducido, iProducido_cos, iInprod, iInprod_cos As Double
                    iProducido = CDbl(MyData.Rows(idr).Item("pproducido").ToString)
                    iProducido_cos = CDbl(MyData.Rows(idr).Item("ptotalproducido").ToString)
                    TotInicalProdU += iProducido
                    TotInicialProd += iProducido_cos
                    iInprod = CDbl(MyData.Rows(idr).Item("pinproduce").ToString)
                    iInprod_cos = CDbl(MyData.Rows(idr).Item("ptotinproduce").ToString)
                    toinicialinprod += iInprod
                    SalTotINPROD_C += iInprod_cos
                    ' Here the column order is total incoming cost, net outgoing amount, outgoing
                    ' cost and adjusted total. Any reader of the .Res file depends on this order.
                    MySTR.Append(My_Formati(FinalEntradas, decTot, 1) & vbTab & My_Formati(iAmount, decTot, 1) & vbTab & My_Formati(saldoCOSTO, decTot, 1) & vbTab & My_Formati(filvolajuste, decTot, 1) & vbTab)
                    MySTR.Append(My_Formati(inicialsaldo, decTot, 1) & vbTab & My_Formati(Transpo_Salientes, CShort(DevFormatoUnidadINT(ubica)), 1) & vbTab & My_Formati(Transpo_Entrante, CShort(DevFormatoUnidadINT(ubica)), 1) & vbTab)
                    ' When grupotitle is filled, it adds six fields between pden and the tax
                    ' amount, so the number of columns per line depends on the version test.
                    MySTR.Append(Val(MyData.Rows(idr).Item("pden").ToString) & vbTab & grupotitle & iTexAmount & vbTab)
                    MySTR.Append(My_Formati(iProducido, CShort(DevFormatoUnidadINT(ubica)), 1) & vbTab & My_Formati(iProducido_cos, decTot, 1) & vbTab)
                    MySTR.Append(My_Formati(iInprod, CShort(DevFormatoUnidadINT(ubica)), 1) & vbTab & My_Formati(iInprod_cos, decTot, 1) & vbTab)
                    ' The last field has no trailing tab; PrintLine ends the line.
                    MySTR.Append(My_Formati(CDbl(MyData.Rows(idr).Item("pventa1").ToString), decTot, 1) & vbTab & Val(MyData.Rows(idr).Item("pmoneydif").ToString) & vbTab & My_Formati(CDbl(MyData.Rows(idr).Item("pcosto").ToString), decTot, 1))

                    PrintLine(1, MySTR.ToString)
                Next
            End If
            CN_Close(CoN)
            FileClose(1)
            ' If nfile is "Itempo", the totals go into DFactureAnswerSTR as a string. Any other
            ' name stores them as a statistics row, with nfile carrying the date.
            If Nestadictica Then
                If nfile = "Itempo" Then
                    DFactureAnswerSTR.Length = 0
                    ' The values are joined unformatted in the same order as the parameters of
                    ' CrearEstadisticaInventDiaria, each cost followed by its quantity and the
                    ' exchange rate last.
                    DFactureAnswerSTR.Append(TotAjusCOSTO & "|" & TotInicalAjustes & "|" & TotFinalEntraCOSTO & "|" & totinicialSaldos & "|" & totfinalentra & "|" & totInicialEntradas & "|" & SalTotSalidas & "|" _
                                             & totInicialSalidas & "|" & totfinalvol & "|" & totInicialAjustados & "|" & SalTotINPROD_C & "|" & toinicialinprod & "|" & TotInicialProd & "|" & TotInicalProdU & "|" _
                                             & totInicTrasladoR & "|" & TotInicialTrasladosE & "|" & DevMonedaValorcambioInternaDBL(Monex1.ToString))
                Else
                    ' The argument order pairs each cost total with its quantity total, matching
                    ' the column pairs in the INSERT. The result of the insert is ignored, and the
                    ' function still returns True.
                    CrearEstadisticaInventDiaria(nfile, TotAjusCOSTO, TotInicalAjustes, TotFinalEntraCOSTO, totinicialSaldos, totfinalentra, totInicialEntradas, SalTotSalidas, totInicialSalidas, totfinalvol, totInicialAjustados _
                                             , SalTotINPROD_C, toinicialinprod, TotInicialProd, TotInicalProdU, totInicTrasladoR, TotInicialTrasladosE, DevMonedaValorcambioInternaDBL(Monex1.ToString()))
                End If
            End If
            Return True
        Catch ex As Exception
            CN_Close(CoN)
            FileClose(1)
            ' The error is reported through Errores_locales with its number, message and context,
            ' and False tells the caller the file may be incomplete.
            Errores_locales(Err.Number, ex.Message, "Generando reporte de inventario")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes one bar-separated line per transfer record with ts_tipotras = 1, ordered by
    ''' ts_idorder. Returns False only when the connection or a row fails.
    ''' </summary>
    Friend Function ReportedeTrasladosRecibido(nfile As String) As Boolean
        Dim R As Boolean
        R = ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal)
        If Not R Then Return False
        Dim ThisPath As String = String.Format("{0}{1}Data\RTRRFS-IN{2}.Res", RutaMain.ToString, EmpFolder, nfile)
        MyData = New DataTable()
        MyCommand.Connection = CoN
        ' Because of this filter, every line has 1 in its transfer-type field.
        MyCommand.CommandText = "select * from trasladomain where ts_tipotras=1 order by ts_idorder Asc"
        MyAdapter.SelectCommand = MyCommand
        Dim idr As Integer
        Dim MySTR As New StringBuilder
        Dim ttrasxx, tdocxx As Short
        Dim qty, reqty As Double
        Try
            MyAdapter.Fill(MyData)
            If MyData.Rows.Count > 0 Then
                ' The file is opened only when rows exist, so an empty result creates or
                ' overwrites no file but still returns True.
                FileOpen(1, ThisPath, OpenMode.Output, OpenAccess.Default)
                For idr = 0 To MyData.Rows.Count - 1
                    ttrasxx = Val(MyData.Rows(idr).Item("ts_tipotras").ToString)
                    tdocxx = Val(MyData.Rows(idr).Item("ts_tipodoc").ToString)
                    qty = CDbl(MyData.Rows(idr).Item("ts_quanty").ToString)
                    reqty = CDbl(MyData.Rows(idr).Item("ts_fail").ToString)
                    MySTR.Length = 0
                    ' The third cost field is ts_costofull times the quantity; for example 12.5 ×
                    ' 4 = 50. Origin and local locations are turned into names through
                    ' DevGlobalUbicationSTR.
                    MySTR.Append(Val(MyData.Rows(idr).Item("ts_idorder").ToString) & "|" & FechaFormatedCustomFromYMD(MyData.Rows(idr).Item("ts_dateorder").ToString) & "|" & ttrasxx & "|" & MyData.Rows(idr).Item("ts_code").ToString & "|" & MyData.Rows(idr).Item("ts_describe").ToString & "|" & qty & "|" & My_Formati(CDbl(MyData.Rows(idr).Item("ts_costofct").ToString), decTot, 1) & "|" & My_Formati(CDbl(MyData.Rows(idr).Item("ts_costofull").ToString), decTot, 1) & "|" & My_Formati(CDbl(MyData.Rows(idr).Item("ts_costofull").ToString) * qty, decTot, 1) & "|" & DevGlobalUbicationSTR(Val(MyData.Rows(idr).Item("ts_ubicfrom").ToString)) & "|" & DevGlobalUbicationSTR(Val(MyData.Rows(idr).Item("ts_ubiclocal").ToString)) & "|" & tdocxx & "|")
                    ' The bar that ends the first part and the bar that starts this part leave an
                    ' empty field between the document type and ts_lotes. The ts_fail and ts_d0 to
                    ' ts_d10 values are formatted with tdocxx as the My_Formati argument.
                    MySTR.Append("|" & Val(MyData.Rows(idr).Item("ts_lotes").ToString) & "|" & MyData.Rows(idr).Item("ts_fechalote").ToString & "|" & Val(MyData.Rows(idr).Item("ts_talla").ToString) & "|" & Val(MyData.Rows(idr).Item("ts_color").ToString) & "|" & MyData.Rows(idr).Item("ts_userfrom").ToString & "|" & MyData.Rows(idr).Item("ts_pcfrom").ToString & "|" & MyData.Rows(idr).Item("ts_userlocal").ToString & "|" & MyData.Rows(idr).Item("ts_pclocal").ToString & "|" & My_Formati(CDbl(MyData.Rows(idr).Item("ts_costodirecto").ToString), decTot, 1) & "|" & My_Formati(CDbl(MyData.Rows(idr).Item("ts_costoindirecto").ToString), decTot, 1) & "|" & My_Formati(CDbl(MyData.Rows(idr).Item("ts_pv1").ToString), decTot, 1) & "|" & My_Formati(CDbl(MyData.Rows(idr).Item("ts_pr1").ToString), decTot, 1) & "|" & My_Formati(CDbl(MyData.Rows(idr).Item("ts_pv2").ToString), decTot, 1) & "|" & My_Formati(CDbl(MyData.Rows(idr).Item("ts_pr2").ToString), decTot, 1) & "|" & My_Formati(CDbl(MyData.Rows(idr).Item("ts_pv3").ToString), decTot, 1) & "|" & My_Formati(CDbl(MyData.Rows(idr).Item("ts_pr3").ToString), decTot, 1) & "|" & My_Formati(CDbl(MyData.Rows(idr).Item("ts_pv4").ToString), decTot, 1) & "|" & My_Formati(CDbl(MyData.Rows(idr).Item("ts_pr4").ToString), decTot, 1) & "|" & My_Formati(CDbl(MyData.Rows(idr).Item("ts_pv5").ToString), decTot, 1) & "|" & My_Formati(CDbl(MyData.Rows(idr).Item("ts_pr5").ToString), decTot, 1) & "|" & FechaFormatedCustomFromYMD(MyData.Rows(idr).Item("ts_dateprocess").ToString) & "|" & My_Formati(reqty, tdocxx, 0) & "|" & My_Formati(CDbl(MyData.Rows(idr).Item("ts_d0").ToString), tdocxx, 0) & "|" & My_Formati(CDbl(MyData.Rows(idr).Item("ts_d1").ToString), tdocxx, 0) & "|" & My_Formati(CDbl(MyData.Rows(idr).Item("ts_d2").ToString), tdocxx, 0) & "|" & My_Formati(CDbl(MyData.Rows(idr).Item("ts_d3").ToString), tdocxx, 0) & "|" & My_Formati(CDbl(MyData.Rows(idr).Item("ts_d4").ToString), tdocxx, 0) & "|" & My_Formati(CDbl(MyData.Rows(idr).Item("ts_d5").ToString), tdocxx, 0) & "|" & My_Formati(CDbl(MyData.Rows(idr).Item("ts_d6").ToString), tdocxx, 0) & "|" & My_Formati(CDbl(MyData.Rows(idr).Item("ts_d7").ToString), tdocxx, 0) & "|" & My_Formati(CDbl(MyData.Rows(idr).Item("ts_d8").ToString), tdocxx, 0) & "|" & My_Formati(CDbl(MyData.Rows(idr).Item("ts_d9").ToString), tdocxx, 0) & "|" & My_Formati(CDbl(MyData.Rows(idr).Item("ts_d10").ToString), tdocxx, 0) & "|" & Val(MyData.Rows(idr).Item("ts_moneda").ToString))
                    PrintLine(1, MySTR.ToString)
                Next
                FileClose(1)
            End If
            CN_Close(CoN)
            Return True
        Catch ex As Exception
            CN_Close(CoN)
            FileClose(1)
            Errores_locales(Err.Number, ex.Message, "Generando reporte de traslados reibidos de sucursales")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds one INSERT into iestainvent, storing the date and eight cost/quantity pairs plus the
    ''' exchange rate, and returns whether CrearVarios ran it.
    ''' </summary>
    Public Function CrearEstadisticaInventDiaria(idate As String, istarinv As Double, istarinv_qty As Double, ifinalinv As Double, ifinalinv_qty As Double, iininv As Double _
                                                 , iininv_qty As Double, ioutvinv As Double, ioutvinv_qty As Double, ioutajinv As Double, ioutajinv_qty As Double, iinprodinv As Double, iinprodinv_qty As Double _
                                                 , ioutprodinv As Double, ioutprodinv_qty As Double, isendsuc As Double, isendsuc_qty As Double, itasacambio As Double) As Boolean
        ' Removes "Dai-imag" from the incoming name so that only the date part is passed to
        ' FechaFormatedYMD.
        idate = Replace(idate, "Dai-imag", "")
        ' The date is escaped with MySqlHelper.EscapeString, and each number goes through
        ' PrepararMontosDBLparaDB before being written into the SQL text.
        Dim Sql_Valor As String = "INSERT INTO iestainvent(idate,istarinv,istarinv_qty," & vbCrLf &
        "ifinalinv,ifinalinv_qty," & vbCrLf &
        "iininv,iininv_qty," & vbCrLf &
        "ioutvinv,ioutvinv_qty," & vbCrLf &
        "ioutajinv,ioutajinv_qty," & vbCrLf &
        "iinprodinv,iinprodinv_qty," & vbCrLf &
        "ioutprodinv,ioutprodinv_qty," & vbCrLf &
        "isendsuc,isendsuc_qty,itasacambio) values('" & MySqlHelper.EscapeString(FechaFormatedYMD(idate)) & "'," & PrepararMontosDBLparaDB(istarinv) & "," & PrepararMontosDBLparaDB(istarinv_qty) & "," _
        & PrepararMontosDBLparaDB(ifinalinv) & "," & PrepararMontosDBLparaDB(ifinalinv_qty) & "," _
        & PrepararMontosDBLparaDB(iininv) & "," & PrepararMontosDBLparaDB(iininv_qty) & "," _
        & PrepararMontosDBLparaDB(ioutvinv) & "," & PrepararMontosDBLparaDB(ioutvinv_qty) & "," _
        & PrepararMontosDBLparaDB(ioutajinv) & "," & PrepararMontosDBLparaDB(ioutajinv_qty) & "," _
        & PrepararMontosDBLparaDB(iinprodinv) & "," & PrepararMontosDBLparaDB(iinprodinv_qty) & "," _
        & PrepararMontosDBLparaDB(ioutprodinv) & "," & PrepararMontosDBLparaDB(ioutprodinv_qty) & "," _
        & PrepararMontosDBLparaDB(isendsuc) & "," & PrepararMontosDBLparaDB(isendsuc_qty) & "," & PrepararMontosDBLparaDB(itasacambio) & ")"
        ' The result of CrearVarios, called with 1 as its second argument, is returned as is.
        If CrearVarios(Sql_Valor, 1) Then
            Return True
        Else
            Return False
        End If
    End Function
End Module
