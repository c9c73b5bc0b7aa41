' Loads purchase records from the lista_compras table into this form in two ways. CargarCompras
' builds a WHERE clause from a date window, an application-status code and an optional text
' filter, then fills the Dbcompra grid with one formatted row per purchase and runs
' SumarHistoricos. RellenarCompra reads a single purchase by buy_codigo and spreads its columns
' over the editing controls. Both reuse the form-level CoN, MyCommand, MyAdapter and MyData: each
' call replaces MyData and the command text and parameters, and closes CoN with CN_Close on both
' the success and exception paths. Two key handlers move focus when Enter is pressed.
Imports System.Data.SqlClient


Imports System.Drawing.Printing

Imports System.Security.Cryptography




Partial Public Class Compraspro
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Rebuilds the grid's columns, then fills its rows. MyOpcion1 picks the date window.
    ''' MyCriterio1 is compared numerically with 0, 1 and 2 to filter Buy_conforma. LbFiltro and
    ''' TxtFiltro add an optional text condition.
    ''' </summary>
    Private Function CargarCompras(fecha1 As String, fecha2 As String, MyOpcion1 As String, MyCriterio1 As String, Optional ClearRows As Boolean = False) As Boolean

        ' The 22 columns are recreated on every call. Their order must match the argument order of
        ' Rows.Add in the loop below, and indexes 11, 16, 17 and 18 are right-aligned as amounts.
        Dbcompra.Columns.Clear()
        Dbcompra.Columns.Add(0, "Fecha")
        Dbcompra.Columns.Add(1, "Proveedor")
        ' The header text comes from IDpais, but the loop fills this column with buy_provrif.
        Dbcompra.Columns.Add(2, IDpais.ToString)
        Dbcompra.Columns.Add(3, "Documento")
        Dbcompra.Columns.Add(4, "Control")
        Dbcompra.Columns.Add(5, "Referencia")
        Dbcompra.Columns.Add(6, "ID Pro")
        Dbcompra.Columns.Add(7, "Vencimiento")
        Dbcompra.Columns.Add(8, "Moneda")
        Dbcompra.Columns.Add(9, "Estado")
        Dbcompra.Columns.Add(10, "Aplicada")
        Dbcompra.Columns.Add(11, "Total " + Mone.ToString)
        Dbcompra.Columns.Add(12, "Usuario")
        Dbcompra.Columns.Add(13, "Equipo")
        Dbcompra.Columns.Add(14, "Tipo Doc")
        Dbcompra.Columns.Add(15, "Ambito")
        Dbcompra.Columns.Add(16, "T. Pagado " + Mone.ToString)
        Dbcompra.Columns.Add(17, "Tasa Cambio " + Mone.ToString)
        Dbcompra.Columns.Add(18, "T. Otra Moneda")
        Dbcompra.Columns.Add(19, "Cargos Indirectos")
        Dbcompra.Columns.Add(20, "Otros")
        Dbcompra.Columns.Add(21, "Fecha Pago")

        Dbcompra.Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Dbcompra.Columns(16).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Dbcompra.Columns(17).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Dbcompra.Columns(18).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Dbcompra.Columns(0).Width = 80
        Dbcompra.Columns(1).Width = 200
        Dbcompra.Columns(2).Width = 100

        If lbl26.Text = "" Then lbl26.Text = "2" '--- 1 todas las compras 


        Dim ACEmpresa As String
        Dim SaveFecha1 As String
        Dim SaveFecha2 As String
        Dim Filtro1 As String
        Dim Filtro2 As String
        Dim ValorFiltro As String = ""
        Dim FechaAlf1 As Date
        Dim FechaAlf2 As Date
        ' These conversions run before the Try block, so a date string CDate cannot parse raises
        ' to the caller instead of reaching the message box below.
        FechaAlf1 = CDate(fecha1)
        FechaAlf2 = CDate(fecha2)


        ' Month options widen the window to whole months. It runs from day 01 of fecha1's month
        ' (Format pads month 3 to "03") to whatever Fin_del_Mes returns for fecha2. ACEmpresa
        ' starts the WHERE clause, and Filtro1 and Filtro2 both begin with "and" so they can be
        ' appended to it.
        If MyOpcion1 = "MES ACTUAL" Or MyOpcion1 = "MES ANTERIOR" Or MyOpcion1 = "MES" Then
            SaveFecha1 = "01/" + Format(FechaAlf1.Month, "00") + "/" + FechaAlf1.Year.ToString
            SaveFecha2 = Fin_del_Mes(Format(FechaAlf2.Day, "00") + "/" + Format(FechaAlf2.Month, "00") + "/" + FechaAlf2.Year.ToString)
            ACEmpresa = "buy_fechaa BETWEEN '" + FechaFormatedYMD(SaveFecha1) + "' and '" + FechaFormatedYMD(SaveFecha2) + "'"
        ElseIf MyOpcion1 = "AÑO ACTUAL" Or MyOpcion1 = "AÑO ANTERIOR" Then
            ' Year options run from 01/01 of fecha1's year to Fin_del_Mes of December in fecha2's
            ' year.
            SaveFecha1 = "01/01/" + FechaAlf1.Year.ToString
            SaveFecha2 = Fin_del_Mes("01/12/" + FechaAlf2.Year.ToString)
            ACEmpresa = "buy_fechaa BETWEEN '" + FechaFormatedYMD(SaveFecha1) + "' and '" + FechaFormatedYMD(SaveFecha2) + "'"
        ElseIf MyOpcion1 = "POR RANGO" Then
            ' A range uses both strings exactly as given, with no widening to month or year
            ' bounds.
            ACEmpresa = " buy_fechaa BETWEEN '" + FechaFormatedYMD(fecha1) + "' and '" + FechaFormatedYMD(fecha2) + "'"
        Else
            ' Any other option matches only the single day fecha1. It also sets cmbmoving to "HOY"
            ' when that box is empty.
            If cmbmoving.Text = "" Then cmbmoving.Text = "HOY"
            ACEmpresa = "buy_fechaa='" + FechaFormatedYMD(fecha1) + "'"
        End If

        tl1.Text = ""
        ' "0", "1" and "2" add a Buy_conforma condition and set the caption. Any other numeric
        ' value applies no status filter.
        Select Case MyCriterio1
            Case 0
                Filtro1 = "and Buy_conforma=0"
                tl1.Text = "Todas las compras sin Aplicar"
            Case 1
                Filtro1 = "and Buy_conforma=1"
                tl1.Text = "Todas las compras Aplicadas"
            Case 2
                Filtro1 = "and Buy_conforma=2"
                tl1.Text = "Todas las compras por Aplicar Luego"
            Case Else
                Filtro1 = ""
                tl1.Text = "Todas las compras"
        End Select

        ' "Por proveedor" and "Por Duplicidad" wrap the text in % for a substring LIKE match. The
        ' other choices need an exact match. With no recognized choice, Filtro2 is empty and
        ' ValorFiltro stays "".
        Select Case LbFiltro.Text
            Case "Por proveedor"
                Filtro2 = " and buy_provnombre like @filtro"
                ValorFiltro = "%" + TxtFiltro.Text + "%"
            Case "Por Documento"
                Filtro2 = " and buy_numerof =@filtro"
                ValorFiltro = TxtFiltro.Text
            Case "Por Control"
                Filtro2 = " and buy_ncontrol =@filtro"
                ValorFiltro = TxtFiltro.Text
            Case "Por Referencia"
                Filtro2 = " and buy_codigo =@filtro"
                ValorFiltro = TxtFiltro.Text
            Case "Por Duplicidad"
                Filtro2 = " and buy_numerof like @filtro"
                ValorFiltro = "%" + TxtFiltro.Text + "%"
            Case Else
                Filtro2 = ""
        End Select


        '--------------------------------------------------------------

        pb1.Value = 0

        ' A failed connection leaves the function before the query runs.
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then Exit Function
        MyData = New DataTable
        MyCommand.Connection = CoN
        pb1.Value = 0
        ' Rows are filtered on buy_fechaa but ordered by buy_fecha, newest first. Only the text
        ' filter travels as a parameter; the date bounds are already part of the command text.
        MyCommand.CommandText = "select buy_codigo,buy_fecha,buy_fechaa,buy_doc,buy_ambito,buy_numerof,buy_ncontrol,buy_idprov,buy_provnombre,buy_provrif,buy_fechavence,Buy_moneda,Buy_desc1,Buy_desc2,Buy_desc3,Buy_desc4,Buy_desc5,Buy_baseA1,Buy_flete1,Buy_flete2,Buy_flete3,Buy_flete4,Buy_flete5,Buy_flete6,Buy_flete7,Buy_flete8,Buy_status,Buy_cif,Buy_tot1,Buy_baseimport,Buy_baseivaimport,buy_enterprise,buy_define,Buy_conforma,buy_calcul,Buy_total,buy_usuario,buy_equipo,buy_tipo,buy_numeroafec,Buy_indirects,buy_tasacambio,Buy_pagado from lista_compras where " + ACEmpresa + Filtro1 + Filtro2 + " Order By buy_fecha Desc;"
        ' MyCommand is shared with RellenarCompra, so old parameters are removed first. @filtro is
        ' added even when Filtro2 is empty; the query then simply does not use it.
        MyCommand.Parameters.Clear()
        MyCommand.Parameters.AddWithValue("@filtro", ValorFiltro)

        Try
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)

            Dim ii As Integer
            Dbcompra.Rows.Clear()
            ' The progress bar's maximum is the row count. pb1.Value reaches at most count-1
            ' inside the loop and is reset to 0 afterwards.
            pb1.Maximum = MyData.Rows.Count
            If MyData.Rows.Count > 0 Then
                For ii = 0 To MyData.Rows.Count - 1

                    ' A NULL column yields "" from ToString, which CDbl cannot convert. That
                    ' exception jumps to the Catch block, leaving the rows added so far in the
                    ' grid and skipping SumarHistoricos.
                    Dim TasaCambio As Double = CDbl(MyData.Rows(ii).Item("buy_tasacambio").ToString)
                    Dim TasaDolarEquiv As Double = 0
                    Dim TipoCambio As String = DevMonedaSTR(Val(MyData.Rows(ii).Item("Buy_moneda").ToString))
                    Dim ImpDolarEquiv As Double = CDbl(MyData.Rows(ii).Item("Buy_total").ToString)
                    Dim Otrosbs As Double = 0
                    Dim fechap As String
                    Dim vlrbs As Double

                    fechap = FechaFormatedCustomFromYMD(MyData.Rows(ii).Item("Buy_fechaa").ToString)
                    vlrbs = CDbl(MyData.Rows(ii).Item("Buy_basea1").ToString)

                    ' The "Otros" figure is computed only when the base amount Buy_basea1 is
                    ' positive. The local named flete4 holds Buy_baseimport, not Buy_flete4. Its
                    ' sum with flete1 to flete3 is passed to DevPorcentDos together with the base.
                    If vlrbs > 0 Then
                        Dim flete1 As Double = CDbl(MyData.Rows(ii).Item("Buy_flete1").ToString)
                        Dim flete2 As Double = CDbl(MyData.Rows(ii).Item("Buy_flete2").ToString)
                        Dim flete3 As Double = CDbl(MyData.Rows(ii).Item("Buy_flete3").ToString)
                        Dim flete4 As Double = CDbl(MyData.Rows(ii).Item("Buy_baseimport").ToString)

                        Dim totalotros As Double = flete1 + flete2 + flete3 + flete4


                        Otrosbs = DevPorcentDos(vlrbs, totalotros)
                    End If

                    ' Converts the total at the row's exchange rate. For example, a total of 1000
                    ' at a rate of 40 gives 25. A zero or negative rate leaves the converted
                    ' amount at 0 instead of dividing.
                    If TasaCambio > 0 Then TasaDolarEquiv = ImpDolarEquiv / TasaCambio
                    If TasaCambio > 0 Then TasaDolarEquiv = ImpDolarEquiv / TasaCambio

                    ' Argument positions map to columns 0 to 21. Column 11 gets Buy_total, 16 gets
                    ' Buy_pagado, 17 the rate, 18 the converted amount, 19 Buy_indirects, 20
                    ' Otrosbs, and 21 the application date from Buy_fechaa.
                    Dbcompra.Rows.Add(FechaFormatedCustomFromYMD(MyData.Rows(ii).Item("buy_fecha").ToString), MyData.Rows(ii).Item("buy_provnombre").ToString, MyData.Rows(ii).Item("buy_provrif").ToString, MyData.Rows(ii).Item("buy_numerof").ToString, MyData.Rows(ii).Item("buy_ncontrol").ToString, MyData.Rows(ii).Item("buy_codigo").ToString, MyData.Rows(ii).Item("buy_idprov").ToString, FechaFormatedCustomFromYMD(MyData.Rows(ii).Item("buy_fechavence").ToString), TipoCambio, DevSatusCompraSTR(Val(MyData.Rows(ii).Item("Buy_status").ToString)), DevSatusAplicationSTR(Val(MyData.Rows(ii).Item("Buy_conforma").ToString)), My_Formati(ImpDolarEquiv, decTot, 1), MyData.Rows(ii).Item("Buy_usuario").ToString, MyData.Rows(ii).Item("Buy_equipo").ToString, TipoDocCompraGastosSTR(Val(MyData.Rows(ii).Item("Buy_doc").ToString)), LoDevAmbitoSTR(Val(MyData.Rows(ii).Item("Buy_ambito").ToString)), My_Formati(CDbl(MyData.Rows(ii).Item("Buy_pagado").ToString), decTot, 1), My_Formati(TasaCambio, decTot, 1), My_Formati(TasaDolarEquiv, decTot, 1), My_Formati(CDbl(MyData.Rows(ii).Item("Buy_indirects").ToString), decTot, 1), My_Formati(Otrosbs, decTot, 1), fechap)
                    pb1.Value = ii

                    ' Only the first three cells of the new row are tinted by application status.
                    ' Code 1 is white, code 2 is light cyan, and any other value, including 0, is
                    ' light blue.
                    If Val(MyData.Rows(ii).Item("Buy_conforma").ToString) = 1 Then
                        Dbcompra(0, Dbcompra.RowCount - 1).Style.BackColor = Color.White
                        Dbcompra(1, Dbcompra.RowCount - 1).Style.BackColor = Color.White
                        Dbcompra(2, Dbcompra.RowCount - 1).Style.BackColor = Color.White
                    ElseIf Val(MyData.Rows(ii).Item("Buy_conforma").ToString) = 2 Then
                        Dbcompra(0, Dbcompra.RowCount - 1).Style.BackColor = Color.LightCyan
                        Dbcompra(1, Dbcompra.RowCount - 1).Style.BackColor = Color.LightCyan
                        Dbcompra(2, Dbcompra.RowCount - 1).Style.BackColor = Color.LightCyan
                    Else
                        Dbcompra(0, Dbcompra.RowCount - 1).Style.BackColor = Color.LightBlue
                        Dbcompra(1, Dbcompra.RowCount - 1).Style.BackColor = Color.LightBlue
                        Dbcompra(2, Dbcompra.RowCount - 1).Style.BackColor = Color.LightBlue
                    End If
                Next
                pb1.Value = 0
            End If

            ' The connection is closed before SumarHistoricos runs, and that call happens only
            ' when the fill and the loop finished without an exception.
            CN_Close(CoN)

            SumarHistoricos()

        Catch ex As Exception
            ' On failure the connection is closed and the message is shown. The grid keeps
            ' whatever rows were added before the error.
            CN_Close(CoN)
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Compras")
        End Try

    End Function

    ''' <summary>
    ''' Loads one purchase by its reference code into the editing controls. It returns True after a
    ''' successful read even when no row matches. Exit Function after a failed connection, and the
    ''' Catch path, both return False.
    ''' </summary>
    Private Function RellenarCompra(idreferencia As String) As Boolean

        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then Exit Function
        MyData = New DataTable
        MyCommand.Connection = CoN
        ' Uses select * because this method reads columns the list query does not fetch, such as
        ' buy_numerovinculo and Buy_desc6 to Buy_desc9.
        MyCommand.CommandText = "select * from lista_compras where buy_codigo=@codigo;"
        MyCommand.Parameters.Clear()
        MyCommand.Parameters.AddWithValue("@codigo", idreferencia)

        Try
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)


            pb1.Maximum = MyData.Rows.Count
            ' Called before any field is assigned, so every value set below overwrites what it
            ' leaves. When no row matches, nothing is loaded after it.
            LIMPIAR_tODOS(True, True)

            If MyData.Rows.Count > 0 Then

                lblcompran.Text = MyData.Rows(0).Item("buy_codigo").ToString
                txtdateemite.Text = FechaFormatedCustomFromYMD(MyData.Rows(0).Item("buy_fecha").ToString)
                txtnumfac.Text = MyData.Rows(0).Item("buy_numerof").ToString
                txtcontrol.Text = MyData.Rows(0).Item("buy_ncontrol").ToString
                ' Val keeps only the leading numeric part of the provider id.
                txtidprov.Text = Val(MyData.Rows(0).Item("buy_idprov").ToString)
                txtna.Text = MyData.Rows(0).Item("buy_numeroafec").ToString
                txtnvinculotne.Text = MyData.Rows(0).Item("buy_numerovinculo").ToString
                ' A positive buy_calcul is treated as a linked order number and passed to
                ' TraerOrdendeCompra. The provider, dates and amounts assigned after this call
                ' still come from the purchase row.
                If Val(MyData.Rows(0).Item("buy_calcul").ToString) > 0 Then
                    txtnrordene.Text = Val(MyData.Rows(0).Item("buy_calcul").ToString)
                    TraerOrdendeCompra(Val(txtnrordene.Text))
                End If
                txtprov.Text = MyData.Rows(0).Item("buy_provnombre").ToString
                txtrifprov.Text = MyData.Rows(0).Item("buy_provrif").ToString
                txtdatevence.Text = FechaFormatedCustomFromYMD(MyData.Rows(0).Item("buy_fechavence").ToString)
                cmbtipomenda.Text = DevMonedaSTR(Val(MyData.Rows(0).Item("Buy_moneda").ToString))

                lblformat.Text = cmbtipomenda.Text
                Label158.Text = cmbtipomenda.Text
                lblclonmoeda.Text = cmbtipomenda.Text

                txtdesc1.Text = My_Formati(CDbl(MyData.Rows(0).Item("Buy_desc1").ToString), decTot, 0)
                txtdesc2.Text = My_Formati(CDbl(MyData.Rows(0).Item("Buy_desc2").ToString), decTot, 0)
                txtdesc3.Text = My_Formati(CDbl(MyData.Rows(0).Item("Buy_desc3").ToString), decTot, 0)
                txtrec.Text = My_Formati(CDbl(MyData.Rows(0).Item("Buy_desc4").ToString), decTot, 0)
                lblestaaplicada.Text = DevSatusAplicationSTR(Val(MyData.Rows(0).Item("Buy_conforma").ToString))

                lbltotalfinal.Text = My_Formati(CDbl(MyData.Rows(0).Item("Buy_total").ToString), decTot, 1)


                'Buy_flete5 '-- Base naci
                ' Buy_flete6 '-- otros cargos naci
                ' Buy_flete7 '-- Ajuste
                '    Buy_flete8 '-- Otros ajuste
                '22- cif
                ' Buy_baseimport '-- iva import
                ' Buy_indirects '-- cargos indirectos 
                ' Buy_pagado '-- abono a la compra
                ' Buy_baseivaimport


                cmbtipodoc.Text = TipoDocCompraGastosSTR(Val(MyData.Rows(0).Item("Buy_doc").ToString))

                ' A document of type code 1 with no affected-document number is shown as type 0
                ' instead.
                If txtna.Text = "" And TipoDocCompraGastosINT(cmbtipodoc.Text) = 1 Then cmbtipodoc.Text = TipoDocCompraGastosSTR(0)

                cmbdeudadefine.Text = DevolverDeudadefineSTR(Val(MyData.Rows(0).Item("buy_define").ToString))

                ' Runs after the document type and debt definition are set, and before the amount
                ' fields are filled.
                PreparaTipoDoc()

                ' Buy_ambito 0 fills the national fields from the base and flete1 to flete4. Any
                ' other value fills the import fields from flete1 to flete8, Buy_cif and Buy_tot1,
                ' calls ReacomodaOtras with buy_enterprise, and sets condition 0. That condition
                ' is replaced again further down by buy_tipo.
                If Val(MyData.Rows(0).Item("Buy_ambito").ToString) = 0 Then
                    cmbambito.Text = LoDevAmbitoSTR(0)

                    txtprobase.Text = My_Formati(CDbl(MyData.Rows(0).Item("Buy_basea1").ToString), decTot, 0)
                    txtflt.Text = My_Formati(CDbl(MyData.Rows(0).Item("Buy_flete1").ToString), decTot, 0)
                    txtotr.Text = My_Formati(CDbl(MyData.Rows(0).Item("Buy_flete2").ToString), decTot, 0)
                    txtfl1.Text = My_Formati(CDbl(MyData.Rows(0).Item("Buy_flete3").ToString), decTot, 0)
                    txtfl2.Text = My_Formati(CDbl(MyData.Rows(0).Item("Buy_flete4").ToString), decTot, 0)

                Else
                    cmbambito.Text = LoDevAmbitoSTR(1)
                    txtfobi.Text = My_Formati(CDbl(MyData.Rows(0).Item("Buy_basea1").ToString), decTot, 0)
                    txtfletei.Text = My_Formati(CDbl(MyData.Rows(0).Item("Buy_flete1").ToString), decTot, 0)
                    txtseguroi.Text = My_Formati(CDbl(MyData.Rows(0).Item("Buy_flete2").ToString), decTot, 0)
                    txtajusti.Text = My_Formati(CDbl(MyData.Rows(0).Item("Buy_flete3").ToString), decTot, 0)
                    txtotri.Text = My_Formati(CDbl(MyData.Rows(0).Item("Buy_flete4").ToString), decTot, 0)
                    txtderi.Text = My_Formati(CDbl(MyData.Rows(0).Item("Buy_flete5").ToString), decTot, 0)
                    txtnaci.Text = My_Formati(CDbl(MyData.Rows(0).Item("Buy_flete6").ToString), decTot, 0)
                    txtajus2i.Text = My_Formati(CDbl(MyData.Rows(0).Item("Buy_flete7").ToString), decTot, 0)
                    TextBox4.Text = My_Formati(CDbl(MyData.Rows(0).Item("Buy_flete8").ToString), decTot, 0)
                    txtotr1.Text = My_Formati(CDbl(MyData.Rows(0).Item("Buy_cif").ToString), decTot, 0)
                    txtotr2.Text = My_Formati(CDbl(MyData.Rows(0).Item("Buy_tot1").ToString), decTot, 0)

                    ReacomodaOtras(MyData.Rows(0).Item("buy_enterprise").ToString)

                    cmbcondicion.Text = LoDevConditionSTR(0)
                End If


                ' Buy_baseimport, the exchange rate and the import VAT base are loaded for both
                ' kinds of purchase.
                txtigtf.Text = My_Formati(CDbl(MyData.Rows(0).Item("Buy_baseimport").ToString), decTot, 0)
                txttasacambio.Text = My_Formati(CDbl(MyData.Rows(0).Item("buy_tasacambio").ToString), decTot, 0)
                lbltscambio.Text = txttasacambio.Text

                DterminarIvaImport(My_Formati(CDbl(MyData.Rows(0).Item("Buy_baseivaimport").ToString), decTot, 0))

                ' A nonzero buy_tipo selects condition 1, and 0 selects condition 0. This
                ' overrides the value set in the import branch.
                If Val(MyData.Rows(0).Item("buy_tipo").ToString) <> 0 Then
                    cmbcondicion.Text = LoDevConditionSTR(1)
                Else
                    cmbcondicion.Text = LoDevConditionSTR(0)
                End If

                txtdateaplica.Text = FechaFormatedCustomFromYMD(MyData.Rows(0).Item("Buy_fechaa").ToString)
                txtdatevence.Text = FechaFormatedCustomFromYMD(MyData.Rows(0).Item("buy_fechavence").ToString)

                ' Each extra discount is copied only when the column text is numeric; otherwise
                ' the box keeps its current text. The following check then turns any non-numeric
                ' leftover, such as "", into 0.
                If IsNumeric(MyData.Rows(0).Item("Buy_desc5").ToString) Then txtdescuentog1.Text = CDbl(MyData.Rows(0).Item("Buy_desc5").ToString)
                If Not IsNumeric(txtdescuentog1.Text) Then
                    txtdescuentog1.Text = 0
                End If

                If IsNumeric(MyData.Rows(0).Item("Buy_desc6").ToString) Then txtdescuentog2.Text = CDbl(MyData.Rows(0).Item("Buy_desc6").ToString)
                If Not IsNumeric(txtdescuentog2.Text) Then
                    txtdescuentog2.Text = 0
                End If

                If IsNumeric(MyData.Rows(0).Item("Buy_desc7").ToString) Then txtdescuentog3.Text = CDbl(MyData.Rows(0).Item("Buy_desc7").ToString)
                If Not IsNumeric(txtdescuentog3.Text) Then
                    txtdescuentog3.Text = 0
                End If

                If IsNumeric(MyData.Rows(0).Item("Buy_desc8").ToString) Then txtdescuentog4.Text = CDbl(MyData.Rows(0).Item("Buy_desc8").ToString)
                If Not IsNumeric(txtdescuentog4.Text) Then
                    txtdescuentog4.Text = 0
                End If

                If IsNumeric(MyData.Rows(0).Item("Buy_desc9").ToString) Then txtdescuentogex.Text = CDbl(MyData.Rows(0).Item("Buy_desc9").ToString)
                If Not IsNumeric(txtdescuentogex.Text) Then
                    txtdescuentogex.Text = 0
                End If

                ' CDbl raises on non-numeric text here. That exception goes to the Catch block, so
                ' the method returns False with the fields filled up to this point.
                txtindirec.Text = CDbl(MyData.Rows(0).Item("Buy_indirects").ToString)
                If Not IsNumeric(txtindirec.Text) Then
                    txtindirec.Text = 0
                End If

                lblprov1.Text = txtprov.Text.ToUpper
                lblfecha1.Text = txtdateemite.Text
                lblfact1.Text = txtnumfac.Text

                lbltotalcompra.Text = lbltotalfinal.Text
                ' The payment entry label starts at 0, while the amount already paid on the debt
                ' comes from Buy_pagado.
                lblpagado.Text = 0
                lblpagadodeuda.Text = My_Formati(CDbl(MyData.Rows(0).Item("Buy_pagado").ToString), decTot, 1)
            End If

            CN_Close(CoN)
            Return True

        Catch ex As Exception
            ' Unlike CargarCompras, a failure here shows no message. The caller only sees False.
            CN_Close(CoN)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Enter (character 13) in the invoice number moves on to the control number.
    ''' </summary>
    Private Sub txtnumfac_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtnumfac.KeyPress
        If e.KeyChar = Chr(13) Then
            txtcontrol.Focus()
        End If
    End Sub


    ''' <summary>
    ''' Enter in the affected-document number goes to the link number when that box is enabled,
    ''' otherwise to the first discount field.
    ''' </summary>
    Private Sub txtna_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtna.KeyPress
        If e.KeyChar = Chr(13) Then
            If txtnvinculotne.Enabled = True Then
                txtnvinculotne.Focus()
            Else
                txtdesc1.Focus()
            End If
        End If
    End Sub

End Class
