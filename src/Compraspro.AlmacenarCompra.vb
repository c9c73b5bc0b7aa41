Imports MySql.Data.MySqlClient

Partial Public Class Compraspro
    Inherits System.Windows.Forms.Form


    Public Function AlmacenarCompra(ByVal nudatosid As String, ByVal nstatus As Boolean) As Boolean

        Dim nuevo As Boolean = True

        ' Any value above zero means an existing row to update. "0" or a negative value means a
        ' new purchase, and non-numeric text throws.
        If CDbl(nudatosid) > 0 Then

            nuevo = False

        End If

        Dim Gap As Boolean = False

        Dim Nstatus_X As String = DevSatusCompraSTR(0)

        If nstatus = True Then

            Nstatus_X = Clinicas.DevStatusPedidoSTR(1)

        End If

        ' Val gives 0 for empty or non-numeric text, and that value is stored in buy_calcul.
        Dim OrdenID As Integer = Val(txtnrordene.Text)

        ' These checks run only for credit purchases. The rate test uses And, which does not
        ' short-circuit, so CDbl(txttasacambio.Text) runs whenever a debt type is chosen and
        ' throws on non-numeric text.
        If LoDevConditionINT(cmbcondicion.Text) = 1 Then


            If Val(txtidprov.Text) = 0 Then

                MsgBox("¡Debe seleccionar un proveedor para agregar una compra a credito!", MsgBoxStyle.Exclamation, "Compras")
                ' Exit Function returns the default False, so nothing is saved and lblcompran
                ' keeps its old value.
                Exit Function

            ElseIf DevolverDeudadefineINT(cmbdeudadefine.Text) = 0 Then

                MsgBox("¡Si la Compra es a crédito debe generar un tipo de Deuda!", MsgBoxStyle.Information, "No esta definiendo el tipo de Deuda")
                Exit Function


            ElseIf DevolverDeudadefineINT(cmbdeudadefine.Text) = 2 And CDbl(txttasacambio.Text) = 0 Then


                MsgBox("¡Si la deuda es indexada a una tasa de cambio debe definir el monto de la tasa de cambio correspondiente!", MsgBoxStyle.Information, "Falta tasa de cambio del valor moneda")
                Exit Function


            End If

        End If

        ' These label texts convert to Double implicitly, so a blank or non-numeric label throws
        ' here. TotalAlmacen stays in local currency for Buy_total. The other two are divided
        ' below only when the debt is indexed.
        Dim TotalAlmacen As Double = lbltotalfinal.Text

        Dim Totalfinalcasomonedacambio As Double = lbltotalfinal.Text

        Dim Montopagadodeuda As Double = lblpagadodeuda.Text


        'Evaluar si la compra es en DOLARES **************
        If CDbl(txttasacambio.Text) > 0 And DevolverDeudadefineINT(cmbdeudadefine.Text) = 2 Then

            ' Worked example: a total of 3650 at a rate of 36.5 gives 100 before My_Formati, and
            ' that value goes to buy_otrsaldoajustado. The rate > 0 test keeps this from dividing
            ' by zero.
            Totalfinalcasomonedacambio = My_Formati(Totalfinalcasomonedacambio / CDbl(txttasacambio.Text), decTot, 0)
            ' The paid amount is converted the same way and goes to buy_pagado, but only the
            ' INSERT writes that column.
            Montopagadodeuda = My_Formati(Montopagadodeuda / CDbl(txttasacambio.Text), decTot, 0)


        End If

        'Evaluar si se esta almacenando una compra que esta en modo de Preparacion de Pedido***
        Dim hasforma As Short = 0

        ' The comparison is exact, including the accent, so renaming the combo item turns hasforma
        ' into 0. hasforma becomes the first of ten pipe-separated flags, e.g.
        ' "1|0|0|0|0|0|0|0|0|0", stored in buy_enterprise.
        If cmbprotocolo.Text = "Recepción previa" Then

            hasforma = 1

        End If

        '-09  Protocolo de Compra *******************
        Dim Xprotocolo As String = CInt(hasforma) & "|0|0|0|0|0|0|0|0|0"


        If nuevo = True Then

            ' A new purchase gets its code from AumentarNumbers("f"c). That code replaces the
            ' argument and is used both as buy_codigo and as the name of the item file.
            nudatosid = CStr(Clinicas.AumentarNumbers("f"c))

            ' This is the local INSERT. Buy_desc5 to buy_desc9 are written as 0 here, although the
            ' UPDATE fills them from the txtdescuentog labels. Buy_baseimport receives txtigtf in
            ' both statements.
            Dim ingreso As String = "INSERT INTO lista_compras" & _
                "(buy_codigo,buy_fecha,buy_fechaa," & _
                "buy_numerof,buy_ncontrol," & _
                "buy_idprov,buy_provnombre," & _
                "buy_provrif,buy_fechavence," & _
                "Buy_moneda,Buy_desc1,Buy_desc2," & _
                "Buy_desc3,Buy_desc4,Buy_desc5,buy_desc6,buy_desc7,buy_desc8,buy_desc9," & _
                "buy_basea1,Buy_flete1,Buy_flete2,Buy_flete3,Buy_flete4,Buy_flete5,Buy_flete6,Buy_flete7,Buy_flete8," & _
                "Buy_status,Buy_cif,Buy_tot1,Buy_baseimport,Buy_baseivaimport,buy_enterprise,buy_define,Buy_conforma,buy_calcul,Buy_total,buy_usuario,buy_equipo,buy_pagado,buy_doc," & _
                "buy_ambito,buy_tipo,buy_numeroafec,buy_numerovinculo,Buy_indirects,buy_tasacambio,buy_otrsaldoajustado) " & _
                "VALUES('" & nudatosid & "','" & FechaFormatedYMD(txtdateemite.Text) & "','" & FechaFormatedYMD(txtdateaplica.Text) & "','" & MySqlHelper.EscapeString(txtnumfac.Text) & "','" & MySqlHelper.EscapeString(txtcontrol.Text) & "'," & _
                Val(txtidprov.Text) & ",'" & MySqlHelper.EscapeString(txtprov.Text.ToUpper) & "','" & MySqlHelper.EscapeString(txtrifprov.Text) & "','" & _
                FechaFormatedYMD(txtdatevence.Text) & "'," & Clinicas.DevMonedaID(cmbtipomenda.Text) & "," & _
                PrepararMontosDBLparaDB(CDbl(txtdesc1.Text)) & "," & PrepararMontosDBLparaDB(CDbl(txtdesc2.Text)) & "," & PrepararMontosDBLparaDB(CDbl(txtdesc3.Text)) & "," & PrepararMontosDBLparaDB(CDbl(txtrec.Text)) & _
                ",0,0,0,0,0," & _
                PrepararMontosDBLparaDB(CDbl(txtprobase.Text)) & "," & PrepararMontosDBLparaDB(CDbl(txtflt.Text)) & "," & PrepararMontosDBLparaDB(CDbl(txtotr.Text)) & "," & PrepararMontosDBLparaDB(CDbl(txtfl1.Text)) & "," & PrepararMontosDBLparaDB(CDbl(txtfl2.Text)) & "," & PrepararMontosDBLparaDB(CDbl(txtfletei.Text)) & _
                "," & PrepararMontosDBLparaDB(CDbl(txtnaci.Text)) & "," & PrepararMontosDBLparaDB(CDbl(txtajusti.Text)) & "," & PrepararMontosDBLparaDB(CDbl(txtotri.Text)) & "," & DevSatusCompraINT(Nstatus_X) & ",0,0," & PrepararMontosDBLparaDB(CDbl(txtigtf.Text)) & ",0,'" & Xprotocolo & "'," & DevolverDeudadefineINT(cmbdeudadefine.Text) & ",0," & OrdenID & "," & PrepararMontosDBLparaDB(CStr(TotalAlmacen)) & ",'" & MySqlHelper.EscapeString(UsuarioEnMemoriaTemporal) & "','" & MySqlHelper.EscapeString(Yosoy) & "'," & PrepararMontosDBLparaDB(CStr(Montopagadodeuda)) & "," & Clinicas.TipoDocCompraGastosINT(cmbtipodoc.Text) & "," & LoDevAmbitoINT(cmbambito.Text) & "," & LoDevConditionINT(cmbcondicion.Text) & ",'" & MySqlHelper.EscapeString(txtna.Text) & "','" & MySqlHelper.EscapeString(txtnvinculotne.Text) & "'," & PrepararMontosDBLparaDB(CDbl(txtindirec.Text)) & "," & PrepararMontosDBLparaDB(CDbl(txttasacambio.Text)) & "," & PrepararMontosDBLparaDB(CStr(Totalfinalcasomonedacambio)) & ");"

            ' An import purchase rebuilds the whole INSERT with the same column list. Only the
            ' values for buy_basea1 through Buy_flete8, Buy_cif and Buy_tot1 differ. A change to
            ' any shared column has to be made in both strings, and the value count must match the
            ' column count.
            If LoDevAmbitoINT(cmbambito.Text) = 1 Then

                ingreso = "INSERT INTO lista_compras" & _
                    "(buy_codigo,buy_fecha,buy_fechaa," & _
                    "buy_numerof,buy_ncontrol," & _
                    "buy_idprov,buy_provnombre," & _
                    "buy_provrif,buy_fechavence," & _
                    "Buy_moneda,Buy_desc1,Buy_desc2," & _
                    "Buy_desc3,Buy_desc4,Buy_desc5,buy_desc6,buy_desc7,buy_desc8,buy_desc9," & _
                    "buy_basea1,Buy_flete1,Buy_flete2,Buy_flete3,Buy_flete4,Buy_flete5,Buy_flete6,Buy_flete7,Buy_flete8," & _
                    "Buy_status,Buy_cif,Buy_tot1,Buy_baseimport,Buy_baseivaimport,buy_enterprise,buy_define,Buy_conforma,buy_calcul,Buy_total,buy_usuario,buy_equipo,buy_pagado,buy_doc," & _
                    "buy_ambito,buy_tipo,buy_numeroafec,buy_numerovinculo,Buy_indirects,buy_tasacambio,buy_otrsaldoajustado) " & _
                    "VALUES('" & nudatosid & "','" & FechaFormatedYMD(txtdateemite.Text) & "','" & FechaFormatedYMD(txtdateaplica.Text) & "','" & MySqlHelper.EscapeString(txtnumfac.Text) & "','" & MySqlHelper.EscapeString(txtcontrol.Text) & "'," & _
                    Val(txtidprov.Text) & ",'" & MySqlHelper.EscapeString(txtprov.Text.ToUpper) & "','" & MySqlHelper.EscapeString(txtrifprov.Text) & "','" & _
                    FechaFormatedYMD(txtdatevence.Text) & "'," & Clinicas.DevMonedaID(cmbtipomenda.Text) & "," & _
                    PrepararMontosDBLparaDB(CDbl(txtdesc1.Text)) & "," & PrepararMontosDBLparaDB(CDbl(txtdesc2.Text)) & "," & PrepararMontosDBLparaDB(CDbl(txtdesc3.Text)) & _
                    "," & PrepararMontosDBLparaDB(CDbl(txtrec.Text)) & ",0,0,0,0,0," & PrepararMontosDBLparaDB(CDbl(txtfobi.Text)) & "," & _
                    PrepararMontosDBLparaDB(CDbl(txtfletei.Text)) & "," & PrepararMontosDBLparaDB(CDbl(txtseguroi.Text)) & "," & PrepararMontosDBLparaDB(CDbl(txtajusti.Text)) & "," & _
                    PrepararMontosDBLparaDB(CDbl(txtotri.Text)) & "," & PrepararMontosDBLparaDB(CDbl(txtderi.Text)) & "," & _
                    PrepararMontosDBLparaDB(CDbl(txtnaci.Text)) & "," & PrepararMontosDBLparaDB(CDbl(txtajus2i.Text)) & "," & PrepararMontosDBLparaDB(CDbl(TextBox4.Text)) & "," & DevSatusCompraINT(Nstatus_X) & "," & _
                    PrepararMontosDBLparaDB(CDbl(txtotr1.Text)) & "," & PrepararMontosDBLparaDB(CDbl(txtotr2.Text)) & "," & PrepararMontosDBLparaDB(CDbl(txtigtf.Text)) & ",0,'" & Xprotocolo & "'," & _
                    DevolverDeudadefineINT(cmbdeudadefine.Text) & ",0," & OrdenID & "," & PrepararMontosDBLparaDB(CStr(TotalAlmacen)) & ",'" & MySqlHelper.EscapeString(UsuarioEnMemoriaTemporal) & "','" & MySqlHelper.EscapeString(Yosoy) & "'," & _
                    PrepararMontosDBLparaDB(CStr(Montopagadodeuda)) & "," & Clinicas.TipoDocCompraGastosINT(cmbtipodoc.Text) & "," & LoDevAmbitoINT(cmbambito.Text) & "," & LoDevConditionINT(cmbcondicion.Text) & ",'" & MySqlHelper.EscapeString(txtna.Text) & "','" & MySqlHelper.EscapeString(txtnvinculotne.Text) & "'," & PrepararMontosDBLparaDB(CDbl(txtindirec.Text)) & "," & PrepararMontosDBLparaDB(CDbl(txttasacambio.Text)) & "," & PrepararMontosDBLparaDB(CStr(Totalfinalcasomonedacambio)) & ");"

            End If

            ' Gap becomes True only when the database write reports success, and the item file is
            ' written only in that case.
            If CrearVarios(ingreso, 0) = True Then
                Gap = True
            End If

        Else

            ' The UPDATE cuts the supplier name to 140 characters and the RIF to 22 and
            ' upper-cases both, which the INSERT does not do. It never sets buy_pagado or
            ' Buy_conforma.
            Dim umode12 As String = "UPDATE lista_compras SET buy_fecha='" & FechaFormatedYMD(txtdateemite.Text) & "',buy_fechaa='" & FechaFormatedYMD(txtdateaplica.Text) & "'," & _
                "buy_numerof='" & MySqlHelper.EscapeString(txtnumfac.Text) & "',buy_ncontrol='" & MySqlHelper.EscapeString(txtcontrol.Text) & "',buy_idprov=" & Val(txtidprov.Text) & "," & _
                "buy_provnombre='" & MySqlHelper.EscapeString(Microsoft.VisualBasic.Left(txtprov.Text.ToUpper, 140)) & "',buy_provrif='" & MySqlHelper.EscapeString(Microsoft.VisualBasic.Left(txtrifprov.Text.ToUpper, 22)) & "',buy_fechavence='" & FechaFormatedYMD(txtdatevence.Text) & "'," & _
                "Buy_moneda=" & Clinicas.DevMonedaID(cmbtipomenda.Text) & "," & _
                "Buy_desc1=" & PrepararMontosDBLparaDB(CStr(CDbl(txtdesc1.Text))) & "," & "Buy_desc2=" & CDbl(txtdesc2.Text) & "," & "Buy_desc3=" & CDbl(txtdesc3.Text) & "," & "Buy_desc4=" & CDbl(txtrec.Text) & "," & _
                "Buy_desc5=" & PrepararMontosDBLparaDB(CStr(CDbl(txtdescuentog1.Text))) & "," & "buy_desc6=" & PrepararMontosDBLparaDB(CStr(CDbl(txtdescuentog2.Text))) & "," & "buy_desc7=" & PrepararMontosDBLparaDB(CStr(CDbl(txtdescuentog3.Text))) & "," & _
                "buy_desc8=" & PrepararMontosDBLparaDB(CStr(CDbl(txtdescuentog4.Text))) & "," & "buy_desc9=" & PrepararMontosDBLparaDB(CStr(CDbl(txtdescuentogex.Text))) & "," & _
                "Buy_total=" & PrepararMontosDBLparaDB(CStr(TotalAlmacen)) & ",buy_usuario='" & MySqlHelper.EscapeString(UsuarioEnMemoriaTemporal) & "',buy_equipo='" & MySqlHelper.EscapeString(Yosoy) & "',buy_doc=" & TipoDocCompraGastosINT(cmbtipodoc.Text) & ",buy_ambito=" & LoDevAmbitoINT(cmbambito.Text) & ",buy_tipo=" & LoDevConditionINT(cmbcondicion.Text) & ",buy_numeroafec='" & MySqlHelper.EscapeString(txtna.Text) & "',buy_numerovinculo='" & MySqlHelper.EscapeString(txtnvinculotne.Text) & "',Buy_indirects=" & PrepararMontosDBLparaDB(CDbl(txtindirec.Text)) & ",buy_tasacambio=" & PrepararMontosDBLparaDB(CDbl(txttasacambio.Text)) & ",buy_otrsaldoajustado=" & PrepararMontosDBLparaDB(CStr(Totalfinalcasomonedacambio)) & ",buy_baseimport=" & PrepararMontosDBLparaDB(CDbl(txtigtf.Text)) & ",buy_enterprise='" & Xprotocolo & "',buy_define=" & DevolverDeudadefineINT(cmbdeudadefine.Text) & ",buy_calcul=" & OrdenID & ",Buy_status=" & DevSatusCompraINT(Nstatus_X) & ""

            ' For a local purchase the import-only columns are written as 0, so switching a
            ' purchase from import to local clears them.
            Dim segundoMode0 As String = ",buy_basea1=" & PrepararMontosDBLparaDB(CDbl(txtprobase.Text)) & "," & _
                 "Buy_flete1=" & PrepararMontosDBLparaDB(CDbl(txtflt.Text)) & "," & "Buy_flete2=" & PrepararMontosDBLparaDB(CDbl(txtotr.Text)) & "," & "Buy_flete3=" & PrepararMontosDBLparaDB(CDbl(txtfl1.Text)) & "," & _
                 "Buy_flete4=" & PrepararMontosDBLparaDB(CDbl(txtfl2.Text)) & ",Buy_flete5=0,Buy_flete6=0,Buy_flete7=0,Buy_flete8=0,Buy_cif=0,Buy_tot1=0,Buy_baseivaimport=0"

            ' Ambito 1 replaces the whole second part with the import fields, and
            ' Buy_baseivaimport stays 0 in both cases.
            If LoDevAmbitoINT(cmbambito.Text) = 1 Then

                segundoMode0 = ",buy_basea1=" & PrepararMontosDBLparaDB(CDbl(txtfobi.Text)) & "," & _
                "Buy_flete1=" & PrepararMontosDBLparaDB(CDbl(txtfletei.Text)) & "," & "Buy_flete2=" & PrepararMontosDBLparaDB(CDbl(txtseguroi.Text)) & "," & "Buy_flete3=" & PrepararMontosDBLparaDB(CDbl(txtajusti.Text)) & "," & _
                "Buy_flete4=" & PrepararMontosDBLparaDB(CDbl(txtotri.Text)) & "," & "Buy_flete5=" & PrepararMontosDBLparaDB(CDbl(txtderi.Text)) & "," & "Buy_flete6=" & PrepararMontosDBLparaDB(CDbl(txtnaci.Text)) & _
                "," & "Buy_flete7=" & PrepararMontosDBLparaDB(CDbl(txtajus2i.Text)) & "," & "Buy_flete8=" & PrepararMontosDBLparaDB(CDbl(TextBox4.Text)) & "," & "Buy_cif=" & PrepararMontosDBLparaDB(CDbl(txtotr1.Text)) & "," & _
                "Buy_tot1=" & PrepararMontosDBLparaDB(CDbl(txtotr2.Text)) & ",Buy_baseivaimport=0"

            End If


            ' The row is matched on buy_codigo as a quoted string, so nudatosid must be exactly
            ' the stored code.
            If CrearVarios(umode12 & segundoMode0 & " where buy_codigo='" & nudatosid & "';", 0) = True Then

                Gap = True

            End If


        End If

        Me.lblcompran.Text = nudatosid


        ' A failure to write the file only shows a message. The return value still reports the
        ' database write alone.
        If LimitarEdit = False Then 'Cuando limitar edit es true esta intentando ordenar por fecha distinto ***
            If Gap = True Then

                If GuardaCompraDatos(nudatosid) = False Then


                    MsgBox("¡No se puede almacenar esta compra en la Ruta Principal!", MsgBoxStyle.Exclamation, "Error de Ruta Principal")


                End If

            End If
        End If


        AlmacenarCompra = Gap

    End Function



    ''' <summary>
    ''' Writes every db3 row to RutaMain + EmpFolder + "Servicios\&lt;nfile&gt;.dat", one line per
    ''' row, with a tab after each cell including the last. OpenMode.Output replaces any existing
    ''' file.
    ''' </summary>
    Public Function GuardaCompraDatos(ByVal nfile As String) As Boolean

        Dim ArchivoRaiz As String = Clinicas.RutaMain.ToString & Clinicas.EmpFolder & "Servicios\" & nfile & ".dat"

        Try

            ' File number 1 is fixed, so if it is already open elsewhere, FileOpen throws and the
            ' function returns False.
            FileOpen(1, ArchivoRaiz, OpenMode.Output)

            Dim c As Integer
            Dim r As Integer

            Dim vblinea2 As New Text.StringBuilder


            ' When the grid allows adding rows, Rows.Count includes the new-row placeholder, which
            ' would be written as a line of empty fields.
            For c = 0 To Me.db3.Rows.Count - 1

                vblinea2.Length = 0

                For r = 0 To Me.db3.Columns.Count - 1

                    ' DataGridView.Item takes (column, row), so r walks the columns and c walks
                    ' the rows, whatever the names suggest.
                    vblinea2.Append(db3.Item(r, c).Value & vbTab)


                Next

                PrintLine(1, vblinea2.ToString)


            Next


            FileClose(1)

            Return True

        Catch ex As Exception

            ' The file is closed here as well so that number 1 is freed for the next call after a
            ' failed write.
            FileClose(1)

            Return False

        End Try


    End Function


End Class
