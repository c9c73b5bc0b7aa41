' Helpers for orders, tax labels, product types, date ranges, return logging, document counters
' and client lookups. CrearelIndicedePedidos builds an insert from text cleaned by TextoParaSQL,
' runs it through CrearVarios and confirms it with CheckIndicePedido, trying twice. GetTaxNowDbl
' and GetTaxSTR translate between tax labels from DevTaxNameSTR and the rates Iva1 to Iva3.
' Fin_del_Mes supplies the month range that UpdateTasasIva checks. Each database method opens the
' shared CoN through ConectaLe, reuses the module-level MyCommand, MyAdapter and MyData, and calls
' CN_Close before returning, so two of these calls must not overlap.
Imports System.Text
Imports MySql.Data.MySqlClient

Partial Module ModMain

    ''' <summary>
    ''' Builds the listadopedidos insert by string concatenation, with jtipo fixed at 0, the date
    ''' reformatted by FechaFormatedYMD, amounts passed through PrepararMontosDBLparaDB, and each
    ''' text capped to its own length by TextoParaSQL. It returns True as soon as a row with jid can
    ''' be read back.
    ''' </summary>
    Friend Function CrearelIndicedePedidos(jid As Int32, jfecha As String, jtotal As Double, jequipo As String, jstatus As Int16, jidcliente As Int32, jncliente As String, jrif As String, jdireccion As String, jtelefono As String,
                          jmensaje As String, jvendeid As Int32, jdesc As Double, jrec As Double, jvacio As String, jvacio1 As String, jvacio2 As String, jvacio3 As String, jmail As String,
                                      jplace1 As String, jplace2 As String, jplace3 As String, jcountry As Integer) As Boolean

        Dim sSQL As String

        sSQL = "INSERT INTO listadopedidos (jid,jtipo,jfecha,jtotal,jequipo,jstatus,jidcliente,jnCliente,jrif1,jdireccion,jtelefono,jmensaje,jvendeid,jdesc,jrec,jvacio,jvacio1,jvacio2,jvacio3,jmail," &
                    "jplace1,jplace2,jplace3,juscountry) VALUES(" & jid & ",0,'" & FechaFormatedYMD(jfecha) & "'," & PrepararMontosDBLparaDB(jtotal) & ",'" & TextoParaSQL(jequipo.ToUpper, 70) & "'," & jstatus & "," & jidcliente & ",'" & TextoParaSQL(jncliente, 150) & "','" & TextoParaSQL(jrif, 22) & "','" & TextoParaSQL(jdireccion, 200) & "','" & TextoParaSQL(jtelefono, 120) & "','" & TextoParaSQL(jmensaje, 200) & "'," & jvendeid & "," & PrepararMontosDBLparaDB(jdesc) & "," & PrepararMontosDBLparaDB(jrec) & ",'" & TextoParaSQL(jvacio, 22) & "','" & TextoParaSQL(jvacio1, 70) & "','" & TextoParaSQL(jvacio2, 30) & "','" & TextoParaSQL(jvacio3, 30) & "','" & TextoParaSQL(jmail, 70) & "','" & TextoParaSQL(jplace1, 70) & "','" & TextoParaSQL(jplace2, 70) & "','" & TextoParaSQL(jplace3, 70) & "'," & jcountry & ")"

        ' The insert result is not examined; success is judged only by reading the row back, so a
        ' row already holding this jid also counts as success.
        CrearVarios(sSQL, 0)

        If CheckIndicePedido(jid) Then Return True

        ' One retry of the same statement when the first read-back found nothing.
        CrearVarios(sSQL, 0)

        If CheckIndicePedido(jid) Then Return True

        ' Reached only after both inserts failed to produce a readable row.
        Return False

    End Function

    ''' <summary>
    ''' Removes single quotes outright, cuts to largo characters, then doubles backslashes. Because
    ''' the cut comes first, the result can exceed largo by one character per backslash: "a\b" with
    ''' largo 3 becomes "a\\b", four characters. "O'Neil" with largo 4 becomes "ONei".
    ''' </summary>
    Private Function TextoParaSQL(valor As String, largo As Integer) As String
        Dim recortado As String = Left(Replace(valor, "'", ""), largo)
        ' Maps a Nothing result to an empty string so the surrounding quotes in the SQL still form
        ' ''.
        If recortado Is Nothing Then Return ""
        Return Replace(recortado, "\", "\\")
    End Function

    ''' <summary>
    ''' Returns True only when at least one row has this jid. A failed connection or a query error
    ''' also returns False, so the caller cannot tell an error from a missing row.
    ''' </summary>
    Friend Function CheckIndicePedido(ilon As Int32) As Boolean
        If Not ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) Then
            Return False
        End If

        MyData = New DataTable
        MyCommand.Connection = CoN
        MyCommand.CommandText = "select jid from listadopedidos where jid=" & ilon & ";"
        MyAdapter.SelectCommand = MyCommand

        Try
            Dim nr As Boolean = False
            MyAdapter.Fill(MyData)
            If MyData.Rows.Count > 0 Then nr = True
            ' The connection is closed on every path before the return.
            CN_Close(CoN)
            Return nr

        Catch ex As Exception
            CN_Close(CoN)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Checks the labels in a fixed order, so if two labels from DevTaxNameSTR are equal, the first
    ''' match wins. Labels 1 to 3 give Iva1 to Iva3, while label 4, label 0 and "(E)" give 0.
    ''' </summary>
    Friend Function GetTaxNowDbl(icla As String) As Double
        If icla = DevTaxNameSTR(1) Then  'gravat1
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
            ' Numeric text is taken as the rate itself through implicit conversion, so "16"
            ' returns 16. Any other unknown text returns 0.
            If IsNumeric(icla) Then Return icla
            Return 0
        End If

    End Function

    ''' <summary>
    ''' Reverse of GetTaxNowDbl for numeric input. A positive value equal to Iva1, Iva2 or Iva3
    ''' returns that label, and a positive value matching none returns "IVANOREG". For example, with
    ''' Iva1 = 16, "16" gives DevTaxNameSTR(1) and "7" gives "IVANOREG".
    ''' </summary>
    Friend Function GetTaxSTR(icla As String) As String
        If IsNumeric(icla) Then
            Dim imont As Double = icla
            If imont > 0 Then
                If imont = Iva1 Then
                    Return DevTaxNameSTR(1)
                ElseIf imont = Iva2 Then
                    Return DevTaxNameSTR(2)
                ElseIf imont = Iva3 Then
                    Return DevTaxNameSTR(3)
                ElseIf imont = 0 Then
                    Return DevTaxNameSTR(4)
                Else
                    Return "IVANOREG"
                End If

            Else

                ' Zero or negative numeric text maps to label 0.
                Return DevTaxNameSTR(0)
            End If

        End If

        ' Non-numeric text, such as a label that has already been resolved, is returned unchanged.
        Return icla 'El texto mismo que suministro

    End Function

    ''' <summary>
    ''' Codes for sold items. Both 1 and 4 read as "Servicio", and 0, 3 and any other value read as
    ''' "Producto".
    ''' </summary>
    Friend Function DevTipoProdVendidoSTR(cipo As Integer) As String
        If cipo = 1 Then
            Return "Servicio"
        ElseIf cipo = 2 Then
            Return "Compuesto"
        ElseIf cipo = 4 Then
            Return "Servicio"
        ElseIf cipo = 5 Then
            Return "ServicioEx"
        Else
            Return "Producto"
        End If

    End Function

    ''' <summary>
    ''' Text not listed here, including "Producto", gives 0.
    ''' </summary>
    Friend Function DevTipoProdVendidoINT(cipo As String) As Integer
        If cipo = "Servicio" Then
            Return 1
        ElseIf cipo = "Compuesto" Then
            Return 2
        ElseIf cipo = "Servicio" Then
            Return 4
        ElseIf cipo = "ServicioEx" Then
            Return 5
        Else

            Return 0
        End If

    End Function

    ''' <summary>
    ''' Catalog product codes. These differ from the sold-item codes above: here 1 is "Compuesto",
    ''' while in DevTipoProdVendidoSTR 1 is "Servicio".
    ''' </summary>
    Friend Function DevTipoProdSTR(cipo As Integer) As String
        If cipo = 1 Then
            Return "Compuesto"
        ElseIf cipo = 2 Then
            Return "Materia Prima"
        ElseIf cipo = 4 Then
            Return "Servicio"
        Else
            Return "Producto"
        End If

    End Function

    ''' <summary>
    ''' Inverse of DevTipoProdSTR. "Producto" and any unknown text give 0.
    ''' </summary>
    Friend Function DevTipoProdINT(cipo As String) As Integer
        If cipo = "Compuesto" Then
            Return 1
        ElseIf cipo = "Materia Prima" Then
            Return 2
        ElseIf cipo = "Servicio" Then
            Return 4
        Else

            Return 0
        End If

    End Function

    ''' <summary>
    ''' nfile is month and year text placed after "01/". "03/2024" gives "01/03/2024", and
    ''' Fin_del_Mes extends that to the last day of the same month. When any sale in that range has
    ''' a null fvaliv1, the AjustIva dialog opens modally, showing the month so its rate can be set.
    ''' </summary>
    Friend Sub UpdateTasasIva(nfile As String)
        If Not ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) Then Exit Sub

        Dim feA As String = "01/" & nfile
        Dim feB As String = Fin_del_Mes(feA)

        Dim whe As String = "fdate BETWEEN '" & FechaFormatedYMD(feA) & "' and '" & FechaFormatedYMD(feB) & "'"

        MyData = New DataTable
        MyCommand.Connection = CoN
        MyCommand.CommandText = "select fpedid from ventas where " & whe & " and fvaliv1 is null;"

        Try
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            If MyData.Rows.Count > 0 Then
                ' The connection is closed before the modal dialog opens, so it is not held open
                ' while the user works.
                CN_Close(CoN)
                AjustIva.lblmonth.Text = nfile
                AjustIva.Label1.Text = "Defina el valor del " & IVApais.ToString & " del mes " & nfile
                AjustIva.ShowDialog()
            Else
                CN_Close(CoN)
            End If

        Catch ex As Exception
            CN_Close(CoN)
        End Try

    End Sub

    ''' <summary>
    ''' If Fecha is not a valid date, the return value is never assigned, and the function returns
    ''' the default Date value (January 1 of year 1).
    ''' </summary>
    Friend Function Inicio_del_Mes(Fecha As String) As Date
        ' ----------------------------------------------------------------- 
        ' * Function to obtain the first day of the month, 
        ' * that you send as parameter 
        ' * 
        ' * @param date (string) any date that you want know first day 
        ' * @return date first day's month of the date received 
        ' ----------------------------------------------------------------- 
        If IsDate(Fecha) Then
            'I have a valide date 
            Dim Temp As Date
            Temp = CDate(Fecha)
            Inicio_del_Mes = DateSerial(Year(Temp), Month(Temp), 1)
        End If
    End Function

    Friend Function Fin_del_Mes(Fecha As String) As Date
        ' ----------------------------------------------------------------- 
        ' * Function to obtain the last day of the month, 
        ' * that you send as parameter 
        ' * 
        ' * @param date (string) any date that you want know last day 
        ' * @return date last day's month of the date received 
        ' ----------------------------------------------------------------- 
        Dim Temp As Date
        ' An invalid date leaves the result at the default Date value, the same as in
        ' Inicio_del_Mes.
        If IsDate(Fecha) Then
            'I have a valide date 
            Temp = DateAdd("m", 1, Fecha)
            ' The code first adds a month and then steps to day 1 of that month, which avoids day
            ' overflow. For 31 January 2024: adding a month gives 29 February, day 1 gives 1
            ' February, and subtracting one day gives 31 January.
            Temp = DateSerial(Year(Temp), Month(Temp), 1)
            Fin_del_Mes = DateAdd("d", -1, Temp)
        End If
    End Function

    Friend Function Inicio_del_Año(Fecha As String) As Date
        ' ----------------------------------------------------------------- 
        ' * Function to obtain the first day of the year, 
        ' * that you send as parameter 
        ' * 
        ' * @param date (string) any date that you want know first day 
        ' * @return date first day of the year of the date received 
        ' ----------------------------------------------------------------- 
        If IsDate(Fecha) Then
            'I have a valide date 
            Dim Temp As Date
            Temp = CDate(Fecha)
            Inicio_del_Año = DateSerial(Year(Temp), 1, 1)
        End If
    End Function

    Friend Function Fin_del_Año(Fecha As String) As Date
        ' ----------------------------------------------------------------- 
        ' * Function to obtain the last day of the year, 
        ' * that you send as parameter 
        ' * 
        ' * @param date (string) any date that you want know last day 
        ' * @return date last day of the year of the date received 
        ' ----------------------------------------------------------------- 
        Dim Temp As Date
        ' Only the year of Fecha is used. An invalid date returns the default Date value.
        If IsDate(Fecha) Then
            'I have a valide date 
            Temp = CDate(Fecha)
            Fin_del_Año = DateSerial(Year(Temp), 12, 31)
        End If
    End Function

    ''' <summary>
    ''' Reads the single character at 1-based position ilo in donde as a number. With donde "1021"
    ''' and ilo 3, the result is 2. A position past the end yields "" and therefore 0. An empty
    ''' donde returns 1 through implicit conversion. An ilo below 1 makes Mid throw.
    ''' </summary>
    Friend Function DevuelveParametroCobroyPago(ilo As Integer, donde As String) As Integer
        Dim mal As String = "1"
        If donde = "" Then Return mal
        mal = Mid(donde, ilo, 1)
        Return Val(mal)
    End Function

    ''' <summary>
    ''' oblo must be a ComboBox, since the assignment below converts it, and its items are replaced.
    ''' A temporary ComboBox receives the country list, and each entry is resolved to its country
    ''' data to add the short currency symbol, or the long and short symbols when Jmone &gt; 0.
    ''' Items follow the order of the country list.
    ''' </summary>
    Friend Sub ListarMonedas(oblo As Object, Jmone As Integer)
        Dim txtB As New ComboBox
        Dim Prods As New Prod_listados
        Prods.Country_list_integred(txtB)

        Dim txtAS As New ComboBox
        txtAS = oblo
        txtAS.Items.Clear()


        For tre = 0 To txtB.Items.Count - 1
            Dim prod As New Prod_listados
            Dim nropaisitevnosis As Integer = prod.Dev_Code_Countries_IntegratedINT(txtB.Items(tre).ToString)
            Dim xx2 As DataCountryIntegred = Prods.Dev_Data_Integrated_Countries(nropaisitevnosis)
            Dim valomohelu As String = xx2.monedaSimboloCortoPaisSTR
            If Jmone > 0 Then valomohelu = xx2.monedaSimboloLargoPaisSTR & " " & xx2.monedaSimboloCortoPaisSTR
            txtAS.Items.Add(valomohelu)
        Next

    End Sub

    ''' <summary>
    ''' Converts with multiplication only when PvpEnOtraMOneda is set and the rate is positive,
    ''' rounding through My_Formati to decTot. For example, 10 with rate 4.5 gives 45. Otherwise the
    ''' price is returned untouched.
    ''' </summary>
    Friend Function PriceInDifMoneyUPS(elprecio As Double, VTASA As Double) As Double
        If Not PvpEnOtraMOneda Then Return elprecio

        If VTASA > 0 Then

            Dim elprecio1 As Double = elprecio * VTASA
            Return My_Formati(elprecio1, decTot, 0)
        Else

            Return elprecio

        End If

    End Function

    ''' <summary>
    ''' Inverse of PriceInDifMoneyUPS. The positive-rate check also prevents division by zero, and
    ''' 45 with rate 4.5 gives 10. Because both directions round, a round trip can drift by the last
    ''' decimal.
    ''' </summary>
    Friend Function PriceInDifMoneyDownS(elprecio As Double, VTASA As Double) As Double
        If Not PvpEnOtraMOneda Then Return elprecio

        If VTASA > 0 Then

            Dim elprecio1 As Double = elprecio / VTASA
            Return My_Formati(elprecio1, decTot, 0)
        Else

            Return elprecio

        End If

    End Function

    ''' <summary>
    ''' Values reach TrabajaSucursal through the text of its labels, with the integers converted to
    ''' text, and the form is then shown modally.
    ''' </summary>
    Friend Sub EntornoSucursalPrepara(keylo As Integer, Parametras As String, sentencia As String, IdSucursal As Integer, Nomostrar As Boolean)

        TrabajaSucursal.lblaqui.Text = keylo
        TrabajaSucursal.lblparametros.Text = Parametras
        TrabajaSucursal.lblsentencias.Text = sentencia
        TrabajaSucursal.lblall.Text = IdSucursal

        TrabajaSucursal.ShowDialog()

    End Sub

    ''' <summary>
    ''' Appends one tab-separated line starting with "*" to a monthly file named from the cash date
    ''' in Main.LblFecaja. A date in March 2024 gives "PMi-DEV03-2024.Res". The line takes columns 0
    ''' to 4 and 13 from grid row lugar. Any exception, such as a bad path or a missing column,
    ''' returns False.
    ''' </summary>
    Friend Function InforMarDevolucionesFromVentas(objtt As DataGridView, lugar As Int16, idpedido As Integer, idcliente As Integer, idvende As Integer) As Boolean

        Dim lafech As Date = eformatTime(Main.LblFecaja.Text)
        ' Pads the month to two digits so file names sort and match, for example "03".
        Dim lame As String = Format(lafech.Month, "00")
        Dim ano As String = lafech.Year

        Dim lodearaizdepercepcion As String = lame & "-" & ano

        Dim rutix1 As String = RutaMain.ToString & EmpFolder & "Data\PMi-DEV" & lodearaizdepercepcion & ".Res"

        Try
            FileOpen(1, rutix1, OpenMode.Append)

            Dim Elopera As String
            ' When DevItemsYes is positive, the operator written is the temporary user in memory
            ' instead of the shift operator.
            If DevItemsYes > 0 Then
                Elopera = UsuarioEnMemoriaTemporal
            Else

                Elopera = OperadorDiariodeTurno
            End If

            PrintLine(1, "*" & Main.LblFecaja.Text & vbTab & PrepararFormatoTimeFree(Main.lblhora.Text) & vbTab _
                      & objtt.Item(0, lugar).Value & vbTab & objtt.Item(1, lugar).Value & vbTab & objtt.Item(2, lugar).Value & vbTab _
                      & objtt.Item(3, lugar).Value & vbTab & objtt.Item(4, lugar).Value & vbTab _
                      & "Pedido (" & idpedido & ")" & vbTab & idcliente & vbTab & Elopera & vbTab _
                      & "Vend: " & idvende & vbTab & YoSoy & vbTab & UsuarioWin & vbTab & Val(objtt.Item(13, lugar).Value))

            ' File number 1 is fixed, so this must not run while another routine has file 1 open.
            FileClose(1)
            Return True

        Catch ex As Exception
            Return False

        Finally

            FileClose(1)

        End Try

    End Function

    ''' <summary>
    ''' Maps the letters a to p, with ñ between n and o, onto the columns corre1 to corre17. For
    ''' example, "ñ" gives corre15 and "p" gives corre17. The result is the number stored in the
    ''' first row of correlos.
    ''' </summary>
    Friend Function ObtenerNumbersDoc(ByVal iSec As Char) As Integer

        Dim tipodod As String = Nothing


        If iSec = "a" Then
            tipodod = "corre1"
        ElseIf iSec = "b" Then
            tipodod = "corre2"
        ElseIf iSec = "c" Then
            tipodod = "corre3"
        ElseIf iSec = "d" Then
            tipodod = "corre4"
        ElseIf iSec = "e" Then
            tipodod = "corre5"
        ElseIf iSec = "f" Then
            tipodod = "corre6"
        ElseIf iSec = "g" Then
            tipodod = "corre7"
        ElseIf iSec = "h" Then
            tipodod = "corre8"
        ElseIf iSec = "i" Then
            tipodod = "corre9"
        ElseIf iSec = "j" Then
            tipodod = "corre10"
        ElseIf iSec = "k" Then
            tipodod = "corre11"
        ElseIf iSec = "l" Then
            tipodod = "corre12"
        ElseIf iSec = "m" Then
            tipodod = "corre13"
        ElseIf iSec = "n" Then
            tipodod = "corre14"
        ElseIf iSec = "ñ" Then
            tipodod = "corre15"
        ElseIf iSec = "o" Then
            tipodod = "corre16"
        ElseIf iSec = "p" Then
            tipodod = "corre17"
        End If


        ' An unlisted letter leaves tipodod as Nothing, so the query below fails and the catch
        ' returns 0. An empty table also returns 0 through the catch, so 0 can mean either an
        ' error or a stored zero.
        If Not ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) Then Return 0

        MyData = New DataTable
        MyCommand.Connection = CoN
        MyCommand.CommandText = "select " & tipodod & " FROM correlos;"

        Try
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            Dim nrodedoo = Val(MyData.Rows(0)(tipodod).ToString)

            CN_Close(CoN)
            Return nrodedoo

        Catch ex As Exception
            Dim nrodedoo = 0
            CN_Close(CoN)
            Return nrodedoo 'ME HA DADO EL NRO DE LO QUE SEA

        End Try

    End Function

    ''' <summary>
    ''' op 0 searches by numeric cid, op 2 by exact civacio1, and any other op by crif with dashes
    ''' and dots ignored on both sides. The result is the first row joined with "|", or "" when
    ''' nothing is found or on a connection failure or error.
    ''' </summary>
    Friend Function ObtenerDatosdeClientes(Bfind As String, op As Integer) As String
        If Bfind = "" Then Return ""

        If Not ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) Then Return ""

        MyData = New DataTable
        MyCommand.Connection = CoN

        Dim whe As String

        If op = 0 Then
            ' Val reads the leading number, so "12abc" searches for cid 12 and non-numeric text
            ' searches for 0.
            whe = " where cid=" & Val(Bfind)

        ElseIf op = 2 Then 'op 2
            whe = " where civacio1='" & Replace(Replace(Bfind, "\", "\\"), "'", "''") & "'"

        Else
            ' With the stored crif also stripped in SQL, "J-123.456" matches a stored "J123456".
            Bfind = Replace(Trim(Bfind), ".", "")
            Bfind = Replace(Bfind, "-", "")
            whe = " where replace(replace(crif,'-',''),'.','')='" & Replace(Replace(Bfind, "\", "\\"), "'", "''") & "'"

        End If

        MyCommand.CommandText = "select cid, crif, cnombre, cdireccion, ccorreo, ctelefono,cdeuda,ciafavor,ciafavor1,ciafavor2,cidvende,cvende1, cestado, civendefijo, cpagado,ccontribuy,cidentifica,cjuridic,cfechaulcompra,caplicaiva,cvendesimp,cfechabloquea,cfechamaxlim,cinterndtas,civacio1 from clientes" & whe & ";"

        Try
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            Dim cadena As String = ""

            If MyData.Rows.Count > 0 Then
                ' Callers split by position, and there are 27 fields. Index 15 is always empty
                ' because of the doubled "|", index 16 is a constant 0, and the amounts at indexes
                ' 6 to 8, 24 and 25 are normalised by Reemplazardecimales and rounded to decTot.
                cadena = MyData.Rows(0)("Cid").ToString + "|" & MyData.Rows(0)("cnombre").ToString.ToUpper & "|" & Trim(MyData.Rows(0)("crif").ToString.ToUpper) & "|" & MyData.Rows(0)("cdireccion").ToString _
                                    & "|" & MyData.Rows(0)("ctelefono").ToString & "|" & MyData.Rows(0)("ccorreo").ToString & "|" & My_Formati(Reemplazardecimales(MyData.Rows(0)("cdeuda").ToString), decTot, 0) _
                                    & "|" & My_Formati(Reemplazardecimales(MyData.Rows(0)("ciafavor").ToString), decTot, 0) & "|" & My_Formati(Reemplazardecimales(MyData.Rows(0)("cpagado").ToString), decTot, 0) _
                                    & "|" & Val(MyData.Rows(0)("cjuridic").ToString) & "|" & Val(MyData.Rows(0)("cidentifica").ToString) _
                                    & "|" & Val(MyData.Rows(0)("ccontribuy").ToString) & "|" & MyData.Rows(0)("cestado").ToString _
                                    & "|" & MyData.Rows(0)("cvendesimp").ToString & "|" & MyData.Rows(0)("cfechabloquea").ToString & "|" _
                                    & "|" & 0 & "|" & MyData.Rows(0)("cfechaulcompra").ToString & "|" & MyData.Rows(0)("caplicaiva").ToString & "|" & Val(MyData.Rows(0)("cidvende").ToString) _
                                    & "|" & MyData.Rows(0)("cvende1").ToString & "|" & Val(MyData.Rows(0)("civendefijo").ToString) & "|" & Val(MyData.Rows(0)("cfechamaxlim").ToString) _
                                    & "|" & MyData.Rows(0)("cinterndtas").ToString & "|" & My_Formati(Reemplazardecimales(MyData.Rows(0)("ciafavor1").ToString), decTot, 0) & "|" & My_Formati(Reemplazardecimales(MyData.Rows(0)("ciafavor2").ToString), decTot, 0) _
                                    & "|" & Val(MyData.Rows(0)("civacio1").ToString)
            End If

            CN_Close(CoN)
            Return cadena

        Catch ex As Exception
            CN_Close(CoN)
            Return ""
        End Try

    End Function

End Module
