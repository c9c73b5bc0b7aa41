' Records sales and their money movements. Inst_int_Ventas inserts one row into the MySQL VENTAS
' table, trying at most twice. The other writers append tab-separated lines to per-month text
' files under RutaMain & EmpFolder, and Guardar_Bancos_Moving can first adjust a banco balance
' through CrearVarios. The Add_/ADD_ methods split a "|"-separated list of "*"-separated records,
' pass each record to the matching Guardar_ writer, and return True only when more records were
' saved than failed. UpdatePriceCosto uses the shared MyCommand, MyAdapter, MyData and CoN, so it
' relies on ConectaLe opening CoN first and closes it with CN_Close on every path after that.
Imports System.Text
Imports System.Net.Mail
Imports System.Security.Cryptography
Imports MySql.Data.MySqlClient
Imports Clinicas.Logistica

Imports DPFP
Imports DPFP.Capture

Imports DPFP.Verification
Imports System.Threading

Imports ZXing

Imports System.Web.Script.Serialization
Imports System.Math


Partial Module ModMain
#Region "Ventas y movimientos"

    ''' <summary>
    ''' Inserts a single sale and returns True only if ExecuteNonQuery finished without an
    ''' exception. Text values go in as named parameters. Amounts, ids and flags are concatenated
    ''' into the SQL text, with each Double passed through PrepararMontosDBLparaDB.
    ''' </summary>
    Public Function Inst_int_Ventas(ByVal fpedid As Integer,
                                    ByVal fdoc As String,
                                    ByVal fcontrol As String,
                                    ByVal fnafect As String,
                                    ByVal fechavende As String,
                                    ByVal ftipo As String,
                                    ByVal fhora As String,
                                    ByVal clId As Integer,
                                    ByVal clname As String,
                                    ByVal clrif As String,
                                    ByVal cldir As String,
                                    ByVal cltel As String,
                                    ByVal msgonFct As String,
                                    ByVal fcostot As Double,
                                    ByVal ftotal As Double,
                                    ByVal fpdesc As Double,
                                    ByVal fprec As Double,
                                    ByVal fbase1 As Double,
                                    ByVal fbase2 As Double,
                                    ByVal fbase3 As Double,
                                    ByVal fbase4 As Double,
                                    ByVal fexento As Double,
                                    ByVal fiva1 As Double,
                                    ByVal fiva2 As Double,
                                    ByVal fiva3 As Double,
                                    ByVal fvaliva1 As Double,
                                    ByVal fvaliva2 As Double,
                                    ByVal fvaliva3 As Double,
                                    ByVal fbase1T As Double,
                                    ByVal fbase2T As Double,
                                    ByVal fbase3T As Double,
                                    ByVal fbase4T As Double,
                                    ByVal fexentoT As Double,
                                    ByVal fTotalThirds As Double,
                                    ByVal fdesc As Double,
                                    ByVal frec As Double,
                                    ByVal FTotCredit As Double,
                                    ByVal FtcambioA As Double,
                                    ByVal fcondicion As String,
                                    ByVal fvencimiento As String,
                                    ByVal ftransporte As String,
                                    ByVal fidvende As Integer,
                                    ByVal fvende As String,
                                    ByVal fcajas As String,
                                    ByVal fcodetipo As String,
                                    ByVal fserialprinter As String,
                                    ByVal fcobros As Double,
                                    ByVal EntroenCaja As Integer,
                                    ByVal Fimport As Integer,
                                    ByVal fuuid As String,
                                    ByVal fcheckpos As Integer,
                                    ByVal Fmonel As String,
                                    ByVal fechaPayCredit As String,
                                    ByVal TaxIGTF As Double,
                                    ByVal BsPropina As Double,
                                    ByVal fpropina2 As Double,
                                    ByVal Nestation As String,
                                    ByVal Noperador As String,
                                    ByVal idnamethirds As Integer
                                    ) As Boolean


        ' These locals never change, so each row gets zero in fotrimp, fncd, fmonid, fempty2 and
        ' fempty3 and an empty fnumret. Some column names do not match the arguments that fill
        ' them: FtcambioA goes to fameri, EntroenCaja to fche, FTotCredit to fpco, TaxIGTF to
        ' fespec and BsPropina to facumul.
        Dim fcosDesc As Double = 0
        Dim fbase1T_Pro As Double = 0
        Dim forgiva_a As Double = 0
        Dim flumiVende As Integer = 0
        Dim fpco As String = ""
        Dim forgiva_b As Double = 0
        ' fdetallepago is computed by MySQL, not sent. Inside VALUES,
        ' SHA2(CONCAT(fpedid,'_',ftotal),256) reads fpedid and ftotal from the row being inserted,
        ' because both columns appear earlier in the list. Moving either column after fdetallepago
        ' would change the hash.
        Dim Ins_genio_facturas As String = "INSERT INTO VENTAS(fpedid,fnumero,fnfact2,fnafec,fdate,ftipo,fhora,fclienteid,fclienten,fclienterif,fclientedir,fclientetele,fmensaje,fcostot,ftotal,fpdesc,fprec,fbase1,fbase2,fbase3,fbase4,fexento,fiva1,fiva2,fiva3,fvaliv1,fvaliv2,fvaliv3,fbase1t,fbase2t,fbase3t,fbase4t,fexentot,ftotalthirds,fotrimp,fdescuento,frecargo,fameri,fche,fncd,fpco,fcondicion,fvencimiento,ftransporte,fidvende,fvende,fcajas,fuser,fequipo,fcodetipo,ffctcontrol,fempty,fcobros,fretiva,fretpago1,fretis,fespec,facumul,fmonid,fretisrl,fnumret,fmoneda,fdatea,fdetallepago,fexport,fuuid,fcheckpos,fdatepago,fpropina2,idnamethirds,fempty2,fempty3) VALUES(" &
                                                                Val(fpedid) & ",@fnumero,@fnfact2,@fnafec,@fdate,@ftipo,@fhora," & Val(clId) & ",@fclienten,@fclienterif," &
                                                                         "@fclientedir,@fclientetele,@fmensaje," & PrepararMontosDBLparaDB(fcostot) & "," & PrepararMontosDBLparaDB(ftotal) & "," & PrepararMontosDBLparaDB(fpdesc) & "," & PrepararMontosDBLparaDB(fprec) & "," & PrepararMontosDBLparaDB(fbase1) & "," & PrepararMontosDBLparaDB(fbase2) & "," & PrepararMontosDBLparaDB(fbase3) & "," & PrepararMontosDBLparaDB(fbase4) & "," & PrepararMontosDBLparaDB(fexento) & "," & PrepararMontosDBLparaDB(fiva1) & "," & PrepararMontosDBLparaDB(fiva2) & "," & PrepararMontosDBLparaDB(fiva3) & "," & PrepararMontosDBLparaDB(fvaliva1) & "," & PrepararMontosDBLparaDB(fvaliva2) & "," & PrepararMontosDBLparaDB(fvaliva3) & "," & PrepararMontosDBLparaDB(fbase1T) & "," & PrepararMontosDBLparaDB(fbase2T) & "," & PrepararMontosDBLparaDB(fbase3T) & "," & PrepararMontosDBLparaDB(fbase4T) & "," & PrepararMontosDBLparaDB(fexentoT) & "," & PrepararMontosDBLparaDB(fTotalThirds) & "," & PrepararMontosDBLparaDB(fcosDesc) & "," & PrepararMontosDBLparaDB(fdesc) & "," & PrepararMontosDBLparaDB(frec) & "," & PrepararMontosDBLparaDB(FtcambioA) & "," & EntroenCaja & "," & PrepararMontosDBLparaDB(forgiva_b) & "," & PrepararMontosDBLparaDB(FTotCredit) & ",@fcondicion,@fvencimiento,@ftransporte,'" &
                                                                       Val(fidvende) & "',@fvende,@fcajas," &
                                                                       "@fuser,@fequipo," &
                                                                         "@fcodetipo,@ffctcontrol,@fempty," & PrepararMontosDBLparaDB(fcobros) & ",0,0,0," & PrepararMontosDBLparaDB(TaxIGTF) & "," & PrepararMontosDBLparaDB(BsPropina) & "," & flumiVende & ",@fretisrl,@fnumret,@fmoneda,@fdatea,SHA2(CONCAT(fpedid, '_', ftotal), 256)," & Fimport & ",@fuuid," & fcheckpos & ",@fdatepago," & PrepararMontosDBLparaDB(fpropina2) & "," & idnamethirds & "," & PrepararMontosDBLparaDB(fbase1T_Pro) & "," & PrepararMontosDBLparaDB(forgiva_a) & ")"

        ' Counts failed attempts. Together with the loop below it limits the insert to two tries.
        Dim intentos As Byte = 0


        ' The connection settings are built once. Each attempt then opens its own connection
        ' inside Using, so a failed attempt does not leave a connection open.
        Dim ConsConexionlbhhyy As New MySqlConnectionStringBuilder
        ConsConexionlbhhyy.Server = Ser_localHost
        ConsConexionlbhhyy.Database = DBGlobal
        ConsConexionlbhhyy.UserID = UserD3xDRoot
        ConsConexionlbhhyy.Password = PassD3xDRoot
        ConsConexionlbhhyy.ConnectionTimeout = TimeOutMainSql

        Dim Sstatusbhh As Boolean
        Do
            Sstatusbhh = False

            Try
                Using Cnbanhhh As New MySqlConnection(ConsConexionlbhhyy.ToString) 'Realizamos una conexión a la base de Datos
                    Cnbanhhh.Open()
                    Dim MycnAabhh As New MySqlCommand(Ins_genio_facturas, Cnbanhhh)
                    With MycnAabhh.Parameters
                        ' If(x, "") sends an empty string instead of Nothing for these text
                        ' fields.
                        .AddWithValue("@fnumero", If(fdoc, ""))
                        .AddWithValue("@fnfact2", If(fcontrol, ""))
                        .AddWithValue("@fnafec", If(fnafect, ""))
                        .AddWithValue("@fdate", FechaFormatedYMD(fechavende))
                        .AddWithValue("@ftipo", If(ftipo, ""))
                        .AddWithValue("@fhora", Left(fhora, 10))
                        ' Client fields lose single quotes and are cut to fixed lengths, for
                        ' example 140 characters for the name and 22 for the RIF, so longer input
                        ' is silently truncated.
                        .AddWithValue("@fclienten", Left(Replace(clname, "'", ""), 140))
                        .AddWithValue("@fclienterif", Left(Replace(clrif, "'", ""), 22))
                        .AddWithValue("@fclientedir", Left(Replace(cldir, "'", ""), 200))
                        .AddWithValue("@fclientetele", Left(Replace(cltel, "'", ""), 70))
                        .AddWithValue("@fmensaje", Left(Replace(msgonFct, "'", ""), 100))
                        .AddWithValue("@fcondicion", If(fcondicion, ""))
                        .AddWithValue("@fvencimiento", If(fvencimiento, ""))
                        .AddWithValue("@ftransporte", Left(Replace(ftransporte, "'", ""), 20))
                        .AddWithValue("@fvende", Left(Replace(fvende, "'", ""), 70))
                        .AddWithValue("@fcajas", Left(fcajas.Replace("'", ""), 6))
                        .AddWithValue("@fuser", Left(Noperador, 50))
                        .AddWithValue("@fequipo", Left(Nestation, 50))
                        .AddWithValue("@fcodetipo", Left(fcodetipo, 4))
                        .AddWithValue("@ffctcontrol", Left(Replace(fserialprinter, "'", ""), 20))
                        .AddWithValue("@fempty", Left(lAZz, 12))
                        ' fretisrl always receives DateDefault formatted by FechaFormatedYMD, not
                        ' a date from the sale.
                        .AddWithValue("@fretisrl", FechaFormatedYMD(DateDefault))
                        .AddWithValue("@fnumret", fpco)
                        .AddWithValue("@fmoneda", Left(Fmonel, 5))
                        ' fdatea takes the same sale date as fdate.
                        .AddWithValue("@fdatea", FechaFormatedYMD(fechavende))
                        .AddWithValue("@fuuid", Left(fuuid, 100))
                        .AddWithValue("@fdatepago", FechaFormatedYMD(fechaPayCredit))
                    End With
                    ' The success flag is set only after this call returns. Any exception from
                    ' Open or ExecuteNonQuery skips it and lands in the Catch block.
                    MycnAabhh.ExecuteNonQuery()
                    Cnbanhhh.Close()
                    Sstatusbhh = True
                End Using
            Catch ex As Exception
                ' Every failure is counted and its message is passed to Errores_locales before the
                ' retry decision is made.
                intentos += 1
                Errores_locales("", ex.Message, "")
            End Try

            If Sstatusbhh = True Then
                Exit Do
            Else
                ' After the first failure a modal ErrorProcesos dialog is shown, and the code
                ' waits 2000 ms after it closes before trying again. A second failure leaves the
                ' loop and returns False.
                If intentos = 1 Then
                    ErrorProcesos.DibujarProceso(0, "Creando registro en Base de datos")
                    ErrorProcesos.ShowDialog()
                    Thread.Sleep(2000)
                Else
                    Exit Do
                End If
            End If

        Loop

        Return Sstatusbhh
    End Function





    ''' <summary>
    ''' Returns the stored cost of one code. When deadonde is 4, the code is looked up as scode in
    ''' servicios (scosto); any other value looks it up as pcode in productos (pcosto). It returns 0
    ''' when ConectaLe fails, when no row matches, or when the query throws.
    ''' </summary>
    Public Function UpdatePriceCosto(ByVal bfind As String, ByVal deadonde As Integer) As Double
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then
            Return 0
        Else
            MyData = New DataTable
            MyCommand.Connection = CoN
            ' deadonde is an Integer compared with the string "4", so VB converts the operands and
            ' only the value 4 selects servicios.
            If deadonde = "4" Then
                MyCommand.CommandText = "select scosto from servicios where scode = @bfind;"
            Else
                MyCommand.CommandText = "select pcosto from productos where pcode = @bfind;"
            End If
            ' MyCommand is shared, so parameters left over from a previous caller are removed
            ' before @bfind is added.
            MyCommand.Parameters.Clear()
            MyCommand.Parameters.AddWithValue("@bfind", If(bfind, ""))
            Try
                MyAdapter.SelectCommand = MyCommand
                MyAdapter.Fill(MyData)
                Dim eldata As Double
                If MyData.Rows.Count > 0 Then
                    If deadonde = "4" Then
                        ' The cell is read as text and converted by Reemplazardecimales. Only the
                        ' first row is used if several rows match.
                        eldata = Reemplazardecimales(MyData.Rows(0).Item("scosto").ToString)
                    Else
                        eldata = Reemplazardecimales(MyData.Rows(0).Item("pcosto").ToString)
                    End If

                Else
                    eldata = 0
                End If
                CN_Close(CoN)
                Return eldata
            Catch ex As Exception
                CN_Close(CoN)
                Return 0
            End Try
        End If
    End Function

    ''' <summary>
    ''' Computes a commission after two discounts applied one after the other. For example, base
    ''' 1000 with a 10% product discount gives 900. A 5% global discount then gives 855. A 3%
    ''' commission gives 25.65, rounded by My_Formati to decTot decimals. Because the discounts
    ''' compound, 10% plus 5% removes 14.5% of the base, not 15%.
    ''' </summary>
    Friend Function CalcularComisionTodas(ByVal tbase As Double, ByVal tprdesxprod As Double, ByVal dctogloal As Double, ByVal tprcom As Double) As Double
        'Extraemos el descuento especial
        Dim eldto1 As Double = tbase * (tprdesxprod) / 100
        Dim nwBase As Double = tbase - eldto1
        'Extraemos el descuento global
        eldto1 = nwBase * (dctogloal) / 100
        nwBase -= eldto1
        Return My_Formati((nwBase * tprcom) / 100, decTot, 0)
    End Function

    ''' <summary>
    ''' Logs one bank movement for bank id quinfue and returns False for id 0. mas is inserted into
    ''' the SQL as the operator, so "+" or "-" decides whether btotal rises or falls. When
    ''' NoModifibanco is True, only the file line is written.
    ''' </summary>
    Friend Function Guardar_Bancos_Moving(ByVal quinfue As Integer, ByVal mas As String, ByVal valorToTal As Double, ByVal cfecha As String, ByVal ref As String, ByVal concept As String, ByVal NoModifibanco As Boolean, ByVal origen As String) As Boolean
        If Val(quinfue) = 0 Then Return False
        If NoModifibanco = False Then
            ' Replacing "," with "." keeps the SQL number valid when the current culture writes
            ' decimals with a comma: 1234,5 becomes 1234.5. If the balance update fails, nothing
            ' is written to the file.
            If CrearVarios("UPDATE banco SET btotal = btotal " & mas & " " & Replace(valorToTal, ",", ".") & " where bid ='" & Val(quinfue) & "';", 0) = False Then Return False
        End If
        ' Line layout: "{", then date, concept, reference, amount, sign, 0 and origen, separated
        ' by tabs. One more tab and 0 are added when the line is printed.
        Dim ValordeCambio As String = "{" & cfecha & vbTab & concept & vbTab & ref & vbTab & valorToTal & vbTab & mas & vbTab & 0 & vbTab & origen
        Dim Decompose As Date = eformatTime(cfecha)
        ' The file name joins the bank id, the uppercased first three letters of Dev_Mes's month
        ' name, "-" and the year, giving one .ban file per bank per month.
        Dim mRuta As String = Left(Dev_Mes(Decompose.Month), 3).ToUpper & "-" & Decompose.Year
        Dim MR As String = RutaMain.ToString & EmpFolder & "Servicios\" & quinfue & mRuta & ".ban"
        ' FreeFile picks an unused file number, so this write does not collide with other open
        ' legacy file handles.
        Dim Mfile As Short = FreeFile()

        Try
            FileOpen(Mfile, MR, OpenMode.Append)
            PrintLine(Mfile, ValordeCambio & vbTab & 0)
            FileClose(Mfile)
            Return True
        Catch ex As Exception
            FileClose(Mfile)
            Return False
        Finally
            FileClose(Mfile)
        End Try
    End Function

    ''' <summary>
    ''' Each "|"-separated record describes one bank payment. Blank records are skipped, and input
    ''' of five characters or fewer returns False at once. tip becomes the +/- operator for the
    ''' balance update, so every record also changes a banco total.
    ''' </summary>
    Friend Function Add_TransBanking(ByVal idetbanco As String, ByVal tip As String, ByVal describelo As String) As Boolean
        If idetbanco.Length <= 5 Then Return False

        Try
            Dim DivBanco() As String = Split(idetbanco, "|")
            Dim MyError As Integer = 0
            Dim MyOk As Integer = 0
            Dim Banco As Integer
            For Banco = LBound(DivBanco) To UBound(DivBanco)
                If DivBanco(Banco).Trim = "" Then Continue For
                Dim o() As String = Split(DivBanco(Banco), "*")
                Dim mBfrom As Integer
                Dim mvalor As Double
                Dim mfech As String
                Dim mref As String
                ' Field positions depend on the payment type. "Pago Movil" records hold the bank
                ' id at index 7, the amount at 1, the reference at 2 and the date at 10. Other
                ' records use index 2 for the bank, 7 for the amount, 1 for the reference and 0
                ' for the date.
                If o(0) = "Pago Movil" Then
                    mBfrom = Val(o(7))
                    ' The amount text is converted implicitly to Double. A malformed field throws
                    ' and sends the whole call to Catch, which returns False even though earlier
                    ' records were already saved.
                    mvalor = o(1)
                    mfech = o(10)
                    mref = o(2)
                Else
                    mBfrom = Val(o(2))
                    mvalor = o(7)
                    mfech = o(0)
                    mref = o(1)
                End If

                If Guardar_Bancos_Moving(mBfrom, tip, mvalor, mfech, mref, describelo, False, "") Then
                    MyOk += 1
                Else
                    MyError += 1
                End If

            Next

            ' This is a majority test, not all-or-nothing: 2 saved and 1 failed returns True,
            ' while 1 saved and 1 failed returns False.
            If MyOk > MyError Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Each record is "number*bank name*amount". PedidoN is written as the reference and Edatel as
    ''' the date of every cheque line.
    ''' </summary>
    Friend Function ADD_TransCheque(ByVal Idetbanco As String, ByVal Tip As Short, ByVal Describelo As String, ByVal PedidoN As Integer, ByVal Edatel As String) As Boolean
        If Idetbanco.Length <= 5 Then Return False

        Try
            If Idetbanco = "" Then Exit Function
            Dim DivCheques() As String = Split(Idetbanco, "|")
            Dim MyError As Integer = 0
            Dim MyOk As Integer = 0
            Dim elbanco As Integer
            ' The loop stops one segment short of the last, so the list is expected to end with
            ' "|". Whatever follows the final "|" is ignored.
            For elbanco = LBound(DivCheques) To UBound(DivCheques) - 1
                Dim DivSaParater() As String = Split(DivCheques(elbanco), "*")
                If Guardar_Cheques_Moving(DivSaParater(0), DivSaParater(1), DivSaParater(2), Tip, Edatel, PedidoN, Describelo) Then
                    MyOk += 1
                Else
                    MyError += 1
                End If
            Next

            If MyOk > MyError Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Return False
        End Try
    End Function


    ''' <summary>
    ''' All cheques of a month go to one shared file, Servicios\CHK plus a zero-padded month, "-"
    ''' and the year, for example "CHK03-" followed by the year for March. An empty cheque number
    ''' writes nothing and returns False.
    ''' </summary>
    Friend Function Guardar_Cheques_Moving(ByVal nro As String, ByVal bancona As String, ByVal valorToTal As Double, ByVal simboly As Short, ByVal cfecha As String, ByVal ref As Integer, ByVal concept As String) As Boolean
        If nro = "" Then Return False

        'Acumulador de Cheques Propios
        Dim Decompose As Date = eformatTime(cfecha)
        Dim mRuta As String = Format(Val(Decompose.Month), "00") & "-" & Decompose.Year
        Dim MR As String = RutaMain.ToString & EmpFolder & "Servicios\CHK" & mRuta & ".cqs"
        Dim Mfile As Short = FreeFile()

        Try
            FileOpen(Mfile, MR, OpenMode.Append)
            ' Line layout: date, simboly, number, bank, amount, reference and concept, separated
            ' by tabs. Unlike the .ban lines, there is no leading "{" and no trailing 0.
            PrintLine(Mfile, cfecha & vbTab & simboly & vbTab & nro & vbTab & bancona & vbTab & valorToTal & vbTab & ref & vbTab & concept)
            FileClose(Mfile)
            Return True
        Catch ex As Exception
            FileClose(Mfile)
            Return False
        Finally
            FileClose(Mfile)
        End Try
    End Function


    ''' <summary>
    ''' Each record is "currency*amount*rate*total". Every line is stamped with the date shown in
    ''' Main.LblFecaja, not with a date passed by the caller.
    ''' </summary>
    Friend Function ADD_OtherMoneyReport(ByVal detalle As String, ByVal tip As String, ByVal elmonto As Double, ByVal describelo As String) As Boolean
        Dim MyError As Integer = 0
        Dim MyOk As Integer = 0
        If detalle.Length <= 5 Then Return False

        Try
            Dim DivDifPagos() As String = Split(detalle, "|")
            Dim Difpa As Integer
            ' As in ADD_TransCheque, the segment after the final "|" is never processed.
            For Difpa = LBound(DivDifPagos) To UBound(DivDifPagos) - 1
                Dim DivSaParater() As String = Split(DivDifPagos(Difpa), "*")
                If Guardar_OtherMoney_Moving(tip, DivSaParater(0), DivSaParater(1), DivSaParater(2), DivSaParater(3), Main.LblFecaja.Text, describelo) Then
                    MyOk += 1
                Else
                    MyError += 1
                End If
            Next
        Catch ex As Exception
            Return False
        End Try

        If MyOk > MyError Then Return True
        Return False
    End Function

    ''' <summary>
    ''' Appends one currency line to Servicios\SpDifMoney plus a two-digit month, "-" and the year,
    ''' ".dat". It returns True only if the append and close succeed.
    ''' </summary>
    Friend Function Guardar_OtherMoney_Moving(ByVal tip As String, ByVal moneda As String, ByVal ValorMoneda As Double, ByVal ValorCambio As Double, ByVal Valortotal As Double, ByVal cfecha As String, ByVal concept As String) As Boolean
        Dim toSave As Boolean = False

        ' Layout: "{", date, tip, currency, amount, rate, total and concept, separated by tabs,
        ' with a trailing tab and 0 added when printed.
        Dim ValordeCambio As String = "{" & cfecha & vbTab & tip & vbTab & moneda & vbTab & ValorMoneda & vbTab & ValorCambio & vbTab & Valortotal & vbTab & concept
        Dim Decompose As Date = eformatTime(cfecha)
        Dim mRuta As String = Format(Val(Decompose.Month), "00") & "-" & Decompose.Year
        Dim MR As String = RutaMain.ToString & EmpFolder & "Servicios\SpDifMoney" & mRuta & ".dat"
        Dim Mfile As Short = FreeFile()

        Try
            FileOpen(Mfile, MR, OpenMode.Append)
            PrintLine(Mfile, ValordeCambio & vbTab & 0)
            FileClose(Mfile)
            toSave = True
        Catch ex As Exception
            FileClose(Mfile)
            toSave = False
        End Try

        If toSave Then Return True
        Return False
    End Function


    ''' <summary>
    ''' Logs one inventory change. Branch (Es_sucursal) calls exit early and return False. afech1
    ''' only chooses the file, and fecha1 is the date written on the line.
    ''' </summary>
    Friend Function InformaAlModificarInventario(ByVal afech1 As String, ByVal implicavalor1 As Short, ByVal cod1 As String, ByVal descri1 As String, ByVal cant1 As Double, ByVal precio1 As Double, ByVal costo1 As Double, ByVal fecha1 As String, ByVal hora1 As String, ByVal deta1 As String, ByVal usuar1 As String, ByVal equip1 As String, ByVal Es_sucursal As Boolean, ByVal emoneda As Short) As Boolean
        If Es_sucursal = True Then Exit Function

        Dim Decompose As Date = eformatTime(afech1)
        ' The month and year are joined with no separator, so the file name has the form E_A_I,
        ' then two month digits, then the year.
        afech1 = "E_A_I" & Format(Decompose.Month, "00") & Decompose.Year


        Try
            ' File number 1 is fixed rather than taken from FreeFile, and Finally always closes
            ' it. Any other code holding number 1 open at the same moment would clash with this
            ' call.
            FileOpen(1, RutaMain.ToString & EmpFolder & "Data\" & afech1 & ".res", OpenMode.Append)
            PrintLine(1, implicavalor1 & vbTab & cod1 & vbTab & descri1 & vbTab & cant1 & vbTab & fecha1 & vbTab & hora1 & vbTab & precio1 & vbTab & costo1 & vbTab & deta1 & vbTab & usuar1 & vbTab & equip1 & vbTab & emoneda)
            Return True
        Catch ex As Exception
            Return False
        Finally
            FileClose(1)
        End Try
    End Function

    ''' <summary>
    ''' Maps a currency id to its label: 1 gives Monex1, 2 gives Monex2, 999 gives "NO", and any
    ''' other id gives Mone.
    ''' </summary>
    Friend Function GetFormatoMoneSTR(ByVal ilo As Integer) As String
        If ilo = 1 Then
            Return Monex1.ToString
        ElseIf ilo = 2 Then
            Return Monex2.ToString
        ElseIf ilo = 999 Then
            Return "NO"
        Else
            Return Mone.ToString
        End If
    End Function

    ''' <summary>
    ''' Inverse of GetFormatoMoneSTR. Monex1 is tested first, then Monex2. Any unmatched label,
    ''' including Mone's own, returns 0, so an id such as 5 does not survive a round trip.
    ''' </summary>
    Friend Function GetFormatoMoneID(ByVal ilo As String) As Integer
        If ilo = Monex1.ToString Then
            Return 1
        ElseIf ilo = Monex2.ToString Then
            Return 2
        ElseIf ilo = "NO" Then
            Return 999
        Else
            Return 0
        End If
    End Function


#End Region

End Module
