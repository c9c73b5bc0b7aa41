Imports MySql.Data.MySqlClient
Imports System.Drawing.Printing


Imports System.Threading.Thread
Imports System.Security.Cryptography 'Uso para llaves de seguridad en bd

Imports TfhkaNet.IF
Imports DTPDFiscalCOM
Imports DFiscalCOM

Partial Module ModMain
    'ivas


    'Monedas

#Region "Monedas"
    ''' <summary>
    ''' Looks up the exchange value for a currency by comparing the given text with the string forms
    ''' of Monex1 to Monex5, and returns the matching value from Vmonexb1 to Vmonexb5. Any text that
    ''' matches none of the five gives 0.0, so callers that multiply by this value get zero instead
    ''' of an error.
    ''' </summary>
    Public Function DevMonedaValorcambioInternaDBL(alom As String) As Double
        Dim odada As New Double
        If alom = Monex1.ToString Then
            odada = Vmonexb1
        ElseIf alom = Monex2.ToString Then
            odada = Vmonexb2
        ElseIf alom = Monex3.ToString Then
            odada = Vmonexb3
        ElseIf alom = Monex4.ToString Then
            odada = Vmonexb4
        ElseIf alom = Monex5.ToString Then
            odada = Vmonexb5
        Else
            odada = 0.0
        End If
        Return odada
    End Function
#End Region
#Region "VS 2022"
    ''' <summary>
    ''' Turns a tax name into its current rate. IVA1, IVA2 and IVA3 map to Iva1 to Iva3. PERCIBIDO
    ''' (code 4), EXENTO (code 0) and "(E)" give 0. Any other numeric text is read as the rate
    ''' itself, so "16" gives 16.0, and non-numeric text gives 0.
    ''' </summary>
    Friend Function DevTaxNowValorDbl(ByVal icla As String) As Double
        If icla = DevTaxNameSTR(1) Then
            Return Iva1
        ElseIf icla = DevTaxNameSTR(2) Then
            Return Iva2
        ElseIf icla = DevTaxNameSTR(3) Then
            Return Iva3
        ElseIf icla = DevTaxNameSTR(4) Then
            Return 0
        ElseIf icla = DevTaxNameSTR(0) Then
            Return 0
        ElseIf icla = "(E)" Then
            Return 0
        Else
            If IsNumeric(icla) Then
                Return CDbl(icla)
            Else
                Return 0
            End If
        End If
    End Function
    ''' <summary>
    ''' Does the reverse of DevTaxNowValorDbl. It returns the name of the IVA rate equal to a
    ''' positive numeric value, "IVANOREG" for a positive rate that matches none of Iva1 to Iva3,
    ''' and EXENTO for zero or negative values. Non-numeric input is returned unchanged, so a name
    ''' passes straight through.
    ''' </summary>
    Friend Function DevTaxNowValorSTR(ByVal icla As String) As String
        If IsNumeric(icla) Then
            Dim curVal As Double
            curVal = CDbl(icla)
            If curVal > 0 Then
                If curVal = Iva1 Then
                    Return DevTaxNameSTR(1)
                ElseIf curVal = Iva2 Then
                    Return DevTaxNameSTR(2)
                ElseIf curVal = Iva3 Then
                    Return DevTaxNameSTR(3)
                ElseIf curVal = 0 Then
                    Return DevTaxNameSTR(4)
                Else
                    Return "IVANOREG"
                End If
            Else
                Return DevTaxNameSTR(0)
            End If
        Else
            Return icla
        End If
    End Function
    ''' <summary>
    ''' Maps numeric tax codes to names: 1 to 3 give IVA1 to IVA3, 4 and 5 both give PERCIBIDO, 10
    ''' gives GARE, and every other code gives EXENTO.
    ''' </summary>
    Friend Function DevTaxNameSTR(ByVal cipo As Integer) As String
        If cipo = 1 Then
            Return "IVA1"
        ElseIf cipo = 2 Then
            Return "IVA2"
        ElseIf cipo = 3 Then
            Return "IVA3"

        ElseIf cipo = 4 Or cipo = 5 Then
            Return "PERCIBIDO"

        ElseIf cipo = 10 Then
            Return "GARE"

        Else
            Return "EXENTO"
        End If
    End Function
    ''' <summary>
    ''' Inverse of DevTaxNameSTR. PERCIBIDO always comes back as 4, never 5, and any unknown name
    ''' gives 0, which DevTaxNameSTR turns into EXENTO.
    ''' </summary>
    Friend Function DevTaxNameINT(ByVal cipo As String) As Integer

        If cipo = "IVA1" Then
            Return 1
        ElseIf cipo = "IVA2" Then
            Return 2
        ElseIf cipo = "IVA3" Then
            Return 3
        ElseIf cipo = "PERCIBIDO" Then
            Return 4
        ElseIf cipo = "GARE" Then
            Return 10
        Else
            Return 0
        End If
    End Function
    ''' <summary>
    ''' Fills a ComboBox with the tax names for codes 0 to 4 in that order (EXENTO, IVA1, IVA2,
    ''' IVA3, PERCIBIDO), so an item's index equals its tax code. GARE (code 10) is not listed. The
    ''' argument must be a ComboBox, or the assignment fails at run time.
    ''' </summary>
    Friend Sub Dev_Tax_ListAdd(ByVal oblo As Object)
        Dim miLista As New ComboBox
        miLista = oblo
        miLista.Items.Clear()
        miLista.Items.Clear()
        Dim marcador As Integer = 0
        Do While marcador <= 4

            If DevTaxNameSTR(marcador) <> "" Then
                miLista.Items.Add(DevTaxNameSTR(marcador))
            End If
            marcador += 1
        Loop
    End Sub
#End Region
#Region "Sub"
    ''' <summary>
    ''' Example: "1234,56" becomes "1234.56". Every comma is replaced, not just the last one.
    ''' </summary>
    Friend Function PrepararMontosDBLparaDB(ByVal montolon As String) As String
        'Formatea la cantidad con coma decimal a punto decimal para la db
        Return Replace(montolon, ",", ".")
    End Function
    ''' <summary>
    ''' Strips slashes, non-breaking spaces (160) and tabs, trims, and keeps at most 10 characters.
    ''' For example, "20/08/2009" becomes "20082009".
    ''' </summary>
    Friend Function PrepararFormatoTimeFree(nTimel As String) As String
        'nTimel pudiera venir de format
        Return Left(Trim(nTimel.Replace("/", "").Replace(ChrW(160), "").Replace(Chr(9), "")), 10)
    End Function
    ''' <summary>
    ''' Compares names case-insensitively against every open form. Any exception while reading the
    ''' collection is swallowed and reported as False.
    ''' </summary>
    Friend Function FormIsOpenYet(iname As String) As Boolean
        'very fast 
        Dim fmresult As Boolean = False
        Try
            Dim i As Integer = 0
            Dim numforms As Integer = 0
            numforms = My.Application.OpenForms().Count - 1

            Dim jj As Integer
            Do While i <= numforms
                If My.Application.OpenForms.Item(i).Name.ToUpper = iname.ToUpper Then
                    jj += 1 'me sirve para saber cuantos del mismo nombre hay 
                End If
                i += 1
            Loop
            If jj > 0 Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            fmresult = False
        End Try
        Return fmresult
    End Function

    ''' <summary>
    ''' Parses with CDate under the current culture and rebuilds the result as year-month-day with
    ''' the month and day padded to two digits. For example, a date read as 20 September 2009 gives
    ''' "2009-09-20". Text that cannot be parsed is returned unchanged.
    ''' </summary>
    Friend Function FechaFormatedYMD(nfecha As String) As String
        '//2009-09-20 SE NECESITA PARA LA BACKUP CONEXION
        Dim otrafecha As String
        Dim di As DateTime
        Try
            di = CDate(nfecha)
            otrafecha = di.Year & "-" & Format(di.Month, "00") & "-" & Format(di.Day, "00")
        Catch ex As Exception
            otrafecha = nfecha
        End Try
        Return otrafecha
    End Function
    ''' <summary>
    ''' Picks the output order from the result of EF_fechas on a fixed sample date. When that result
    ''' is not True, the day comes first, so "2009/08/20" gives "20/08/2009". Otherwise it gives
    ''' "08/20/2009". Unparseable input is returned as is.
    ''' </summary>
    Friend Function FechaFormatedCustomFromYMD(nfecha As String) As String
        '2009/08/20 lo pasa a 20/08/2009 o a segun el orden de la pc
        Dim mifechacorta As String
        Dim ify1, ify2, ify3, ify4 As String

        Try
            Dim di As DateTime
            di = CDate(nfecha)
            ify1 = Format(di.Month, "00")
            ify2 = Format(di.Day, "00")
            ify4 = Format(di.Year, "0000")
            ify3 = "/"


            If EF_fechas("28/01/2013") <> True Then
                mifechacorta = ify2 & ify3 & ify1 & ify3 & ify4
            Else
                mifechacorta = ify1 & ify3 & ify2 & ify3 & ify4
            End If

        Catch ex As Exception
            mifechacorta = nfecha

        End Try
        Return mifechacorta
    End Function
    ''' <summary>
    ''' Returns True when comboss has a row whose ccode2 equals bfind. Only bfind is sent as a
    ''' parameter; strexcluir is pasted as raw SQL right after "pdepaid", so the caller must supply
    ''' the rest of that condition. The call uses the shared CoN, MyCommand, MyAdapter and MyData,
    ''' and closes the connection on every path. Query errors are rethrown after closing. A failed
    ''' connect gives False.
    ''' </summary>
    Friend Function RevisarinComb(bfind As String, strexcluir As String) As Boolean
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) Then
        Else
            RevisarinComb = False
            Exit Function
        End If
        ' MyData is shared module state, so it is replaced here to avoid mixing rows from an
        ' earlier query.
        MyData = New DataTable

        With MyCommand
            .Connection = CoN
            .CommandText = "select ccode2 FROM comboss where ccode2 =@bfind and pdepaid " + strexcluir + ";"
            .Parameters.Clear()
            .Parameters.AddWithValue("@bfind", If(bfind, ""))
        End With

        MyAdapter.SelectCommand = MyCommand
        Try
            MyAdapter.Fill(MyData)
            If MyData.Rows.Count = 0 Then
                CN_Close(CoN)
                Return False
            End If
            CN_Close(CoN)
            Return True

        Catch ex As Exception
            CN_Close(CoN)
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Returns True when the code appears in produce_prd. When it does not, the connection is
    ''' closed and RevisarInReceta opens a new one to check formula_prd, so the result is True if
    ''' the code is in either table.
    ''' </summary>
    Friend Function RevisarInProduce(bfind As String) As Boolean
        'saber si el porducto esta en receta 
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) Then
        Else
            RevisarInProduce = False
            Exit Function
        End If
        MyData = New DataTable

        With MyCommand
            .Connection = CoN
            .CommandText = "select pxcode FROM produce_prd where pxcode=@bfind;"
            .Parameters.Clear()
            .Parameters.AddWithValue("@bfind", If(bfind, ""))
        End With

        MyAdapter.SelectCommand = MyCommand
        Try
            MyAdapter.Fill(MyData)
            If MyData.Rows.Count = 0 Then
                CN_Close(CoN)
                Return RevisarInReceta(bfind)
            End If
            CN_Close(CoN)
            Return True
        Catch ex As Exception
            CN_Close(CoN)
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Same shared-connection pattern as RevisarInProduce, applied to formula_prd.fpcode. Query
    ''' errors are rethrown after the connection is closed.
    ''' </summary>
    Private Function RevisarInReceta(bfind As String) As Boolean

        'saber si el porducto esta en recetaformula
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) Then
        Else
            RevisarInReceta = False
            Exit Function
        End If
        MyData = New DataTable

        With MyCommand
            .Connection = CoN
            .CommandText = "select fpcode FROM formula_prd where fpcode=@bfind;"
            .Parameters.Clear()
            .Parameters.AddWithValue("@bfind", If(bfind, ""))
        End With

        MyAdapter.SelectCommand = MyCommand
        Try
            MyAdapter.Fill(MyData)
            If MyData.Rows.Count = 0 Then
                CN_Close(CoN)
                Return False
            End If
            CN_Close(CoN)
            Return True

        Catch ex As Exception
            CN_Close(CoN)
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reads the single character at 1-based position ilo of donde as a number. With donde "1021"
    ''' and ilo 3, the result is 2. An empty string or a position past the end gives 0, and a
    ''' non-digit character gives 0 through Val. ilo must be 1 or more, because Mid rejects a start
    ''' below 1.
    ''' </summary>
    Friend Function DevuelveParametroEmailstoSend(ByVal ilo As Integer, donde As String) As Integer
        'in every toWho
        Dim tmpr00q As String = "0"
        If donde = "" Then
            Return Val(tmpr00q)
        Else
            If ilo > donde.Length Then
                Return Val(tmpr00q)
            End If
            tmpr00q = Mid(donde, ilo, 1)
            Return Val(tmpr00q)
        End If
    End Function
    ''' <summary>
    ''' Appends one tab-separated line for row lugar of the grid to a monthly file whose name comes
    ''' from the date in Main.LblFecaja; month 7 gives "07-" followed by the year. The line holds
    ''' the date, the cleaned time, the quantity, grid columns 1 to 3, quantity times column 3,
    ''' columns 5 to 8, the texts passed in, and YoSoy after an empty field. File number 1 is used,
    ''' so no other file may be open under that number.
    ''' </summary>
    Friend Function Reportar_ConsumoPropio(objtt As DataGridView, lugar As Int16, canti As Double, nname As String, nexplica As String, imesanro As Integer, itipomesa As String, icuenta As Integer, nautoriza As String) As Boolean

        Dim dnow As Date = CDate(eformatTime(Main.LblFecaja.Text))
        Dim nfilenow As String = Format(dnow.Month, "00") & "-" & dnow.Year
        Dim nfilepath As String = RutaMain.ToString & EmpFolder & "Data\RCPi-CPP" & nfilenow & ".Res"
        Try

            ' Append mode creates the file on first use in a month and adds to it afterwards.
            FileOpen(1, nfilepath, OpenMode.Append)
            Dim IserNomSer As String = Main.LblFecaja.Text & Chr(9) & PrepararFormatoTimeFree(Main.lblhora.Text) & Chr(9) & canti & Chr(9) & objtt.Item(1, lugar).Value & Chr(9) & objtt.Item(2, lugar).Value & Chr(9) & objtt.Item(3, lugar).Value _
            & Chr(9) & canti * objtt.Item(3, lugar).Value & Chr(9) & objtt.Item(5, lugar).Value & Chr(9) & objtt.Item(6, lugar).Value & Chr(9) & objtt.Item(7, lugar).Value & Chr(9) & objtt.Item(8, lugar).Value & Chr(9) & nname & Chr(9) & nexplica & Chr(9) & itipomesa & " " & imesanro & Chr(9) & icuenta & Chr(9) & nautoriza & Chr(9) & Chr(9) & YoSoy
            PrintLine(1, IserNomSer)
            FileClose(1)
            Reportar_ConsumoPropio = True

        Catch ex As Exception
            ' Closes file 1 even when the failure happened before or during the write, then
            ' reports False.
            FileClose(1)
            Reportar_ConsumoPropio = False
        End Try


    End Function

#End Region


End Module
