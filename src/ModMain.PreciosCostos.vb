' Helpers for the ModMain module. They create each edition's folder tree, read customer, seller,
' product and service data from MySQL, map document-type codes, format ids and exchange-rate
' notes, and append log lines to files. Every database lookup uses the shared CoN, MyCommand,
' MyAdapter and MyData: it opens with ConectaLe, refills a new MyData, and calls CN_Close on both
' the success and the exception path. Each lookup replaces MyData, so callers cannot keep using it
' across calls. The four price lookups follow one path: read the column, round it with My_Formati
' to decTot, and, when the row's currency code is nonzero, convert it with PriceInDifMoneyUPS.
Imports System.Security.Cryptography
Imports System.Text
Imports System.IO
Imports System.Drawing.Printing
Imports MySql.Data.MySqlClient
Imports System.Net.Mail
Imports Clinicas.loadGridsPDF
Imports Clinicas.mainGrids
Imports Clinicas.ClsFecha
Partial Module ModMain

    ''' <summary>
    ''' Creates the root, Data and Servicios folders for every edition, then the extra folders for
    ''' the edition held in MyOwnCode. For example, Motos adds only Engines and Serv. Paths are
    ''' built by plain concatenation with a leading backslash, so Nrutal is expected without a
    ''' trailing separator.
    ''' </summary>
    Friend Function MakeFoldersVersion(ByVal Nrutal As String) As Boolean
        My.Computer.FileSystem.CreateDirectory(Nrutal)
        My.Computer.FileSystem.CreateDirectory(Nrutal + "\Data")
        My.Computer.FileSystem.CreateDirectory(Nrutal & "\Servicios")
        ' Limited, Seguro, Banco and EBooks get the same five extra folders. Repuestos and
        ' ARepuestos get those five plus RCust and RCust\Icount.
        If MyOwnCode = CodigoVersion.Limited Then
            My.Computer.FileSystem.CreateDirectory(Nrutal & "\Clientes")
            My.Computer.FileSystem.CreateDirectory(Nrutal & "\Cuentas")
            My.Computer.FileSystem.CreateDirectory(Nrutal & "\Ventas")
            My.Computer.FileSystem.CreateDirectory(Nrutal & "\Presupuestos")
            My.Computer.FileSystem.CreateDirectory(Nrutal + "\Data\inh")
        ElseIf MyOwnCode = CodigoVersion.Restaurantes Then
            My.Computer.FileSystem.CreateDirectory(Nrutal & "\Clientes")
            My.Computer.FileSystem.CreateDirectory(Nrutal & "\Cuentas")
            My.Computer.FileSystem.CreateDirectory(Nrutal & "\Ventas")
            My.Computer.FileSystem.CreateDirectory(Nrutal + "\Data\Fotos")
        ElseIf MyOwnCode = CodigoVersion.Motos Then
            My.Computer.FileSystem.CreateDirectory(Nrutal & "\Engines")
            My.Computer.FileSystem.CreateDirectory(Nrutal & "\Serv")
        ElseIf MyOwnCode = CodigoVersion.Repuestos Then
            My.Computer.FileSystem.CreateDirectory(Nrutal & "\Clientes")
            My.Computer.FileSystem.CreateDirectory(Nrutal & "\Cuentas")
            My.Computer.FileSystem.CreateDirectory(Nrutal & "\Ventas")
            My.Computer.FileSystem.CreateDirectory(Nrutal & "\Presupuestos")
            My.Computer.FileSystem.CreateDirectory(Nrutal + "\Data\inh")
            My.Computer.FileSystem.CreateDirectory(Nrutal + "\RCust")
            My.Computer.FileSystem.CreateDirectory(Nrutal + "\RCust\Icount")
        ElseIf MyOwnCode = CodigoVersion.Inventario Then
            My.Computer.FileSystem.CreateDirectory(Nrutal & "\Resources")
            My.Computer.FileSystem.CreateDirectory(Nrutal + "\Data\Imports")
        ElseIf MyOwnCode = CodigoVersion.Seguro Then
            My.Computer.FileSystem.CreateDirectory(Nrutal & "\Clientes")
            My.Computer.FileSystem.CreateDirectory(Nrutal & "\Cuentas")
            My.Computer.FileSystem.CreateDirectory(Nrutal & "\Ventas")
            My.Computer.FileSystem.CreateDirectory(Nrutal & "\Presupuestos")
            My.Computer.FileSystem.CreateDirectory(Nrutal + "\Data\inh")
        ElseIf MyOwnCode = CodigoVersion.Construccion Then
            My.Computer.FileSystem.CreateDirectory(Nrutal & "\Resources")
        ElseIf MyOwnCode = CodigoVersion.ARepuestos Then
            My.Computer.FileSystem.CreateDirectory(Nrutal & "\Clientes")
            My.Computer.FileSystem.CreateDirectory(Nrutal & "\Cuentas")
            My.Computer.FileSystem.CreateDirectory(Nrutal & "\Ventas")
            My.Computer.FileSystem.CreateDirectory(Nrutal & "\Presupuestos")
            My.Computer.FileSystem.CreateDirectory(Nrutal + "\Data\inh")
            My.Computer.FileSystem.CreateDirectory(Nrutal + "\RCust")
            My.Computer.FileSystem.CreateDirectory(Nrutal + "\RCust\Icount")
        ElseIf MyOwnCode = CodigoVersion.Banco Then
            My.Computer.FileSystem.CreateDirectory(Nrutal & "\Clientes")
            My.Computer.FileSystem.CreateDirectory(Nrutal & "\Cuentas")
            My.Computer.FileSystem.CreateDirectory(Nrutal & "\Ventas")
            My.Computer.FileSystem.CreateDirectory(Nrutal & "\Presupuestos")
            My.Computer.FileSystem.CreateDirectory(Nrutal + "\Data\inh")
        ElseIf MyOwnCode = CodigoVersion.EBooks Then
            My.Computer.FileSystem.CreateDirectory(Nrutal & "\Clientes")
            My.Computer.FileSystem.CreateDirectory(Nrutal & "\Cuentas")
            My.Computer.FileSystem.CreateDirectory(Nrutal & "\Ventas")
            My.Computer.FileSystem.CreateDirectory(Nrutal & "\Presupuestos")
            My.Computer.FileSystem.CreateDirectory(Nrutal + "\Data\inh")
        End If
        ' Each branch runs only when its CodigoVersion value equals MyOwnCode, and only the first match
        ' runs. CreateDirectory also creates missing parents and does not fail on an existing
        ' folder. Only the root folder is checked after the pause, so a missing subfolder still
        ' returns True. Exceptions from CreateDirectory are not caught here.
        System.Threading.Thread.Sleep(2000)
        If Not My.Computer.FileSystem.DirectoryExists(Nrutal) Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Returns the cclassfif text of the customer whose cid matches. It returns an empty string
    ''' when the connection fails, when no row matches or when the query throws. The id is an
    ''' Integer, so the text added to the SQL is only its decimal form, e.g. 15 gives "where
    ''' cid=15;".
    ''' </summary>
    Friend Function ClasificaCustomerSTR(NidCust As Integer) As String
        If ConectaLe(Ser_localHost, UserDordaBexRoot, PassDordaBexRoot, DBGlobal) = False Then
            Return ""
        End If
        MyData = New DataTable
        MyCommand.Connection = CoN

        Dim New_Q = " where cid=" & NidCust
        MyCommand.CommandText = "select cclassfif FROM clientes" & New_Q & ";"
        MyAdapter.SelectCommand = MyCommand
        Dim NrReturn As String = ""
        Try
            MyAdapter.Fill(MyData)
            If MyData.Rows.Count > 0 Then
                ' Only the first row is read, and a DBNull column turns into an empty string
                ' through ToString.
                NrReturn = MyData.Rows(0)("cclassfif").ToString
            End If
            CN_Close(CoN)
            Return NrReturn
        Catch ex As Exception
            CN_Close(CoN)
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Builds "id-name" from the vendedores row, e.g. vidvende 7 and vnombre X give "7-X". A failed
    ''' connection or an exception returns an empty string. No matching row returns Nothing, so
    ''' callers should handle both.
    ''' </summary>
    Friend Function RellenarVendedorSTR(idvende As Integer) As String
        If ConectaLe(Ser_localHost, UserDordaBexRoot, PassDordaBexRoot, DBGlobal) = False Then
            Return ""
        End If
        MyData = New DataTable
        MyCommand.Connection = CoN
        MyCommand.CommandText = "select vidvende, vnombre from vendedores where vidvende=" & idvende
        MyAdapter.SelectCommand = MyCommand
        ' i is never assigned, so it stays 0 and the first row is always used.
        Dim NrReturn As String = Nothing, i As Integer
        Try
            MyAdapter.Fill(MyData)

            If MyData.Rows.Count > 0 Then
                NrReturn = MyData.Rows(i)("vidvende").ToString & "-" & MyData.Rows(i)("vnombre").ToString
            End If
            CN_Close(CoN)
            Return NrReturn
        Catch ex As Exception
            CN_Close(CoN)
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Returns the cost of the product whose pcode matches, converted when the product has a
    ''' different currency. A failed connection leaves through Exit Function, which returns the
    ''' Double default 0. No matching row also returns 0.
    ''' </summary>
    Friend Function DevPcostoProducto(ByVal laidenti As String) As Double
        If ConectaLe(Ser_localHost, UserDordaBexRoot, PassDordaBexRoot, DBGlobal) = False Then
            Exit Function
        End If
        MyData = New DataTable
        MyCommand.Connection = CoN
        MyCommand.Parameters.Clear()
        MyCommand.Parameters.AddWithValue("@laidenti", laidenti)
        MyCommand.CommandText = "select pcosto,pmoneydif FROM productos where pcode=@laidenti"
        MyAdapter.SelectCommand = MyCommand
        Dim precio As Double, pmvoneydif As Byte, NewPrecio As Double
        Try
            MyAdapter.Fill(MyData)
            If MyData.Rows.Count > 0 Then
                ' The text is converted to Double implicitly, so a null cost becomes an empty
                ' string, fails the conversion, and the Catch returns 0.
                precio = MyData.Rows(0)("pcosto").ToString
                ' Val of an empty string is 0, so a null currency code means no conversion. A code
                ' above 255 overflows the Byte, and the Catch returns 0.
                pmvoneydif = Val(MyData.Rows(0)("pmoneydif").ToString)
                NewPrecio = My_Formati(precio, decTot, 0)
                ' A nonzero code is turned into a currency name by DevMonedaSTR, then into its
                ' internal rate. PriceInDifMoneyUPS applies that rate to the already rounded
                ' price.
                If pmvoneydif > 0 Then
                    NewPrecio = PriceInDifMoneyUPS(NewPrecio, DevMonedaValorcambioInternaDBL(DevMonedaSTR(pmvoneydif)))
                End If
            End If
            CN_Close(CoN)
            Return NewPrecio
        Catch ex As Exception
            CN_Close(CoN)
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Reads one of the product sale-price columns pventa1 to pventa5, chosen by NprecioCual, and
    ''' applies the same rounding and currency conversion as the cost lookup.
    ''' </summary>
    Friend Function DevPrecioPVP_Producto(ByVal laidenti As String, ByVal NprecioCual As Int16) As Double
        If ConectaLe(Ser_localHost, UserDordaBexRoot, PassDordaBexRoot, DBGlobal) = False Then
            Exit Function
        End If
        MyData = New DataTable
        MyCommand.Connection = CoN
        Dim nFinalCol As String

        ' Only 0 and values above 5 are adjusted: 0 reads pventa1, 7 reads pventa5, 3 reads
        ' pventa3. Negative values are passed on unchanged.
        If NprecioCual = 0 Then NprecioCual = 1
        If NprecioCual > 5 Then NprecioCual = 5
        nFinalCol = "pventa" & NprecioCual

        MyCommand.Parameters.Clear()
        MyCommand.Parameters.AddWithValue("@laidenti", laidenti)
        ' The column name is concatenated because a SQL parameter can carry only a value, not an
        ' identifier. The product code itself stays parameterized.
        MyCommand.CommandText = "select " & nFinalCol & ",pmoneydif FROM productos where pcode=@laidenti"
        MyAdapter.SelectCommand = MyCommand
        Dim precio As Double, pmvoneydif As Byte, NewPrecio As Double
        Try
            MyAdapter.Fill(MyData)
            If MyData.Rows.Count > 0 Then
                precio = MyData.Rows(0)(nFinalCol).ToString
                pmvoneydif = Val(MyData.Rows(0)("pmoneydif").ToString)
                NewPrecio = My_Formati(precio, decTot, 0)
                If pmvoneydif > 0 Then
                    NewPrecio = PriceInDifMoneyUPS(NewPrecio, DevMonedaValorcambioInternaDBL(DevMonedaSTR(pmvoneydif)))
                End If
            End If
            CN_Close(CoN)
            Return NewPrecio
        Catch ex As Exception
            CN_Close(CoN)
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Same steps as the product cost lookup, reading scosto and smoneydif from servicios by scode.
    ''' </summary>
    Friend Function DevPcostoServicio(ByVal laidenti As String) As Double
        If ConectaLe(Ser_localHost, UserDordaBexRoot, PassDordaBexRoot, DBGlobal) = False Then
            Exit Function
        End If
        MyData = New DataTable
        MyCommand.Connection = CoN
        MyCommand.Parameters.Clear()
        MyCommand.Parameters.AddWithValue("@laidenti", laidenti)
        MyCommand.CommandText = "select scosto,smoneydif FROM servicios where scode=@laidenti"
        MyAdapter.SelectCommand = MyCommand
        Dim precio As Double, pmvoneydif As Byte, NewPrecio As Double
        Try
            MyAdapter.Fill(MyData)
            If MyData.Rows.Count > 0 Then
                precio = MyData.Rows(0)("scosto").ToString
                pmvoneydif = Val(MyData.Rows(0)("smoneydif").ToString)
                NewPrecio = My_Formati(precio, decTot, 0)
                If pmvoneydif > 0 Then
                    NewPrecio = PriceInDifMoneyUPS(NewPrecio, DevMonedaValorcambioInternaDBL(DevMonedaSTR(pmvoneydif)))
                End If
            End If
            CN_Close(CoN)
            Return NewPrecio
        Catch ex As Exception
            CN_Close(CoN)
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Services have four sale-price columns, so the value is clamped to 4, not 5: 6 reads sventa4
    ''' and 0 reads sventa1.
    ''' </summary>
    Friend Function DevPrecioPVP_Servicio(ByVal laidenti As String, ByVal NprecioCual As Int16) As Double
        If ConectaLe(Ser_localHost, UserDordaBexRoot, PassDordaBexRoot, DBGlobal) = False Then
            Exit Function
        End If
        MyData = New DataTable
        MyCommand.Connection = CoN
        Dim nFinalCol As String

        If NprecioCual = 0 Then NprecioCual = 1
        If NprecioCual > 4 Then NprecioCual = 4
        nFinalCol = "sventa" & NprecioCual

        MyCommand.Parameters.Clear()
        MyCommand.Parameters.AddWithValue("@laidenti", laidenti)
        MyCommand.CommandText = "select " & nFinalCol & ",smoneydif FROM servicios where scode=@laidenti"
        MyAdapter.SelectCommand = MyCommand
        Dim precio As Double, pmvoneydif As Byte, NewPrecio As Double
        Try
            MyAdapter.Fill(MyData)
            If MyData.Rows.Count > 0 Then
                precio = MyData.Rows(0)(nFinalCol).ToString
                pmvoneydif = Val(MyData.Rows(0)("smoneydif").ToString)
                NewPrecio = My_Formati(precio, decTot, 0)
                If pmvoneydif > 0 Then
                    NewPrecio = PriceInDifMoneyUPS(NewPrecio, DevMonedaValorcambioInternaDBL(DevMonedaSTR(pmvoneydif)))
                End If
            End If
            CN_Close(CoN)
            Return NewPrecio
        Catch ex As Exception
            CN_Close(CoN)
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Returns the MySQL 8.0 bin folder under Nrut when it exists, otherwise the 5.6 one, otherwise
    ''' an empty string. Nrut must end with a separator. For example, "C:\Apps\" is checked as
    ''' "C:\Apps\MySql Server 8.0\bin\".
    ''' </summary>
    Friend Function ApropiateMysqlVersions(ByVal Nrut As String) As String
        Dim NewRut As String = "MySql Server 8.0\bin\"
        Dim comple As String = Nrut & NewRut
        If My.Computer.FileSystem.DirectoryExists(comple) Then
            Return comple
        Else
            NewRut = "MySql Server 5.6\bin\"
            comple = Nrut & NewRut
            If My.Computer.FileSystem.DirectoryExists(comple) Then
                Return comple
            Else
                Return ""
            End If
        End If
    End Function
    ''' <summary>
    ''' Maps document abbreviations to fixed numbers 0 to 6, and anything else, including "ADM", to
    ''' 9. These numbers are literals here and do not come from CodigoTipoDocs.
    ''' </summary>
    Friend Function DevCodDocTipoINT(ByVal nlp As String) As Integer
        Select Case nlp
            Case "FCT"
                Return 0
            Case "NCD"
                Return 1
            Case "NDB"
                Return 2
            Case "NTE"
                Return 3
            Case "PAG"
                Return 4
            Case "COB"
                Return 5
            Case "SAL"
                Return 6
            Case Else
                Return 9
        End Select
    End Function
    ''' <summary>
    ''' Appends one pipe-separated line to a per-month file in Servicios: date label, formatted
    ''' time, Epor, document type, order number and Nresultado, which is written as True or False.
    ''' The file name joins the year, the unpadded month and YoSoy.
    ''' </summary>
    Private Sub AuditoriadeFacturacionredactar(ByVal Epor As String, Ntipodoc As String, ByVal Npedido As Integer, ByVal Nresultado As Boolean)
        ' The date comes from the main form's label text, so that text must parse as a date in the
        ' current culture, or the conversion throws.
        Dim NfecFch As Date = main.LblFecaja.Text
        Dim nRuta As String = RutaMain.ToString & EmpFolder & "Servicios\iprocs" & NfecFch.Year & NfecFch.Month & YoSoy & ".jpg"
        Dim Newig As String = "Ok"
        If Not Nresultado Then Newig = "Error"

        GuardarCualquierDato_Append(nRuta, main.LblFecaja.Text & "|" & PrepararFormatoTimeFree(main.lblhora.Text) & "|" & Epor & "|" & Ntipodoc & "|" & Npedido & "|" & Nresultado)
    End Sub
    ''' <summary>
    ''' Removes line feeds, carriage returns, Chr(2) and single quotes, e.g. "a'b" followed by CrLf
    ''' becomes "ab".
    ''' </summary>
    Friend Function LimpiarCaracterStrangeSTR(Nclear As String) As String
        Nclear = Replace(Nclear, vbLf, "")
        Nclear = Replace(Nclear, vbCr, "")
        Nclear = Replace(Nclear, Chr(2), "")
        Nclear = Replace(Nclear, "'", "")
        Return Nclear
    End Function
    ''' <summary>
    ''' Reads a warehouse number back from its label. "Deposito 7" takes the last two characters "
    ''' 7", trims them and yields 7. "Deposito 10" yields 10. Any text not starting with "Deposito"
    ''' yields 0.
    ''' </summary>
    Friend Function DevGlobalUbicationINT(ByVal Nubica As String) As Integer
        DevGlobalUbicationINT = 0
        If Microsoft.VisualBasic.Left(Nubica, 8) = "Deposito" Then
            Dim Newr As String = Trim(Microsoft.VisualBasic.Right(Nubica, 2))
            DevGlobalUbicationINT = Val(Newr)
        End If
    End Function
    ''' <summary>
    ''' Numbers 1 to 10 become "Deposito n", and everything else becomes "Existencia Local". Passing
    ''' 0 through this and then DevGlobalUbicationINT gives back 0.
    ''' </summary>
    Friend Function DevGlobalUbicationSTR(ByVal Nubica As Integer) As String
        Dim NReturn As String = "Existencia Local"
        If Nubica > 0 And Nubica < 11 Then
            NReturn = "Deposito " & Nubica
        End If
        Return NReturn
    End Function
    ''' <summary>
    ''' Builds the exchange-rate note "Monto", the Monex1 currency, the total converted by
    ''' PriceInDifMoneyDownS, "Tasa", a label and the rate. Both numbers are formatted with
    ''' My_Formati to decTot decimals.
    ''' </summary>
    Friend Function ColetillaTasaCambioFiscal(ByVal NmontoTotal As Double, ByVal NtaxA As Double) As String
        Dim NewrStr As String = ""
        ' A zero rate means use the collection rate that DevMonedaValorcambioDeCobroDBL returns
        ' for Monex1.
        If NtaxA = 0 Then
            NtaxA = DevMonedaValorcambioDeCobroDBL(Monex1.ToString)
        End If
        Dim NdifPrice = PriceInDifMoneyDownS(NmontoTotal, NtaxA)
        ' "Cambio" has no trailing space, so outside Vzla the rate follows the word directly,
        ' while the Vzla label "BCV " ends with a space.
        Dim FounderTex = "Cambio"
        If MyCodeCountry = CodigosPaises.Vzla Then
            FounderTex = "BCV "
        End If
        NewrStr = "Monto " & Monex1.ToString & " " & My_Formati(NdifPrice, decTot, 1) & " Tasa " & FounderTex & My_Formati(NtaxA, decTot, 1)
        Return NewrStr
    End Function
    ''' <summary>
    ''' Drops the last character of numeric strings longer than 11 characters, e.g. "1234567890128"
    ''' becomes "123456789012". Shorter or non-numeric text is returned unchanged. A Nothing input
    ''' throws on Length and the Catch returns it as Nothing.
    ''' </summary>
    Friend Function RemoverCbarLast(ByVal Nlen As String) As String
        Try
            If Nlen.Length > 11 Then
                If IsNumeric(Nlen) Then
                    Nlen = Microsoft.VisualBasic.Left(Nlen, Nlen.Length - 1)
                End If
            End If
            Return Nlen
        Catch ex As Exception
            Return Nlen
        End Try
    End Function
    ''' <summary>
    ''' Selects the banner text by type: 1 is the 30-day demo, 2 the limited edition, and any other
    ''' value the evaluation text.
    ''' </summary>
    Friend Function DemMensajeTipo(ByVal Nlen As Byte) As String
        Dim NReturn As String = "Usted está usando Sistemas DordaBex - Clinicas  en versión Evaluación"
        If Nlen = 1 Then
            NReturn = "Usted está disfrutando de Sistemas DordaBex - Clinicas  en versión DEMOSTRATIVA de 30 días."
        ElseIf Nlen = 2 Then
            NReturn = "Usted está disfrutando de Sistemas DordaBex - Clinicas  en su versión LIMITADA para Emprendedores"
        End If
        Return NReturn
    End Function
    ''' <summary>
    ''' Normalizes a customer id by removing hyphens, dots and spaces. An empty or Nothing input
    ''' returns "0", since Nothing compares equal to an empty string. For example, "J-12.345.678-9"
    ''' is stripped to "J123456789", is hyphenated inside the 10-character branch, and the final
    ''' Replace returns "J123456789".
    ''' </summary>
    Friend Function ToFixRiCustomer(ByVal nduin As String) As String
        Dim nr As String = nduin
        If nr = "" Then nr = "0"
        nr = Replace(nr.Trim(), "-", "")
        nr = Replace(nr, ".", "")
        nr = Trim(nr)
        nr = Replace(nr, " ", "")

        Dim NTestStr As String = nr
        If nr <> "" Then
            Dim ModStart As String = Left(nr, 1)
            If Not IsNumeric(ModStart) Then
                If nr.Length > 9 Then
                    Dim NewSubR As String = Mid(nr, 2, nr.Length - 2)
                    NTestStr = ModStart & "-" & NewSubR & "-" & Right(nr, 1)
                ElseIf nr.Length > 8 Then
                    Dim NewSubR As String = Mid(nr, 2, nr.Length - 1)
                    NTestStr = ModStart & "-" & NewSubR
                ElseIf nr.Length > 7 Then
                    Dim NewSubR As String = Mid(nr, 2, nr.Length - 1)
                    NTestStr = ModStart & "-" & NewSubR
                End If
            End If
        End If
        Return Replace(NTestStr, "-", "")
    End Function
    ''' <summary>
    ''' Rnd gives r in [0, 1), so the value runs from maximo down toward minimo. The Integer
    ''' conversion rounds half to even. For example, minimo 1, maximo 10 and r = 0.5 give 10 + 0.5 ×
    ''' (−9) = 5.5, which is returned as 6.
    ''' </summary>
    Public Function GenerarNumeroAleatorioEntre(ByVal minimo As Integer, ByVal maximo As Integer) As Integer
        Randomize()
        Return (Rnd() * (minimo - maximo)) + maximo
    End Function
    ''' <summary>
    ''' Maps abbreviations to CodigoTipoDocs values. Any other text, including "SAL", gives ErrorEn.
    ''' </summary>
    Friend Function DevTipoDocsOficialByte(ByVal nlp As String) As Byte
        Select Case nlp
            Case "FCT"
                Return CodigoTipoDocs.FCT
            Case "NCD"
                Return CodigoTipoDocs.NCD
            Case "NDB"
                Return CodigoTipoDocs.NDB
            Case "COB"
                Return CodigoTipoDocs.COB
            Case "ADM"
                Return CodigoTipoDocs.ADM
            Case "PAG"
                Return CodigoTipoDocs.PAG
            Case "NTE"
                Return CodigoTipoDocs.NTE
            Case Else
                Return CodigoTipoDocs.ErrorEn
        End Select
    End Function
    ''' <summary>
    ''' Reverse of DevTipoDocsOficialByte. Any value without a case, ErrorEn included, falls back to
    ''' "FCT".
    ''' </summary>
    Friend Function DevTipoDocsOficialSTR(ByVal srcr As Byte) As String
        Dim NtipoDoc As String = "FCT"
        Select Case srcr
            Case CodigoTipoDocs.FCT
                NtipoDoc = "FCT"
            Case CodigoTipoDocs.NCD
                NtipoDoc = "NCD"
            Case CodigoTipoDocs.NDB
                NtipoDoc = "NDB"
            Case CodigoTipoDocs.COB
                NtipoDoc = "COB"
            Case CodigoTipoDocs.ADM
                NtipoDoc = "ADM"
            Case CodigoTipoDocs.PAG
                NtipoDoc = "PAG"
            Case CodigoTipoDocs.NTE
                NtipoDoc = "NTE"
        End Select
        Return NtipoDoc
    End Function
    ''' <summary>
    ''' Payment-only mapping: NTE is treated as FCT and ADP maps to PAG. "PAG" itself has no case,
    ''' so it returns 0 like any unknown code.
    ''' </summary>
    Friend Function DevTipoDocumentoSoloPagosByte(ByVal srcr As String) As Byte
        Dim Naler As Byte = 0
        Select Case srcr
            Case "FCT"
                Naler = CodigoTipoDocs.FCT
            Case "NTE"
                Naler = CodigoTipoDocs.FCT
            Case "NCD"
                Naler = CodigoTipoDocs.NCD
            Case "NDB"
                Naler = CodigoTipoDocs.NDB
            Case "COB"
                Naler = CodigoTipoDocs.COB
            Case "ADM"
                Naler = CodigoTipoDocs.ADM
            Case "ADP"
                Naler = CodigoTipoDocs.PAG
        End Select
        Return Naler
    End Function
    ''' <summary>
    ''' Appends a movement record to a daily file Altrxs_dd-MM-yyyy.hab in Servicios, with day and
    ''' month padded, e.g. day 5 of month 3 gives "05-03-" and then the year. The line starts with
    ''' "Ü" and the symbol and ends with "|xxxy|".
    ''' </summary>
    Friend Function ReportarMovimientoEstationOperador(ByVal nusuario As String, _
                                                       ByVal ncajaname As String, _
                                                       ByVal simbolo As String, _
                                                       ByVal nmonto As Double, _
                                                       ByVal nmoneda As String, _
                                                       ByVal describedatos As String) As Boolean
        Dim NfecFch As Date = main.LblFecaja.Text
        Dim nRuta As String = RutaMain.ToString & EmpFolder & "Servicios\Altrxs_" & Format(NfecFch.Day, "00") & "-" & Format(NfecFch.Month, "00") & "-" & NfecFch.Year & ".hab"
        Dim Rpta As Boolean = False
        ' A zero or negative amount writes nothing and returns False. Otherwise the result of
        ' GuardarCualquierDato_Append is returned.
        If nmonto > 0 Then
            Rpta = GuardarCualquierDato_Append(nRuta, "Ü" & simbolo & "|" & main.LblFecaja.Text & "|" & ncajaname & "|" & nusuario & "|" & describedatos & "|" & nmoneda & "|" & nmonto & "|xxxy|")
        End If
        Return Rpta
    End Function
End Module
