' Loads sales documents from the ventas table into the Db1 grid for a report, filtering by date
' period, user, station and one optional criterion. CargarRepDocs builds the SQL from those
' inputs, fills the form-level MyData table through the shared MyCommand, MyAdapter and CoN
' connection, then adds one grid row per kept record. Amounts can be re-expressed in another
' currency, and records can be checked against a stored SHA-256 value. Totals are refreshed
' through Sumar_R1 after the fill. Callers that append to an existing grid must first build the
' columns with a call that passes ClearRows as False.
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports MySql.Data.MySqlClient
Imports System.Data.OleDb
Partial Public Class RventasNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when the query returned at least one record, even if FiltroTipoDocumento
    ''' then kept none. It returns False on a failed connection, on an exception, or when there are
    ''' no records. ClearRows False rebuilds all 38 columns and empties the rows. ClearRows True
    ''' leaves columns and existing rows in place, so several calls can accumulate rows into one
    ''' grid.
    ''' </summary>
    Friend Function CargarRepDocs(Myusurio As String, MyCajaEquipo As String, fecha1 As String, fecha2 As String, MyOpcion1 As String, MyCriterio1 As String, chavez As Boolean, ClearRows As Boolean, Nmoneda As String, Optional FiltroTipoDocumento As Byte = 0) As Boolean
        If ClearRows = False Then
            Db1.Columns.Clear()
            Db1.Columns.Add(0, "Fecha")
            Db1.Columns.Add(1, "Tipo")
            Db1.Columns.Add(2, "Pedido")
            Db1.Columns.Add(3, "N. Doc.")
            Db1.Columns.Add(4, "Hora")
            Db1.Columns.Add(5, "Razon Social")
            Db1.Columns.Add(6, IDpais.ToString)
            Db1.Columns.Add(7, "Condición")
            Db1.Columns.Add(8, "Total " & Nmoneda)
            Db1.Columns.Add(9, "Equipo ")
            Db1.Columns.Add(10, "Usuario ")
            Db1.Columns.Add(11, "Base Imp " & Iva1 & "% " & Nmoneda)
            Db1.Columns.Add(12, "Base Imp " & Iva2 & "% " & Nmoneda)
            Db1.Columns.Add(13, "Base Imp " & Iva3 & "% " & Nmoneda)
            Db1.Columns.Add(14, "Base Imp " & 0 & "% " & Nmoneda)
            Db1.Columns.Add(15, "T. Exento " & Nmoneda)
            Db1.Columns.Add(16, "T. " & IVApais.ToString & " " & Nmoneda)
            Db1.Columns.Add(17, "T. Otr Imp. " & Nmoneda)
            Db1.Columns.Add(18, "T. Costo " & Nmoneda)
            Db1.Columns.Add(19, "Por Cobrar " & Nmoneda)
            Db1.Columns.Add(20, "Cobros e Ingresos " & Nmoneda)
            Db1.Columns.Add(21, "Retenciones " & Nmoneda)
            ' Column 22's header depends on the build: the Repuestos and ARepuestos codes call it
            ' "Servicios", and every other build calls it "Tot. Recargos".
            Dim Xrecargo As String = "Tot. Recargos "
            If MyOwnCode = CodigoVersion.Repuestos Or MyOwnCode = CodigoVersion.ARepuestos Then Xrecargo = "Servicios "
            Db1.Columns.Add(22, Xrecargo & Nmoneda)
            Db1.Columns.Add(23, "Retiro Efect " & Nmoneda)
            Db1.Columns.Add(24, "Propinas " & Nmoneda)
            Db1.Columns.Add(25, "Vendedores")
            Db1.Columns.Add(26, "Detalles")
            Db1.Columns.Add(27, "Extras")
            Db1.Columns.Add(28, "Cufe/uuid")
            Db1.Columns.Add(29, "Representa")
            Db1.Columns.Add(30, "T.Cambio A " & Mone.ToString)
            Db1.Columns.Add(31, "T.Cambio B " & Mone.ToString)
            Db1.Columns.Add(32, "Base Imp " & DevTaxNameSTR(5) & " " & Nmoneda)
            Db1.Columns.Add(33, "% Dctos ")
            Db1.Columns.Add(34, "Total Dctos " & Nmoneda)
            Db1.Columns.Add(35, "Base Imp IGTF 3% " & Nmoneda)
            Db1.Columns.Add(36, "Validación")
            Db1.Columns.Add(37, "Vencimiento")
            ' Columns 24, 31, 36 and 37 are still filled for each row but start hidden.
            Db1.Columns(31).Visible = False
            Db1.Columns(24).Visible = False
            Db1.Columns(36).Visible = False
            Db1.Columns(37).Visible = False
            ' The date display pattern follows EF_fechas on the start date: True gives
            ' month-first, anything else gives day-first.
            If EF_fechas(fecha1) = True Then Db1.Columns(0).DefaultCellStyle.Format = "MM/dd/yyyy" Else Db1.Columns(0).DefaultCellStyle.Format = "dd/MM/yyyy"
            Db1.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Db1.Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Db1.Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Db1.Columns(13).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Db1.Columns(14).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Db1.Columns(15).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Db1.Columns(16).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Db1.Columns(17).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Db1.Columns(18).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Db1.Columns(19).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Db1.Columns(20).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Db1.Columns(21).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Db1.Columns(24).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Db1.Columns(30).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Db1.Columns(31).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Db1.Columns(32).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Db1.Columns(33).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Db1.Columns(34).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            Db1.Columns(35).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End If

        ' The label is only written when it differs, so repeated calls with the same currency
        ' leave it untouched.
        If Lblmoneda.Text <> Nmoneda Then
            Lblmoneda.Text = Nmoneda
        End If

        If lblCriterio.Text = "" Then
            lblCriterio.Text = "Todos"
        End If

        Dim Fecha_inicio As Date = fecha1
        Dim Fecha_final As Date = fecha2

        Dim MyCriterios As String
        ' Month options widen the range to whole months. The start becomes day 01 of fecha1's
        ' month, and the end becomes Fin_del_Mes of fecha2's date, so a range from mid-month to
        ' mid-month covers both months completely.
        If MyOpcion1 = "MES ACTUAL" Or MyOpcion1 = "MES ANTERIOR" Or MyOpcion1 = "MES" Then
            Dim FechaDesde As String = "01" & "/" & Format(Fecha_inicio.Month, "00") & "/" & Fecha_inicio.Year
            Dim FechaHasta As String = Fin_del_Mes(Format(Fecha_final.Day, "00") & "/" & Format(Fecha_final.Month, "00") & "/" & Fecha_final.Year)
            MyCriterios = "fdate BETWEEN '" & FechaFormatedYMD(FechaDesde) & "' and '" & FechaFormatedYMD(FechaHasta) & "'"
        ElseIf MyOpcion1 = "AÑO ACTUAL" Or MyOpcion1 = "AÑO ANTERIOR" Then
            ' Year options run from 01/01 of the start year to Fin_del_Mes of 01/12 of the end
            ' year, which is the last day of that year.
            Dim FechaDesde As String = "01/01/" & Fecha_inicio.Year
            Dim FechaHasta As String = Fin_del_Mes("01/12/" & Fecha_final.Year)
            MyCriterios = "fdate BETWEEN '" & FechaFormatedYMD(FechaDesde) & "' and '" & FechaFormatedYMD(FechaHasta) & "'"
        ElseIf MyOpcion1 = "POR RANGO" Then
            MyCriterios = "fdate BETWEEN '" & FechaFormatedYMD(fecha1) & "' and '" & FechaFormatedYMD(fecha2) & "'"
        Else
            ' Any other option, including an empty one, filters on the single day fecha1, and an
            ' empty CmbMoving is set to "HOY" to match.
            If CmbMoving.Text = "" Then CmbMoving.Text = "HOY"
            MyCriterios = "fdate='" & FechaFormatedYMD(fecha1) & "'"
        End If

        Dim CriterioQUERY As String
        Dim ValorCriterio As String = ""
        ' Only one extra criterion applies per call. Every branch except "Monto Determinado" binds
        ' its value through @pcriterio, and an unknown criterion adds no condition.
        Select Case MyCriterio1
            Case "Cliente"
                ' Hyphens and dots are removed from both the stored identifier and the typed text,
                ' so "J-123.456" and "J123456" match the same rows.
                CriterioQUERY = " and replace(replace(fclienterif,'-',''),'.','') =@pcriterio"
                ValorCriterio = Trim(Replace(Replace(TxtCriterio.Text, "-", ""), ".", ""))
            Case "Documento #"
                CriterioQUERY = " and fnumero =@pcriterio"
                ValorCriterio = TxtCriterio.Text
            Case "Documento Tipo"
                CriterioQUERY = " and ftipo =@pcriterio"
                ValorCriterio = TxtCriterio.Text.ToUpper()
            Case "Vendedor"
                CriterioQUERY = " and fidvende =@pcriterio"
                ' The vendor filter uses the numeric id kept in TxtCriterio.Tag, not the visible
                ' text; a missing or non-numeric tag becomes "0".
                ValorCriterio = CStr(Val(TxtCriterio.Tag))
            Case "Monto Determinado"
                Dim MyMontoDeterminador As Double = 0
                ' Non-numeric input leaves the amount at 0, which gives "ftotal>=0". The value is
                ' written into the SQL with the invariant culture so the decimal separator is
                ' always a dot, whatever the machine locale.
                If IsNumeric(TxtCriterio.Text) Then MyMontoDeterminador = TxtCriterio.Text
                CriterioQUERY = " and ftotal>=" & MyMontoDeterminador.ToString(System.Globalization.CultureInfo.InvariantCulture)
            Case Else
                CriterioQUERY = ""
        End Select

        Dim CriterioUser As String = " and fuser=@pusuario"
        If Myusurio = "No Aplica" Or Myusurio = "Todos" Or Myusurio = "" Then CriterioUser = ""
        Dim CriterioEquipo As String = ""
        If MyCajaEquipo <> "" Then
            If MyCajaEquipo <> "Todos" Then
                CriterioEquipo = " and fequipo=@pequipo"
            End If
        End If

        ' Widths are set on every call, so Db1 must already have at least 8 columns when ClearRows
        ' is True.
        Db1.Columns(0).Width = 70
        Db1.Columns(1).Width = 50
        Db1.Columns(2).Width = 50
        Db1.Columns(3).Width = 50
        Db1.Columns(4).Width = 70
        Db1.Columns(5).Width = 200
        Db1.Columns(6).Width = 80
        Db1.Columns(7).Width = 70

        ' If the connection fails the function exits at once and returns the Boolean default,
        ' False, without touching the grid rows.
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then Exit Function

        MyData = New DataTable
        MyCommand.Connection = CoN
        ' The conditions are concatenated in this order after "where": date, then user, then
        ' station, then criterion. Each optional fragment starts with " and", so an empty fragment
        ' leaves valid SQL. Newest dates come first.
        MyCommand.CommandText = "select * from ventas where " & MyCriterios & CriterioUser & CriterioEquipo & CriterioQUERY & " Order By fdate Desc;"
        MyCommand.Parameters.Clear()
        ' All three parameters are always added, even when their placeholder is absent from the
        ' SQL, so the parameter set stays the same on every call.
        MyCommand.Parameters.AddWithValue("@pcriterio", ValorCriterio)
        MyCommand.Parameters.AddWithValue("@pusuario", Myusurio)
        MyCommand.Parameters.AddWithValue("@pequipo", MyCajaEquipo)

        ' When chavez is set, the date pickers are synced to the requested range and
        ' Seleccionar(False) runs before the query is filled.
        If chavez Then
            Date1.Value = fecha1
            Date2.Value = fecha2
            Seleccionar(False)
        End If

        Try
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            If ClearRows = False Then Db1.Rows.Clear()
            ' The counter is reset on every call, so it reflects only the records kept in this
            ' load.
            Fctdicsindec = 0
            Dim Succes As Boolean = False
            If MyData.Rows.Count > 0 Then
                Dim MyRow As Integer
                For MyRow = 0 To MyData.Rows.Count - 1

                    Dim PassBy As Boolean = False
                    ' FiltroTipoDocumento 1 keeps types mapped to 0, 1 or 2, and 2 keeps type 5.
                    ' Any other value, including the default 0, keeps every record.
                    Dim TipoDoc As Byte = DevTipoDocsOficialByte(MyData.Rows(MyRow).Item("ftipo").ToString)
                    If FiltroTipoDocumento = 1 Then
                        If TipoDoc = 0 Or TipoDoc = 1 Or TipoDoc = 2 Then
                            PassBy = True
                        End If
                    ElseIf FiltroTipoDocumento = 2 Then
                        If TipoDoc = 5 Then
                            PassBy = True
                        End If
                    Else
                        PassBy = True
                    End If
                    If PassBy Then
                        Dim UuidForDIG As String = ""
                        ' The uuid column is only filled when UsingDigInvoice is on. Records whose
                        ' fuuid is exactly "contingencia1" are counted in Fctdicsindec.
                        If UsingDigInvoice Then
                            UuidForDIG = MyData.Rows(MyRow).Item("fuuid").ToString
                            If UuidForDIG = "contingencia1" Then
                                Fctdicsindec += 1
                            End If
                        End If

                        ' Each amount goes through ToString then CDbl, so a NULL or non-numeric
                        ' value throws. The Catch then handles it, and rows already added stay in
                        ' the grid.
                        Dim mForTotal As Double = CDbl(MyData.Rows(MyRow).Item("ftotal").ToString)
                        Dim mForExecute As Double = CDbl(MyData.Rows(MyRow).Item("fexento").ToString)
                        Dim mForIva1 As Double = CDbl(MyData.Rows(MyRow).Item("fbase1").ToString)
                        Dim mForIva2 As Double = CDbl(MyData.Rows(MyRow).Item("fbase2").ToString)
                        Dim mForIva3 As Double = CDbl(MyData.Rows(MyRow).Item("fbase3").ToString)
                        Dim mForIva4 As Double = CDbl(MyData.Rows(MyRow).Item("fbase4").ToString)
                        Dim mForIva1usd As Double = 0
                        Dim mForfotrimp As Double = CDbl(MyData.Rows(MyRow).Item("fotrimp").ToString)
                        Dim mForfiva1 As Double = CDbl(MyData.Rows(MyRow).Item("fiva1").ToString)
                        Dim mForfiva2 As Double = CDbl(MyData.Rows(MyRow).Item("fiva2").ToString)
                        Dim mForfiva3 As Double = CDbl(MyData.Rows(MyRow).Item("fiva3").ToString)
                        Dim mForfbase1tasa As Double = CDbl(MyData.Rows(MyRow).Item("fbase1t").ToString)
                        Dim mForfcostot As Double = CDbl(MyData.Rows(MyRow).Item("fcostot").ToString)
                        Dim mForfPco As Double = CDbl(MyData.Rows(MyRow).Item("fpco").ToString)
                        Dim mForfcobros As Double = CDbl(MyData.Rows(MyRow).Item("fcobros").ToString)
                        Dim mForretiva As Double = CDbl(MyData.Rows(MyRow).Item("fretiva").ToString)
                        Dim mForfrecargo As Double = CDbl(MyData.Rows(MyRow).Item("frecargo").ToString)
                        Dim mForfbase3tasa As Double = CDbl(MyData.Rows(MyRow).Item("fbase3t").ToString)
                        Dim mForma21 As Double = CDbl(MyData.Rows(MyRow).Item("facumul").ToString)
                        Dim mForfdescuento As Double = CDbl(MyData.Rows(MyRow).Item("fdescuento").ToString)
                        Dim mRepresent As Double = CDbl(MyData.Rows(MyRow).Item("fespec").ToString)
                        Dim mTCambioA As Double = CDbl(MyData.Rows(MyRow).Item("fameri").ToString)
                        Dim mTCambioB As Double = CDbl(MyData.Rows(MyRow).Item("fempty2").ToString)
                        Dim FPDesc As Double = CDbl(MyData.Rows(MyRow).Item("fpdesc").ToString)
                        ' Conversion happens only when the report currency differs from Mone. For
                        ' Monex1 the record's own fameri rate is used, and for other currencies
                        ' the rate comes from DevMonedaValorcambioInternaDBL. A zero rate falls
                        ' back to fameri. For example, ftotal 1000 with a rate of 40 gives 25,
                        ' rounded to decTot places.
                        If Nmoneda <> Mone.ToString Then
                            Dim MyValorcambio As Double = mTCambioA
                            If Nmoneda = Monex1.ToString Then
                                MyValorcambio = mTCambioA
                            Else
                                MyValorcambio = DevMonedaValorcambioInternaDBL(Nmoneda)
                            End If
                            If MyValorcambio = 0 Then MyValorcambio = mTCambioA
                            ' Zero amounts are skipped rather than divided, so they are never
                            ' rounded and stay 0. The rates mTCambioA and mTCambioB and the
                            ' percentage FPDesc are never converted.
                            If mForTotal <> 0 Then mForTotal = My_Formati(mForTotal / MyValorcambio, decTot, 0)
                            If mForExecute <> 0 Then mForExecute = My_Formati(mForExecute / MyValorcambio, decTot, 0)
                            If mForIva1 <> 0 Then mForIva1 = My_Formati(mForIva1 / MyValorcambio, decTot, 0)
                            If mForIva2 <> 0 Then mForIva2 = My_Formati(mForIva2 / MyValorcambio, decTot, 0)
                            If mForIva3 <> 0 Then mForIva3 = My_Formati(mForIva3 / MyValorcambio, decTot, 0)
                            If mForIva4 <> 0 Then mForIva4 = My_Formati(mForIva4 / MyValorcambio, decTot, 0)
                            If mForIva1usd <> 0 Then mForIva1usd = My_Formati(mForIva1usd / MyValorcambio, decTot, 0)

                            If mForfotrimp <> 0 Then mForfotrimp = My_Formati(mForfotrimp / MyValorcambio, decTot, 0)
                            If mForfiva1 <> 0 Then mForfiva1 = My_Formati(mForfiva1 / MyValorcambio, decTot, 0)
                            If mForfiva2 <> 0 Then mForfiva2 = My_Formati(mForfiva2 / MyValorcambio, decTot, 0)
                            If mForfiva3 <> 0 Then mForfiva3 = My_Formati(mForfiva3 / MyValorcambio, decTot, 0)
                            If mForfbase1tasa <> 0 Then mForfbase1tasa = My_Formati(mForfbase1tasa / MyValorcambio, decTot, 0)
                            If mForfcostot <> 0 Then mForfcostot = My_Formati(mForfcostot / MyValorcambio, decTot, 0)
                            If mForfPco <> 0 Then mForfPco = My_Formati(mForfPco / MyValorcambio, decTot, 0)
                            If mForfcobros <> 0 Then mForfcobros = My_Formati(mForfcobros / MyValorcambio, decTot, 0)
                            If mForretiva <> 0 Then mForretiva = My_Formati(mForretiva / MyValorcambio, decTot, 0)
                            If mForfrecargo <> 0 Then mForfrecargo = My_Formati(mForfrecargo / MyValorcambio, decTot, 0)
                            If mForfbase3tasa <> 0 Then mForfbase3tasa = My_Formati(mForfbase3tasa / MyValorcambio, decTot, 0)
                            If mForma21 <> 0 Then mForma21 = My_Formati(mForma21 / MyValorcambio, decTot, 0)
                            If mForfdescuento <> 0 Then mForfdescuento = My_Formati(mForfdescuento / MyValorcambio, decTot, 0)
                            If mRepresent <> 0 Then mRepresent = My_Formati(mRepresent / MyValorcambio, decTot, 0)
                        End If
                        Dim IsChavezMerid As String = "OK"
                        ' The integrity check runs only for records whose fempty3 equals 256.
                        ' Every other record is shown as "OK".
                        Dim ValFe As Integer = Val(MyData.Rows(MyRow).Item("fempty3").ToString)
                        If ValFe = 256 Then
                            Dim TXT1 As String = MyData.Rows(MyRow).Item("fdetallepago").ToString
                            ' The key is fpedid, an underscore, and the stored ftotal with commas
                            ' turned into dots, all taken from the raw record before any currency
                            ' conversion. For fpedid 77 and ftotal "10,5" the key is "77_10.5".
                            ' Its SHA-256 value must equal fdetallepago, otherwise the row is
                            ' marked "Alterado".
                            Dim Fclave As String = MyData.Rows(MyRow).Item("fpedid").ToString & "_" & Replace(MyData.Rows(MyRow).Item("ftotal").ToString, ",", ".")
                            Dim ForclavSegur = New Correo()
                            Dim res As String = ForclavSegur.ObtenerHashSHA256(Fclave)
                            If res <> TXT1 Then
                                IsChavezMerid = "Alterado"
                            End If
                        End If
                        ' Values are positional and must follow column order 0 to 37, 38 in all.
                        ' Column 16 adds fiva1, fiva2, fiva3 and fbase1t; column 29 receives fche,
                        ' 33 fpdesc, 35 fespec, 36 the validation flag and 37 fvencimiento.
                        Db1.Rows.Add(CDate(FechaFormatedCustomFromYMD(MyData.Rows(MyRow).Item("fdate").ToString)), MyData.Rows(MyRow).Item("ftipo").ToString, MyData.Rows(MyRow).Item("fpedid").ToString, MyData.Rows(MyRow).Item("fnumero").ToString, MyData.Rows(MyRow).Item("fhora").ToString, MyData.Rows(MyRow).Item("fclienten").ToString,
                                MyData.Rows(MyRow).Item("fclienterif").ToString, MyData.Rows(MyRow).Item("fcondicion").ToString, My_Formati(mForTotal, decTot, 1), MyData.Rows(MyRow).Item("fequipo").ToString, MyData.Rows(MyRow).Item("fuser").ToString,
                        My_Formati(mForIva1, decTot, 1), My_Formati(mForIva2, decTot, 1), My_Formati(mForIva3, decTot, 1), My_Formati(mForIva4, decTot, 1), My_Formati(mForExecute, decTot, 1), My_Formati(mForfiva1 + mForfiva2 + mForfiva3 + mForfbase1tasa, decTot, 1),
                        My_Formati(mForfotrimp, decTot, 1), My_Formati(mForfcostot, decTot, 1), My_Formati(mForfPco, decTot, 1), My_Formati(mForfcobros, decTot, 1), My_Formati(mForretiva, decTot, 1),
                        My_Formati(mForfrecargo, decTot, 1), My_Formati(mForfbase3tasa, decTot, 1), My_Formati(mForma21, decTot, 1), MyData.Rows(MyRow).Item("fvende").ToString, MyData.Rows(MyRow).Item("fmensaje").ToString, MyData.Rows(MyRow).Item("ftransporte").ToString,
                        UuidForDIG, Val(MyData.Rows(MyRow).Item("fche").ToString), My_Formati(mTCambioA, decTot, 1), My_Formati(mTCambioB, decTot, 1), My_Formati(mForIva1usd, decTot, 1), My_Formati(FPDesc, decTot, 1), My_Formati(mForfdescuento, decTot, 1), My_Formati(mRepresent, decTot, 1), IsChavezMerid, MyData.Rows(MyRow).Item("fvencimiento").ToString)
                    End If
                Next
                ' Grid_Autoscrolling runs only when the query returned rows.
                Grid_Autoscrolling(Db1)
                Succes = True
            End If

            ' The connection is closed before Sumar_R1 runs, and Sumar_R1 runs whether or not rows
            ' were found.
            CN_Close(CoN)
            Sumar_R1()

            Return Succes

        Catch ex As Exception
            CN_Close(CoN)
            ' For missing-column errors the message title shows the text after the first 15
            ' characters, "Unknown column ", which is the part naming the column. Any other error
            ' is dropped without a message, and both cases return False.
            If Strings.Left(ex.Message, 14) = "Unknown column" Then
                MsgBox("¡Existe un problema con la estructura de tabla Reportes, Se intentara realizar un soporte de Reparación!", MsgBoxStyle.Exclamation, "Error en Tabla (" & Mid(ex.Message, 16) & ")")
            End If
            Return False
        End Try

    End Function

End Class
