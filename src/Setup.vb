Imports MySql.Data.MySqlClient

''' <summary>
''' General configuration. The global tabs show and save the company's row of fijos (hdecov 10),
''' which CargarSetupValues loads for the whole program; the local tabs this station's row of
''' conflocal, which CONF_LOCAL_OPEN loads; the Correlativos tab the document numbers of correlos
''' (one letter a document, see AumentarNumbers); the mail server the file that Correo keeps. The
''' values come locked: "Modificar Valores" unlocks them, "Guardar los Cambios y Salir" writes them
''' and loads them again. The counters are only shown: the tab sends their changes to the partner
''' support panel.
''' </summary>
Partial Class Setup

    ' Control and column of each global setting (fijos).
    Private Function Globales() As Object()()
        ' Each pair is {control, column of fijos}. The same list drives reading (Poner), saving
        ' (Tomar into the UPDATE) and locking (Bloquear), so a new setting needs one entry here
        ' plus its column. The column names are joined into the SQL text, so they must be literal
        ' column names.
        Return {
            New Object() {txtnameenpresa, "hempresaf"}, New Object() {txtrifempresa, "hregistro"}, New Object() {txtdireccione, "hdireccion"},
            New Object() {txttelefonoe, "htelefono"}, New Object() {txtotrose, "hotros"}, New Object() {TxtCodeUniqEmpresa, "hback4"},
            New Object() {TxtmensajeFacturayNotas, "hmensaje1"}, New Object() {txtmensajepresup, "hmensaje2"}, New Object() {txtMensajeGuiaDespacho, "hamensaje3"},
            New Object() {TxtMensajeInAlldocsFiscales, "hmenfiscal1"}, New Object() {TxtMensajeINAlldocs, "hmenfiscal2"},
            New Object() {TxtGarantia, "hmonsim"}, New Object() {cmbmoneda, "hfmone1"},
            New Object() {txtiva1, "hiva1"}, New Object() {txtiva2, "hiva2"}, New Object() {txtiva3, "hiva3"}, New Object() {TxtUnidadTributaria, "hiva4"},
            New Object() {txtmireten, "hivareten"}, New Object() {txtmax1, "hvmone2"}, New Object() {txtmax2, "hvmone3"},
            New Object() {txtdescuento, "hmasdesc"}, New Object() {Nutotales, "hndect"}, New Object() {nmaxdocs, "hse9"}, New Object() {nsobregiro1, "hinv17"},
            New Object() {cmbuseriva, "htipocontribuye"}, New Object() {CmbCreditLimit, "hinv8"}, New Object() {cmbcontrasenaitems, "hse1"},
            New Object() {CmbSucursales, "hinv14"}, New Object() {cmbfiliales, "hinv34"},
            New Object() {chkimprimealfinal, "himprire"}, New Object() {chkexigevende, "hvende"}, New Object() {chkempty1, "hvacio1"},
            New Object() {ChkMultiDctos, "hinv28"}, New Object() {chkpreciossiniva, "hinv1"}, New Object() {chkrefeshow, "hinv2"},
            New Object() {chkexigirseriales, "hinv3"}, New Object() {chkimpuesto, "hinv4"}, New Object() {chkduplicatecode, "hinv5"},
            New Object() {chkservicios, "hinv6"}, New Object() {chkmenos, "hinv9"}, New Object() {chkpvp2, "hinv10"}, New Object() {chkexigecliente, "hinv11"},
            New Object() {chkmarcashow, "hinv12"}, New Object() {chkventasbajocosto, "hinv13"}, New Object() {chkenddays, "hinv15"},
            New Object() {chkfacturaaterceros, "hinv16"}, New Object() {chkagrupados, "hinv18"}, New Object() {chkSiPvpOtra, "hinv19"},
            New Object() {chkaplicarbloqueocompras, "hinv21"}, New Object() {chkclavecompras, "hinv22"}, New Object() {chklotesinsecuencia, "hinv23"},
            New Object() {chktasacambioprod, "hinv25"}, New Object() {ChkMenuTactil, "hinv29"}, New Object() {ChKCuentasenDivisas, "hinv30"},
            New Object() {chkexigirpiezasinproducts, "hinv32"}, New Object() {ChkCaptahuella, "hinv35"}, New Object() {chkExigeRefPaysAll, "hback3"},
            New Object() {chkdescuentos, "hse2"}, New Object() {chkpediracc, "hse4"}, New Object() {chkparkingctrl, "hse5"}, New Object() {ChkSmsCheck, "hse7"},
            New Object() {chknte, "hse8"}, New Object() {chkCambioVuelto, "hback1"}, New Object() {chkenviar, "hinter"}, New Object() {chkenviainicio, "hinter2"},
            New Object() {chkenviafinal, "hinter3"}, New Object() {chkvpos, "hsilotes"}}
    End Function

    ' Control and column of each setting of this station (conflocal).
    Private Function Locales() As Object()()
        ' Same shape for conflocal. These names also become the column list of the INSERT and of
        ' its ON DUPLICATE KEY UPDATE.
        Return {
            New Object() {cmfacturaaqui, "cimpfact"}, New Object() {txtimpresorafact, "ctipofact"}, New Object() {nucopiafact, "cncopias1"},
            New Object() {cmborden, "cimporde"}, New Object() {txtimpresoraorden, "ctipoorde"}, New Object() {nuordene, "cncopias2"},
            New Object() {cmbguiatraslado, "cimpguia"}, New Object() {txtimpresoratraslado, "ctipoguia"}, New Object() {cmbpedido, "cimppedi"},
            New Object() {txtimpresorapedi, "ctipopedi"}, New Object() {CmbpresuModelo, "cimppres"}, New Object() {cmbrecip, "cimpreci"},
            New Object() {cmbtiporecibos, "ctiporecibo"}, New Object() {CmbOrdenCompra, "ctipoordencompra"}, New Object() {Txtpuertoprinter, "cpfpuerto"},
            New Object() {TxtfiscalIP, "cipfollow"}, New Object() {txtpuertogaveta, "cgavpuerto"}, New Object() {cmbgavetamodelo, "cgavtipo"},
            New Object() {txtpuertodisplay, "cdispuerto"}, New Object() {cmbdisplay, "cdistipo"}, New Object() {CmbLectorHuellas, "chuellastipo"},
            New Object() {TxtCajaLocal, "cnombrecaja"}, New Object() {chkstartday, "cclavebeginday"}, New Object() {chkeste1, "cstartempresa"},
            New Object() {chknomasclave, "cwhitoutsafe"}}
    End Function

    ' The counters of the Correlativos tab, in the order of their letters.
    Private Const LetrasCorrelativos As String = "abcdefghijklmnñopqrs"
    ''' <summary>
    ''' Box i shows the counter of letter i of LetrasCorrelativos. Both hold 20 entries, so both
    ''' must change together.
    ''' </summary>
    Private Function Correlativos() As TextBox()
        Return {txtfacn, txtnotafn, txtdebfn, TxtNotadeentrega, txtformafn, TxtNumcompras, txtrecibefn, txtpresfn, txtpedidos, txtventafn,
                txttiquetepos, txttrasfn, txtajustafn, txtordencfn, txthojaserfn, txtlistadespfn, txtinternofn, txtguiadespacho, txtcongnaciones, txtrecepcionmercancia}
    End Function

    ' Settings typed as numbers, and combo boxes that keep the position of the choice.
    Private Function Numericos() As Control()
        ' These boxes are read with CDbl when saving, and saving is refused while any of them is
        ' not numeric. txtmailport is not in Globales or Locales, so here it is only validated;
        ' its value travels in the mail string.
        Return {txtiva1, txtiva2, txtiva3, TxtUnidadTributaria, txtmireten, txtmax1, txtmax2, TxtCodeUniqEmpresa, txtmailport}
    End Function
    ''' <summary>
    ''' For these combos the stored number is SelectedIndex, so the order of items added in
    ''' Setup_Load defines the meaning: for example, CmbCreditLimit 2 means a limit in Monex1.
    ''' </summary>
    Private Function PorPosicion() As Control()
        Return {cmbuseriva, CmbCreditLimit, cmbcontrasenaitems, CmbSucursales, cmbfiliales}
    End Function

    Private Sub Setup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim listas As New Prod_listados
        ' The combos are filled before LeerValores runs. Poner selects by index and would leave an
        ' empty combo with no selection.
        listas.Country_list_integred(cmbcountry)
        cmbuseriva.Items.AddRange({"Contribuyente Ordinario", "Contribuyente Especial"})
        CmbCreditLimit.Items.AddRange({"Sin límite de crédito", "Límite en " & Mone.ToString, "Límite en " & Monex1.ToString, "Límite en " & Monex2.ToString})
        cmbcontrasenaitems.Items.AddRange({"Sin contraseña", "Exigir contraseña"})
        CmbSucursales.Items.AddRange({"No usar sucursales", "Usar sucursales"})
        cmbfiliales.Items.AddRange({"No usar empresas filiales", "Usar empresas filiales"})
        ' One currency symbol is collected per integrated country, without repeats. cmbmoneda is
        ' not a position combo, so its text is what gets stored.
        For Each pais As String In cmbcountry.Items
            Dim moneda As String = listas.Dev_Data_Integrated_Countries(listas.Dev_Code_Countries_IntegratedINT(pais)).monedaSimboloCortoPaisSTR
            If Not cmbmoneda.Items.Contains(moneda) Then cmbmoneda.Items.Add(moneda)
        Next
        For Each combo As ComboBox In {cmfacturaaqui, cmfacturaaquiAlterna}
            combo.Items.AddRange({"Forma Libre Carta", "Forma Libre Vertical Doble", "Forma Libre Horizontal Doble", "Forma Libre Moderna", "Documento Virtual en PDF"})
        Next
        cmfacturaaqui.Items.Add("Factura Digital")
        ' The fiscal printers that Fiscales both queries (Get_FuncionesPF) and invoices on
        ' (Set_FacturarPF), by the names it dispatches on.
        For Each modelo As String In {"BIXOLON SRP-280", "BIXOLON SRP-350", "BIXOLON SRP-812", "ACLAS PP9", "ACLAS PP9 PLUS", "OKI", "Dascom Tally 1125",
                                      "Dascom Tally 1140", "Dascom DT230", "Custom Kube", "HKA 112", "HKA 80", "HKA 20", "Pantum 3100DL",
                                      "STAR HSP7000", "PNP PFII 220", "pnpd DT01", "PNP PFII 300", "Rigazsa", "Bematech MP-2100", "Bematech MP-4000",
                                      "Solux SX-MP-4200", "Vmax 580", "Vmax ISC-880", "Vmax Toshiba 6145", "Vmax 801",
                                      "Sewoo SLK-TS400FP", "Sewoo SLK-T212FP", "Devtech DTP-80I", "LANNEREL R1"}
            ' These combos store text, so the saved value is the prefix plus the model, e.g.
            ' "Impresora Fiscal HKA 80".
            cmfacturaaqui.Items.Add("Impresora Fiscal " & modelo)
        Next
        ' The quote layouts that Facturacion.PresupuestoMake prints.
        CmbpresuModelo.Items.AddRange({"Estandar", "Completo", "Ticket", "Ticket Mini"})
        lblmonedaa.Text = Monex1.ToString
        lblmonedab.Text = Monex2.ToString
        Label69.Text = NumVersion
        Me.Location = New Point(4, 6)
        ' Values are shown first and then locked, so the form opens read-only until "Modificar
        ' Valores".
        LeerValores()
        Bloquear(True)
    End Sub

    Private Sub Bloquear(ByVal truep As Boolean)
        ' The company's name and fiscal id stay as registered.
        For Each par As Object() In Globales().Concat(Locales())
            ' Enabled is toggled for every listed control. ReadOnly is toggled only for the other
            ' text boxes, so these two never get it from here.
            CType(par(0), Control).Enabled = Not truep
            If TypeOf par(0) Is TextBox AndAlso par(0) IsNot txtnameenpresa AndAlso par(0) IsNot txtrifempresa Then CType(par(0), TextBox).ReadOnly = truep
        Next
        ' The groups that hold them, and the payment means editor.
        For Each grupo As Control In {g11, G1, G3, G4, Ghuella, GroupBox1, BtnMakeMedios}
            grupo.Enabled = Not truep
        Next
        cmbcountry.Enabled = Not truep
        ' Save is enabled only while unlocked and Modify only while locked, so a save always
        ' follows an unlock.
        tlsave.Enabled = Not truep
        tlmodif.Enabled = truep
    End Sub

    ' Shows the stored values: fijos, the row of this station in conflocal (else the default row
    ' with no name) and the counters.
    Private Sub LeerValores()
        ' When reading fails, the message is shown and the counters and mail settings are still
        ' loaded below.
        Try
            Using cn As MySqlConnection = NuevaConexionDB()
                cn.Open()
                Using cmd As New MySqlCommand("select * from fijos where hdecov=10", cn)
                    Using rd As MySqlDataReader = cmd.ExecuteReader()
                        If rd.Read() Then
                            For Each par As Object() In Globales()
                                Poner(par(0), rd(CStr(par(1))))
                            Next
                            lblbasever.Text = rd("hdbmysqlversion").ToString
                            ' A registration starting with "%" is not shown as stored; RifEmpresa
                            ' is shown instead.
                            If Microsoft.VisualBasic.Left(rd("hregistro").ToString, 1) = "%" Then txtrifempresa.Text = RifEmpresa.ToString
                            Dim codigo As Integer = CInt(Val(rd("hback2").ToString))
                            Dim listas As New Prod_listados
                            ' hback2 holds the numeric country code. An empty value (Val gives 0),
                            ' 0 or 1 falls back to looking up the code from the hcountry text.
                            ' Saving writes both columns.
                            If codigo <= 1 Then codigo = listas.Dev_Code_Countries_IntegratedINT(rd("hcountry").ToString)
                            cmbcountry.Text = listas.Dev_Data_Integrated_Countries(codigo).nombrPaisSTR
                            MostrarPais()
                        End If
                    End Using
                End Using
                ' The default row (empty cequipo) sorts first and this station's row after it.
                ' Each row read overwrites the controls, so the station's values win, and with
                ' only the default row present its values are shown.
                Using cmd As New MySqlCommand("select * from conflocal where cequipo='' or cequipo=@equipo order by cequipo", cn)
                    cmd.Parameters.AddWithValue("@equipo", YoSoy)
                    Using rd As MySqlDataReader = cmd.ExecuteReader()
                        While rd.Read()
                            For Each par As Object() In Locales()
                                Poner(par(0), rd(CStr(par(1))))
                            Next
                        End While
                    End Using
                End Using
            End Using
        Catch ex As Exception
            MsgBox("¡No se pudo leer la configuración!" & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, "Configuración")
        End Try
        LeerCorrelativos()
        ' The mail server, as Correo keeps it: from|server|port|user|password|to|ssl.
        Dim correo() As String = Split(Replace(New Correo().Open_Correo() & "", "¦", "|"), "|")
        If correo.Length >= 7 Then
            txtfrom.Text = correo(0) : txtstmp.Text = correo(1) : txtmailport.Text = correo(2) : txthostuser.Text = correo(3)
            txthostpassword.Text = correo(4) : txtrecip.Text = correo(5) : chkssl.Checked = Val(correo(6)) <> 0
        End If
    End Sub

    Private Sub LeerCorrelativos()
        Try
            ' Only the first row of correlos is read.
            Using cn As MySqlConnection = NuevaConexionDB(), cmd As New MySqlCommand("select * from correlos limit 1", cn)
                cn.Open()
                Using rd As MySqlDataReader = cmd.ExecuteReader()
                    If rd.Read() Then
                        For i As Integer = 0 To LetrasCorrelativos.Length - 1
                            ' Column number = position of the letter in the full alphabet (which
                            ' includes ñ) plus 1: "a" gives corre1, "ñ" corre15, "s" corre20. A
                            ' NULL column shows 0.
                            Correlativos()(i).Text = Val(rd("corre" & ("abcdefghijklmnñopqrstuvwxyz".IndexOf(LetrasCorrelativos(i)) + 1)).ToString)
                        Next
                    End If
                End Using
            End Using
        Catch ex As Exception
            Errores_locales("SQL", ex.Message, "Leyendo correlativos")
        End Try
    End Sub

    ''' <summary>
    ''' DBNull becomes "" with number 0, and non-numeric text also leaves number 0. A checkbox is
    ''' checked for any non-zero number. A NumericUpDown is clamped: 150 with Maximum 100 shows 100.
    ''' A position combo gets -1 (no selection) when out of range. A numeric box shows the number,
    ''' so "abc" shows 0. Anything else shows the text.
    ''' </summary>
    Private Sub Poner(ByVal ctl As Control, ByVal valor As Object)
        Dim numero As Double = 0
        If IsDBNull(valor) Then valor = "" Else If IsNumeric(valor) Then numero = CDbl(valor)
        If TypeOf ctl Is CheckBox Then
            CType(ctl, CheckBox).Checked = numero <> 0
        ElseIf TypeOf ctl Is NumericUpDown Then
            Dim nu As NumericUpDown = ctl
            nu.Value = Math.Min(nu.Maximum, Math.Max(nu.Minimum, CDec(numero)))
        ElseIf PorPosicion().Contains(ctl) Then
            Dim combo As ComboBox = ctl
            combo.SelectedIndex = If(numero >= 0 And numero < combo.Items.Count, CInt(numero), -1)
        ElseIf Numericos().Contains(ctl) Then
            ctl.Text = numero.ToString
        Else
            ctl.Text = valor.ToString
        End If
    End Sub

    ''' <summary>
    ''' Inverse of Poner. A checkbox gives 1 or 0, and a position combo with no selection is saved
    ''' as 0. CDbl is safe only because tlsave checks Numericos first; any other text is saved
    ''' trimmed.
    ''' </summary>
    Private Function Tomar(ByVal ctl As Control) As Object
        If TypeOf ctl Is CheckBox Then Return If(CType(ctl, CheckBox).Checked, 1, 0)
        If TypeOf ctl Is NumericUpDown Then Return CType(ctl, NumericUpDown).Value
        If PorPosicion().Contains(ctl) Then Return Math.Max(CType(ctl, ComboBox).SelectedIndex, 0)
        If Numericos().Contains(ctl) Then Return CDbl(ctl.Text)
        Return Trim(ctl.Text)
    End Function

    Private Sub MostrarPais()
        Dim listas As New Prod_listados
        ' The country is looked up by the name shown in cmbcountry.
        Dim pais As DataCountryIntegred = listas.Dev_Data_Integrated_Countries(listas.Dev_Code_Countries_IntegratedINT(cmbcountry.Text))
        lblidcountry.Text = pais.codigoNumPaisSTR
        lblelifisc.Text = pais.nombreIdentificaPaisRifNitSTR
        lblmonesimbol1.Text = pais.monedaSimboloCortoPaisSTR
        lbltaxname.Text = pais.nombreIMpuestoSTR
    End Sub

    Private Sub cmbcountry_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbcountry.SelectedIndexChanged
        MostrarPais()
    End Sub

    Private Sub cmbuseriva_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbuseriva.SelectedIndexChanged
        ' A combo with no selection shows 0, matching what Tomar saves.
        lblidcontribuye.Text = Math.Max(cmbuseriva.SelectedIndex, 0)
    End Sub

    Private Sub tlmodif_Click(sender As Object, e As EventArgs) Handles tlmodif.Click
        Bloquear(False)
        txtnameenpresa.Focus()
    End Sub

    Private Sub BtnMakeMedios_Click(sender As Object, e As EventArgs) Handles BtnMakeMedios.Click
        ConfMediosPagos.ShowDialog()
    End Sub

    Private Sub tlexit_Click(sender As Object, e As EventArgs) Handles tlexit.Click
        Close()
    End Sub

    Private Sub tlsave_Click(sender As Object, e As EventArgs) Handles tlsave.Click
        ' Validation runs before any connection is opened, so a bad value writes nothing.
        For Each caja As Control In Numericos()
            If Not IsNumeric(caja.Text) Then
                MsgBox("¡El valor debe ser numérico!", MsgBoxStyle.Exclamation, "Datos incorrectos")
                caja.Focus()
                Exit Sub
            End If
        Next
        Dim listas As New Prod_listados
        ' The country is saved as its short code (hcountry) and numeric code (hback2), which
        ' LeerValores reads back.
        Dim pais As DataCountryIntegred = listas.Dev_Data_Integrated_Countries(listas.Dev_Code_Countries_IntegratedINT(cmbcountry.Text))
        Try
            Using cn As MySqlConnection = NuevaConexionDB()
                cn.Open()
                Using cmd As New MySqlCommand("", cn)
                    Dim campos As New List(Of String)
                    For Each par As Object() In Globales()
                        ' Each parameter is named after its column, e.g. hiva1=@hiva1.
                        campos.Add(par(1) & "=@" & par(1))
                        cmd.Parameters.AddWithValue("@" & par(1), Tomar(par(0)))
                    Next
                    cmd.CommandText = "UPDATE fijos SET " & String.Join(",", campos) & ",hcountry=@hcountry,hback2=@hback2 WHERE hdecov=10"
                    cmd.Parameters.AddWithValue("@hcountry", pais.codigoCortoStrPaisSTR)
                    cmd.Parameters.AddWithValue("@hback2", CInt(pais.codigoNumPaisSTR))
                    cmd.ExecuteNonQuery()
                End Using
                Using cmd As New MySqlCommand("", cn)
                    Dim nombres As New List(Of String), valores As New List(Of String)
                    For Each par As Object() In Locales()
                        nombres.Add(par(1))
                        valores.Add("@" & par(1))
                        cmd.Parameters.AddWithValue("@" & par(1), Tomar(par(0)))
                    Next
                    ' Inserts a row for this station, or on a duplicate key updates every listed
                    ' column with the new values; cequipo is not in the update list. Rows are
                    ' always written under YoSoy, so the default row is never changed here.
                    cmd.CommandText = "INSERT INTO conflocal(cequipo," & String.Join(",", nombres) & ") VALUES(@equipo," & String.Join(",", valores) & ") ON DUPLICATE KEY UPDATE " &
                        String.Join(",", nombres.Select(Function(n) n & "=VALUES(" & n & ")"))
                    cmd.Parameters.AddWithValue("@equipo", YoSoy)
                    cmd.ExecuteNonQuery()
                End Using
            End Using
        Catch ex As Exception
            ' On a database error nothing else is saved or reloaded, and the form stays open and
            ' unlocked.
            MsgBox("¡No se pudo guardar la configuración!" & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, "Configuración")
            Exit Sub
        End Try
        ' Written with "|" in the same field order LeerValores splits. The password is not
        ' trimmed.
        Call New Correo().Save_Correo(String.Join("|", {Trim(txtfrom.Text), Trim(txtstmp.Text), Trim(txtmailport.Text), Trim(txthostuser.Text), txthostpassword.Text,
                                                   Trim(txtrecip.Text), If(chkssl.Checked, "1", "0")}))
        ' Reloading both setups makes the rest of the program use the new values at once.
        CargarSetupValues()
        CONF_LOCAL_OPEN()
        MsgBox("¡Configuración almacenada satisfactoriamente!", MsgBoxStyle.Information, "Configuración")
        Close()
    End Sub
End Class
