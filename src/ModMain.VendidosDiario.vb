Imports MySql.Data.MySqlClient
Imports System.Text
Imports System.Drawing.Printing
Imports System.Security.Cryptography
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports System.Web.Script.Serialization


Partial Module ModMain

#Region "Variables Globales de aplicacion"
#End Region

#Region "Reportes DIARIO inicializar estadisticas"
    ''' <summary>
    ''' Writes one tab-separated line for each product with phoy &gt; 0 to "fP-IN" plus nfile,
    ''' replacing any existing file. Each line has 19 fields: code, description, pdepaid,
    ''' pdepartamento, pproid, pproveedor, tax name, quantity (3 decimals), total, quantity times
    ''' cost, pden, total stock, plinid, psublinea, pmarid, pmarca, preferencia, commission, and IVA
    ''' amount. It returns False when no rows match, in which case no file is written. It also
    ''' returns False, through the default value, when the connection fails.
    ''' </summary>
    Friend Function ReportedeProductosVendidosDiario(nfile As String) As Boolean
        Dim filename As String = RutaMain.ToString & EmpFolder & "Data\" & "fP-IN" & nfile & ".Res"
        Dim Strsql As New System.Text.StringBuilder
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then Exit Function
        MyData = New DataTable
        MyCommand.Connection = CoN
        MyCommand.CommandText = "select pcode, preferencia, pdescribe, pdepaid, pdepartamento, plinid, psublinea, pmarid, pmarca, pproid, " & _
                                "pproveedor, pcosto, pexiste, pdeposito1, pdeposito2, pdeposito3,pdeposito4,pdeposito5,pdeposito6,pdeposito7," & _
                                "pdeposito8,pdeposito9,pdeposito10, phoy, piva, ptotalhoy, pden, pcomision,pmedida,pmoneydif,ptasac FROM productos " & _
                                "where phoy > 0 order by pdescribe ASC"
        Try
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            Dim grabo As Boolean = False
            If MyData.Rows.Count > 0 Then
                FileOpen(1, filename, OpenMode.Output, OpenAccess.Write)
                For i As Integer = 0 To MyData.Rows.Count - 1
                    Strsql.Length = 0
                    Strsql.Append(MyData.Rows(i)("pcode").ToString & vbTab & MyData.Rows(i)("pdescribe").ToString & vbTab & MyData.Rows(i)("pdepaid").ToString & vbTab & MyData.Rows(i)("pdepartamento").ToString & vbTab)
                    ' piva holds a numeric tax code, so DevTaxNameSTR turns it into the name
                    ' written to the file.
                    Strsql.Append(MyData.Rows(i)("pproid").ToString & vbTab & MyData.Rows(i)("pproveedor").ToString & vbTab & DevTaxNameSTR(Val(MyData.Rows(i)("piva").ToString)) & vbTab)
                    ' The code goes through its name and back to a rate, so unknown codes end up
                    ' as EXENTO with a rate of 0.
                    Dim mivalorIva As Double = DevTaxNowValorDbl(DevTaxNameSTR(Val(MyData.Rows(i)("piva").ToString)))
                    ' The IVA amount is the day's total, rounded to decTot decimals, times the
                    ' rate over 100, then rounded again. For example, a total of 100 at rate 16
                    ' gives 16.
                    Dim miivamonto As Double = My_Formati(My_Formati(Reemplazardecimales(MyData.Rows(i)("ptotalhoy").ToString), decTot, 0) * Format(mivalorIva, "00.00") / 100, decTot, 0)
                    Dim mcosto As Double = Reemplazardecimales(MyData.Rows(i)("pcosto").ToString)
                    Dim mmonD As Int16 = Val(MyData.Rows(i)("pmoneydif").ToString)
                    ' A pmoneydif above 0 means the cost is kept in another currency and is
                    ' converted with that currency's exchange value. When SiTasaCambioxprod is on
                    ' and the product has its own positive ptasac, that per-product rate replaces
                    ' the general one.
                    If mmonD > 0 Then
                        Dim montocam As Double = DevMonedaValorcambioInternaDBL(DevMonedaSTR(mmonD))
                        Dim mtasac As Double = 0
                        If IsNumeric(MyData.Rows(i)("ptasac").ToString) = True Then mtasac = MyData.Rows(i)("ptasac").ToString
                        If SiTasaCambioxprod = True And mtasac > 0 Then
                            montocam = mtasac
                        End If
                        mcosto = PriceInDifMoneyUPS(mcosto, montocam)
                    End If
                    ' Products with pden = 1 report a cost of 0, so their cost column comes out as
                    ' 0.
                    If Val(MyData.Rows(i)("pden").ToString) = 1 Then mcosto = 0
                    ' Total stock is pexiste plus all ten deposits. It is formatted with the
                    ' decimal count that DevFormatoUnidadINT gives for the product's unit.
                    Dim mexi As Double = Reemplazardecimales(MyData.Rows(i)("pexiste").ToString) + Reemplazardecimales(MyData.Rows(i)("pdeposito1").ToString) +
                        Reemplazardecimales(MyData.Rows(i)("pdeposito2").ToString) + Reemplazardecimales(MyData.Rows(i)("pdeposito3").ToString) +
                        Reemplazardecimales(MyData.Rows(i)("pdeposito4").ToString) + Reemplazardecimales(MyData.Rows(i)("pdeposito5").ToString) +
                        Reemplazardecimales(MyData.Rows(i)("pdeposito6").ToString) + Reemplazardecimales(MyData.Rows(i)("pdeposito7").ToString) +
                        Reemplazardecimales(MyData.Rows(i)("pdeposito8").ToString) + Reemplazardecimales(MyData.Rows(i)("pdeposito9").ToString) +
                        Reemplazardecimales(MyData.Rows(i)("pdeposito10").ToString)
                    Strsql.Append(My_Formati(Reemplazardecimales(MyData.Rows(i)("phoy").ToString), 3, 0) & vbTab & My_Formati(Reemplazardecimales(MyData.Rows(i)("ptotalhoy").ToString), decTot, 0) & vbTab & My_Formati(Reemplazardecimales(MyData.Rows(i)("phoy").ToString) * mcosto, decTot, 0) & vbTab & _
                                  MyData.Rows(i)("pden").ToString & vbTab & My_Formati(mexi, DevFormatoUnidadINT(MyData.Rows(i)("pmedida").ToString), 0) & vbTab & MyData.Rows(i)("plinid").ToString & vbTab & MyData.Rows(i)("psublinea").ToString & vbTab & _
                                  MyData.Rows(i)("pmarid").ToString & vbTab & MyData.Rows(i)("pmarca").ToString & vbTab & MyData.Rows(i)("preferencia").ToString & vbTab & _
                                  My_Formati(Reemplazardecimales(MyData.Rows(i)("pcomision").ToString), decTot, 0) & vbTab & My_Formati(miivamonto, decTot, 0))
                    PrintLine(1, Strsql.ToString)
                Next
                grabo = True
                ' The file is closed only when it was opened. The catch block also closes file
                ' number 1 in case a row failed partway through the write.
                FileClose(1)
            End If
            CN_Close(CoN)
            Return grabo
        Catch ex As Exception
            CN_Close(CoN)
            FileClose(1)
            Errores_locales(Err.Number.ToString, ex.Message, "Generando reporte de inventario de vendido hoy")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds the services counterpart, "fSP-IN" plus nfile, for services with shoy &gt; 0. It uses
    ''' the same 19-field layout as the product file, with fixed 0 and empty values in the fields
    ''' that services lack, so both files can be read column by column in the same way. The cost is
    ''' shoy times scost, with no currency conversion and no pden rule.
    ''' </summary>
    Friend Function ReportedeServiciosVendidosDiario(nfile As String) As Boolean
        Dim filename As String = RutaMain.ToString & EmpFolder & "Data\" & "fSP-IN" & nfile & ".Res"
        Dim Strsql As New System.Text.StringBuilder
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then Exit Function
        MyData = New DataTable
        MyCommand.Connection = CoN
        MyCommand.CommandText = "select scode, sdescribe, sdepartamento, sextras, " & _
            "scosto, stotalhoy, shoy, stotalsalidas, scomision, siva " & _
                                "FROM servicios where shoy > 0 order by sdescribe ASC"
        Try
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            Dim grabo As Boolean = False
            If MyData.Rows.Count > 0 Then
                FileOpen(1, filename, OpenMode.Output, OpenAccess.Write)
                For i As Integer = 0 To MyData.Rows.Count - 1
                    Strsql.Length = 0
                    ' The 0 values and the empty field here stand where the product file has
                    ' pdepaid, pproid and pproveedor.
                    Strsql.Append(MyData.Rows(i)("scode").ToString & vbTab & MyData.Rows(i)("sdescribe").ToString & vbTab & 0 & vbTab & MyData.Rows(i)("sdepartamento").ToString & vbTab)
                    Strsql.Append(0 & vbTab & vbTab & DevTaxNameSTR(Val(MyData.Rows(i)("siva").ToString)) & vbTab)
                    Dim mivalorIva As Double = DevTaxNowValorDbl(DevTaxNameSTR(Val(MyData.Rows(i)("siva").ToString)))
                    Dim miivamonto As Double = My_Formati(My_Formati(Reemplazardecimales(MyData.Rows(i)("stotalhoy").ToString), decTot, 0) * Format(mivalorIva, "00.00") / 100, decTot, 0)
                    ' After cost come 0 and 0 for pden and stock, then five empty fields for the
                    ' line, subline, brand and reference columns, and then commission and IVA.
                    Strsql.Append(My_Formati(Reemplazardecimales(MyData.Rows(i)("shoy").ToString), 3, 0) & vbTab & _
                                  My_Formati(Reemplazardecimales(MyData.Rows(i)("stotalhoy").ToString), decTot, 0) & vbTab & _
                                  My_Formati(Reemplazardecimales(MyData.Rows(i)("shoy").ToString) * Reemplazardecimales(MyData.Rows(i)("scosto").ToString), decTot, 0) & vbTab & 0 & vbTab & 0 & vbTab & _
                                  vbTab & vbTab & vbTab & vbTab & vbTab & _
                                  My_Formati(Reemplazardecimales(MyData.Rows(i)("scomision").ToString), decTot, 0) & vbTab & My_Formati(miivamonto, decTot, 0))
                    PrintLine(1, Strsql.ToString)
                Next
                grabo = True
            End If
            CN_Close(CoN)
            FileClose(1)
            Return grabo
        Catch ex As Exception
            CN_Close(CoN)
            FileClose(1)
            Errores_locales(Err.Number.ToString, ex.Message, "Generando reporte de servicios de vendido hoy")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same as the daily product report but for the pehoy and petotalhoy counters, written to
    ''' "fP-EN" plus nfile. Here stock adds only pexiste and deposits 1 to 3, always with 3
    ''' decimals, and there is no currency conversion. The file is opened with shared access.
    ''' </summary>
    Friend Function ReporteDevueltos_ProductosVendidosDiario(nfile As String) As Boolean
        Dim filename As String = RutaMain.ToString & EmpFolder & "Data\" & "fP-EN" & nfile & ".Res"
        Dim Strsql As New System.Text.StringBuilder
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then Exit Function
        MyData = New DataTable
        MyCommand.Connection = CoN
        MyCommand.CommandText = "select pcode, preferencia, pdescribe, pdepaid, pdepartamento, plinid, psublinea, pmarid, pmarca, pproid, " & _
                                "pproveedor, pcosto, pexiste, pdeposito1, pdeposito2, pdeposito3, pcomprometido, pehoy, piva, petotalhoy, pden, pcomision " & _
                                "FROM productos where pehoy > 0 order by pdescribe ASC"
        Try
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            If MyData.Rows.Count > 0 Then
                FileOpen(1, filename, OpenMode.Output, OpenAccess.Write, OpenShare.Shared)
                For i As Integer = 0 To MyData.Rows.Count - 1
                    Strsql.Length = 0
                    Strsql.Append(MyData.Rows(i)("pcode").ToString & vbTab & MyData.Rows(i)("pdescribe").ToString & vbTab & MyData.Rows(i)("pdepaid").ToString & vbTab & MyData.Rows(i)("pdepartamento").ToString & vbTab)
                    Strsql.Append(MyData.Rows(i)("pproid").ToString & vbTab & MyData.Rows(i)("pproveedor").ToString & vbTab & DevTaxNameSTR(Val(MyData.Rows(i)("piva").ToString)) & vbTab)
                    Dim mivalorIva As Double = DevTaxNowValorDbl(DevTaxNameSTR(Val(MyData.Rows(i)("piva").ToString)))
                    Dim miivamonto As Double = My_Formati(My_Formati(Reemplazardecimales(MyData.Rows(i)("petotalhoy").ToString), decTot, 0) * Format(mivalorIva, "00.00") / 100, decTot, 0)
                    Dim mcosto As Double = Reemplazardecimales(MyData.Rows(i)("pcosto").ToString)
                    If Val(MyData.Rows(i)("pden").ToString) = 1 Then mcosto = 0
                    Strsql.Append(My_Formati(Reemplazardecimales(MyData.Rows(i)("pehoy").ToString), 3, 0) & vbTab & My_Formati(Reemplazardecimales(MyData.Rows(i)("petotalhoy").ToString), decTot, 0) & vbTab & My_Formati(Reemplazardecimales(MyData.Rows(i)("pehoy").ToString) * mcosto, decTot, 0) & vbTab & _
                                  MyData.Rows(i)("pden").ToString & vbTab & _
                                    My_Formati(Reemplazardecimales(MyData.Rows(i)("pexiste").ToString) + Reemplazardecimales(MyData.Rows(i)("pdeposito1").ToString) + Reemplazardecimales(MyData.Rows(i)("pdeposito2").ToString) +
                                               Reemplazardecimales(MyData.Rows(i)("pdeposito3").ToString), 3, 0) & vbTab & _
                                    MyData.Rows(i)("plinid").ToString & vbTab & MyData.Rows(i)("psublinea").ToString & vbTab & MyData.Rows(i)("pmarid").ToString & vbTab & MyData.Rows(i)("pmarca").ToString & vbTab & _
                                    MyData.Rows(i)("preferencia").ToString & vbTab & My_Formati(Reemplazardecimales(MyData.Rows(i)("pcomision").ToString), decTot, 0) & vbTab & My_Formati(miivamonto, decTot, 0))
                    PrintLine(1, Strsql.ToString)
                Next
                CN_Close(CoN)
                FileClose(1)
                Return True
            End If
            CN_Close(CoN)
            Return False
        Catch ex As Exception
            CN_Close(CoN)
            Errores_locales(Err.Number.ToString, ex.Message, "Generando reporte de inventario de vendido hoy")
            Return False
        Finally
            CN_Close(CoN)
            FileClose(1)
        End Try

    End Function

    ''' <summary>
    ''' The service version of the pehoy-style report, written to "fSP-EN" plus nfile, with the same
    ''' placeholder columns as ReportedeServiciosVendidosDiario.
    ''' </summary>
    Friend Function ReporteDevueltos_ServiciosVendidosDiario(nfile As String) As Boolean
        Dim filename As String = RutaMain.ToString & EmpFolder & "Data\" & "fSP-EN" & nfile & ".Res"
        Dim Strsql As New System.Text.StringBuilder
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then Exit Function
        MyData = New DataTable
        MyCommand.Connection = CoN
        MyCommand.CommandText = "select scode, sdescribe, sdepartamento, sextras, " & _
            "scosto, setotalhoy, sehoy, scomision, siva " & _
                                "FROM servicios where sehoy > 0 order by sdescribe ASC"
        Try
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            If MyData.Rows.Count > 0 Then
                FileOpen(1, filename, OpenMode.Output, OpenAccess.Write, OpenShare.Shared)
                For i As Integer = 0 To MyData.Rows.Count - 1
                    Strsql.Length = 0
                    Strsql.Append(MyData.Rows(i)("scode").ToString & vbTab & MyData.Rows(i)("sdescribe").ToString & vbTab & 0 & vbTab & MyData.Rows(i)("sdepartamento").ToString & vbTab)
                    Strsql.Append(0 & vbTab & vbTab & DevTaxNameSTR(Val(MyData.Rows(i)("siva").ToString)) & vbTab)
                    Dim mivalorIva As Double = DevTaxNowValorDbl(DevTaxNameSTR(Val(MyData.Rows(i)("siva").ToString)))
                    Dim miivamonto As Double = My_Formati(My_Formati(Reemplazardecimales(MyData.Rows(i)("setotalhoy").ToString), decTot, 0) * Format(mivalorIva, "00.00") / 100, decTot, 0)
                    Strsql.Append(My_Formati(Reemplazardecimales(MyData.Rows(i)("sehoy").ToString), 3, 0) & vbTab & _
                                  My_Formati(Reemplazardecimales(MyData.Rows(i)("setotalhoy").ToString), decTot, 0) & vbTab & _
                                  My_Formati(Reemplazardecimales(MyData.Rows(i)("sehoy").ToString) * Reemplazardecimales(MyData.Rows(i)("scosto").ToString), decTot, 0) & vbTab & 0 & vbTab & 0 & vbTab & _
                                  vbTab & vbTab & vbTab & vbTab & vbTab & _
                                  My_Formati(Reemplazardecimales(MyData.Rows(i)("scomision").ToString), decTot, 0) & vbTab & My_Formati(miivamonto, decTot, 0))
                    PrintLine(1, Strsql.ToString)
                Next
                CN_Close(CoN)
                FileClose(1)
                Return True
            End If
            CN_Close(CoN)
            Return False
        Catch ex As Exception
            CN_Close(CoN)
            Errores_locales(Err.Number.ToString, ex.Message, "Generando reporte de servicios de vendido hoy")
            Return False
        Finally
            CN_Close(CoN)
            FileClose(1)
        End Try

    End Function

#End Region

    ''' <summary>
    ''' Zeroes the daily product counters first. Only if that succeeds does it zero the service
    ''' counters and clear Moveproducts. The delete runs only after Hist_MoveSaves reports True, so
    ''' movements are not removed unless they were saved. The result reflects only the product
    ''' update; failures in the later steps do not change it.
    ''' </summary>
    Public Function IniciarProductosyServiciosHoy() As Boolean
        IniciarProductosyServiciosHoy = False
        Dim Consulta As String = "UPDATE productos SET phoy=0, ptotalhoy=0, pehoy=0, petotalhoy=0;"
        If CrearVarios(Consulta, 1) = True Then
            Consulta = "UPDATE servicios SET shoy=0, stotalhoy=0, sehoy=0, setotalhoy=0;"
            CrearVarios(Consulta, 1)
            If Hist_MoveSaves() = True Then
                Consulta = "DELETE FROM Moveproducts;"
                CrearVarios(Consulta, 1)
            End If
            IniciarProductosyServiciosHoy = True
        Else
            IniciarProductosyServiciosHoy = False
        End If
    End Function

    ''' <summary>
    ''' Starts a new month for products. The opening unit cost is taken from pchistoric, the opening
    ''' quantity is all stock plus pcomprometido and pproduce, and the opening value is that
    ''' quantity times pcostosalen. For example, pexiste 5 with empty deposits, pcomprometido 2 and
    ''' pproduce 1 gives 8, and at a pcostosalen of 10 the value is 80. The monthly movement
    ''' counters are then set to 0. The service reset runs only after the product update succeeds,
    ''' and its result is not checked.
    ''' </summary>
    Public Function IniciarInventarioyServiciosMensual() As Boolean
        Dim Consulta As String
        Consulta = "UPDATE productos SET pcostoxuniini=pchistoric, pinventarioinicial=(pexiste+pdeposito1+pdeposito2+pdeposito3+pdeposito4+pdeposito5+pdeposito6+pdeposito7+pdeposito8+pdeposito9+pdeposito10 + pcomprometido + pproduce), " & _
            "pcostoinventi=(pexiste+pdeposito1+pdeposito2+pdeposito3+pdeposito4+pdeposito5+pdeposito6+pdeposito7+pdeposito8+pdeposito9+pdeposito10 + pcomprometido + pproduce) * pcostosalen, pentradasx=0, ptotalentradas=0, psalidasx=0, ptotalsalidas=0, pajustadox=0, ptotalajustado=0, ptrasladoenviado=0, ptrasladorecibido=0,pproducido=0,ptotalproducido=0,pinproduce=0,ptotinproduce=0;"
        If CrearVarios(Consulta, 1) = True Then
            Consulta = "UPDATE servicios SET ssalidasx=0, stotalsalidas=0;"
            CrearVarios(Consulta, 0)
            IniciarInventarioyServiciosMensual = True
        Else
            IniciarInventarioyServiciosMensual = False
        End If
    End Function

    ''' <summary>
    ''' Deletes transfers of type 1 and returns whether CrearVarios reported success.
    ''' </summary>
    Public Function IniciarTrasladosRecibidosMensual() As Boolean
        If CrearVarios("delete from trasladomain where ts_tipotras=1", 1) = True Then IniciarTrasladosRecibidosMensual = True Else IniciarTrasladosRecibidosMensual = False
    End Function

    ''' <summary>
    ''' Shifts each character code by the code of a key character plus 64, wrapping once by 256. For
    ''' example, 200 with key code 100 gives 364 - 256 = 108. Positions up to the key length use the
    ''' matching key character. Later positions use I Mod Len(p) + 1, so with a 3-character key,
    ''' position 4 uses key character 2, position 5 uses character 3, and position 6 uses character
    ''' 1. With no key characters, the input is returned as is.
    ''' </summary>
    Friend Function EncryptStr(ByVal S As String, ByVal p As String) As String
        EncryptStr = ""
        If Len(p) > 0 Then
            Dim I, K As Integer, C As Integer
            For I = 1 To Len(S)
                C = Asc(Mid$(S, I, 1))
                If I > Len(p) Then K = Asc(Mid$(p, I Mod Len(p) + 1, 1)) Else K = Asc(Mid$(p, I, 1))
                C = ((C + K) + 64) : If C > 255 Then C = C - 256
                EncryptStr = EncryptStr & Chr(C)
            Next I
        Else
            EncryptStr = S
        End If
    End Function

    ''' <summary>
    ''' Undoes EncryptStr with the same key-position rule by subtracting the key code and 64, then
    ''' adding 256 if the result is negative. For example, 108 - 100 - 64 = -56, and -56 + 256 =
    ''' 200. The same key must be used for both calls for the text to round-trip.
    ''' </summary>
    Friend Function UnEncryptStr(ByVal S As String, ByVal p As String) As String
        UnEncryptStr = ""
        If Len(p) > 0 Then
            Dim I, K As Integer, C As Integer
            For I = 1 To Len(S)
                C = Asc(Mid$(S, I, 1))
                If I > Len(p) Then K = Asc(Mid$(p, I Mod Len(p) + 1, 1)) Else K = Asc(Mid$(p, I, 1))
                C = ((C - K) - 64) : If Math.Sign(C) = -1 Then C = 256 + C
                UnEncryptStr = UnEncryptStr & Chr(C)
            Next I
        Else
            UnEncryptStr = S
        End If
    End Function


End Module
