' Loads a stored expense by reference into the entry controls, recomputes local-currency costs,
' tax and totals as amounts are typed, decides whether the document goes into the purchase book,
' and prints expense reports. RellenarGasto fills the fields from lista_gastos and then runs
' DeterminaElCambio, PreparaTipoDoc, PreparaCondicion, Sumarcompra and Verificar_legal in that
' order. Sumarcompra is the central recompute, and it ends by calling Verificar_legal. The
' TextChanged handlers call it only while their box has focus, so values the code writes itself do
' not start another recompute. The KeyPress handlers filter amount keys and move focus forward on
' Enter.
Imports MySql.Data.MySqlClient
Imports System
Imports System.Data
Imports Clinicas.modreportes
Imports System.Media
Imports Clinicas.ModFacturacion
Partial Public Class Gastos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when a row with the given reference was found and every control was
    ''' filled. If ConectaLe fails, the function exits before Correcto is set and returns the
    ''' default False. Any exception inside the Try also closes the connection and returns False.
    ''' Only the first returned row is read.
    ''' </summary>
    Private Function RellenarGasto(ByVal idreferencia As String) As Boolean
        Dim Correcto As Boolean
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then Exit Function
        ' MyCommand and MyAdapter are shared objects, so MyData is replaced and the parameter list
        ' is cleared before each query to drop values left by earlier calls.
        MyData = New DataTable
        MyCommand.Connection = CoN
        Correcto = False
        MyCommand.CommandText = "select * from lista_gastos where gref=@gref;"
        MyCommand.Parameters.Clear()
        MyCommand.Parameters.AddWithValue("@gref", idreferencia)
        Try
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            pb1.Maximum = MyData.Rows.Count
            ' The form is cleared before the row count is checked, so an unknown reference leaves
            ' an empty form and a False result.
            LIMPIAR_tODOS()
            If MyData.Rows.Count > 0 Then
                LblCompran.Text = MyData.Rows(0).Item("gref").ToString
                txtdateemite.Text = FechaFormatedCustomFromYMD(MyData.Rows(0).Item("gfecha").ToString)
                txtdatevence.Text = FechaFormatedCustomFromYMD(MyData.Rows(0).Item("gfechavence").ToString)
                ' The applied date is filled from gfecha, the same column as the issue date, not
                ' from a column of its own.
                txtdateaplica.Text = FechaFormatedCustomFromYMD(MyData.Rows(0).Item("gfecha").ToString)
                txtnumfac.Text = MyData.Rows(0).Item("gnumerof").ToString
                txtcontrol.Text = MyData.Rows(0).Item("gncontrol").ToString
                ' Val turns a missing or non-numeric provider id into 0 instead of throwing.
                txtidprov.Text = Val(MyData.Rows(0).Item("gidprov").ToString)
                txtna.Text = MyData.Rows(0).Item("gnafect").ToString
                txtnvinculotne.Text = MyData.Rows(0).Item("gnumerovinculo").ToString
                txtprov.Text = MyData.Rows(0).Item("gprovnombre").ToString.ToUpper()
                txtrifprov.Text = MyData.Rows(0).Item("gprovrif").ToString
                txtdescribo.Text = MyData.Rows(0).Item("gdescribe").ToString
                cmbtipodoc.Text = TipoDocCompraGastosSTR(Val(MyData.Rows(0).Item("gnota").ToString))
                cmbtipomenda.Text = DevMonedaSTR(Val(MyData.Rows(0).Item("gmoneda").ToString))
                lblformat.Text = cmbtipomenda.Text
                ' IGTF is formatted with flag 0, while the other amounts use flag 1.
                txtigtf.Text = My_Formati(MyData.Rows(0).Item("gigtf").ToString, decTot, 0)
                ' CDbl throws on an empty or non-numeric rate; the Catch then turns the whole load
                ' into a False result.
                txttasacambio.Text = CDbl(MyData.Rows(0).Item("gtasacambio").ToString)
                txtpercibido.Text = My_Formati(MyData.Rows(0).Item("gpercibido").ToString, decTot, 1)
                txtbase1.Text = My_Formati(MyData.Rows(0).Item("gb1").ToString, decTot, 1)
                lbli1.Text = My_Formati(MyData.Rows(0).Item("gbiva1").ToString, decTot, 1)
                txtbase2.Text = My_Formati(MyData.Rows(0).Item("gb2").ToString, decTot, 1)
                lbli2.Text = My_Formati(MyData.Rows(0).Item("gbiva2").ToString, decTot, 1)
                txtbase3.Text = My_Formati(MyData.Rows(0).Item("gb3").ToString, decTot, 1)
                ' The formatted value is not stored here; lbli3, like lbli1 and lbli2, is
                ' recomputed by the Sumarcompra call at the end of this block.
                My_Formati(MyData.Rows(0).Item("gbiva3").ToString, decTot, 1)
                txtexento.Text = My_Formati(MyData.Rows(0).Item("gbex").ToString, decTot, 1)
                ' Passes the four stored rates to RellenarIva as doubles; a non-numeric value in
                ' any of them throws into the Catch.
                RellenarIva(CDbl(MyData.Rows(0).Item("gvaliv1").ToString), CDbl(MyData.Rows(0).Item("gvaliv2").ToString), CDbl(MyData.Rows(0).Item("gvaliv3").ToString), CDbl(MyData.Rows(0).Item("gvaliv4").ToString))
                ' This copies the total as it stands before the recompute; Sumarcompra refreshes
                ' both labels later in the load.
                lbltotal1clon.Text = lbltotalGasto.Text
                lblpagadodeuda.Text = My_Formati(MyData.Rows(0).Item("gpagado").ToString, decTot, 1)
                cmbcondicion.Text = LoDevConditionSTR(Val(MyData.Rows(0).Item("gtipo").ToString))
                cmbgastos.Text = MyData.Rows(0).Item("gstatus").ToString
                ' The stored 0 or 1 is used directly as a CheckState value, giving Unchecked or
                ' Checked.
                chknodeducible.CheckState = Val(MyData.Rows(0).Item("g_flete2").ToString)
                ' Only codes 0 to 2 have captions; any other code leaves the combo as
                ' LIMPIAR_tODOS left it.
                Select Case Val(MyData.Rows(0).Item("gintro").ToString)
                    Case 0
                        cmbcaracteristicas.Text = "Forma Libre"
                    Case 1
                        cmbcaracteristicas.Text = "Maquina Fiscal"
                    Case 2
                        cmbcaracteristicas.Text = "Documento Manual"
                End Select
                LblPedidoE.Text = Val(MyData.Rows(0).Item("bpagoscode").ToString)
                TlSeePayWay.Enabled = False
                ' The edit, delete and payment buttons stay disabled only when both the reference
                ' is empty and the total compares equal to zero.
                If LblCompran.Text = "" And lbltotalGasto.Text = 0 Then
                    tledit.Enabled = False
                    tlkill.Enabled = False
                Else
                    tledit.Enabled = True
                    tlkill.Enabled = True
                    TlSeePayWay.Enabled = True
                End If
                ' The stored fiscal flag is shown only briefly, because Verificar_legal below
                ' resets chkentra from the current field values.
                chkentra.CheckState = Val(MyData.Rows(0).Item("gfiscal").ToString)
                ' These calls depend on the fields filled above. PreparaTipoDoc itself calls
                ' LockControlsbyIva and Sumarcompra, so the totals are computed twice during a
                ' load.
                DeterminaElCambio()
                PreparaTipoDoc()
                PreparaCondicion()
                TabControl1.SelectTab(1)
                Sumarcompra()
                Verificar_legal()
                Correcto = True
            End If
            ' The connection is closed on success and on the no-row path; the Catch closes it on
            ' failure.
            CN_Close(CoN)
            Return Correcto
        Catch ex As Exception
            CN_Close(CoN)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Enter in the provider name moves on to the document type.
    ''' </summary>
    Private Sub Txtprov_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtprov.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            cmbtipodoc.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Enter in the RIF moves on to the provider name.
    ''' </summary>
    Private Sub Txtrifprov_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtrifprov.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            txtprov.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Blank or non-numeric inputs are first forced to 0, so the implicit string-to-number
    ''' arithmetic below cannot throw on them.
    ''' </summary>
    Private Sub Sumarcompra()
        If IsNumeric(txtbase1.Text) = False Then txtbase1.Text = 0
        If IsNumeric(txtbase2.Text) = False Then txtbase2.Text = 0
        If IsNumeric(txtbase3.Text) = False Then txtbase3.Text = 0
        If IsNumeric(txtexento.Text) = False Then txtexento.Text = 0
        If IsNumeric(txttasacambio.Text) = False Then txttasacambio.Text = 0
        If IsNumeric(txtpercibido.Text) = False Then txtpercibido.Text = 0
        If IsNumeric(txtigtf.Text) = False Then txtigtf.Text = 0


        Dim Ivafra As Double
        Dim percen As Double
        ' When the document currency is the local one (Mone), amounts are copied unchanged.
        ' Otherwise each one is multiplied by the exchange rate; for example, a base of 100 at a
        ' rate of 36.5 gives a local cost of 3650.
        If cmbtipomenda.Text = Mone.ToString Then
                lblpcosto1.Text = My_Formati(txtbase1.Text, decTot, 1)
                lblpcosto2.Text = My_Formati(txtbase2.Text, decTot, 1)
                lblpcosto3.Text = My_Formati(txtbase3.Text, decTot, 1)
                lblpcostoexento.Text = My_Formati(txtexento.Text, decTot, 1)
                lblpcostopercibido.Text = My_Formati(txtpercibido.Text, decTot, 1)
        Else
                lblpcosto1.Text = My_Formati(txtbase1.Text * txttasacambio.Text, decTot, 1)
                lblpcosto2.Text = My_Formati(txtbase2.Text * txttasacambio.Text, decTot, 1)
                lblpcosto3.Text = My_Formati(txtbase3.Text * txttasacambio.Text, decTot, 1)
                lblpcostoexento.Text = My_Formati(txtexento.Text * txttasacambio.Text, decTot, 1)
                lblpcostopercibido.Text = My_Formati(txtpercibido.Text * txttasacambio.Text, decTot, 1)
        End If
        ' IGTF is added as typed and is never multiplied by the exchange rate.
        lblpigtf.Text = My_Formati(txtigtf.Text, decTot, 1)

        ' Each band's tax is its local cost times LocalIva for that band, divided by 100. For
        ' example, 3650 at a rate of 16 gives 584.
        lbli1.Text = My_Formati((lblpcosto1.Text * Format(LocalIva(0), "00.00")) / 100, decTot, 1)
        lbli2.Text = My_Formati((lblpcosto2.Text * Format(LocalIva(1), "00.00")) / 100, decTot, 1)
        lbli3.Text = My_Formati((lblpcosto3.Text * Format(LocalIva(2), "00.00")) / 100, decTot, 1)

        ' The cost sum covers the three taxable bases, the exempt amount and the perceived amount,
        ' while the tax sum adds IGTF to the three band taxes.
        percen = CDbl(lblpcosto1.Text) + CDbl(lblpcosto2.Text) + CDbl(lblpcosto3.Text) + CDbl(lblpcostoexento.Text) + CDbl(lblpcostopercibido.Text)
        Ivafra = CDbl(lbli1.Text) + CDbl(lbli2.Text) + CDbl(lbli3.Text) + CDbl(lblpigtf.Text)

        ' Worked total: a base of 3650 plus tax of 584 plus an IGTF of 10, with nothing exempt or
        ' perceived, gives 4244.
        lbltotalGasto.Text = My_Formati(percen + Ivafra, decTot, 1)

        lbltotal1clon.Text = lbltotalGasto.Text

        ' The purchase-book check runs after every recompute, so qualification follows the total
        ' as it changes.
        Verificar_legal()


        LblClonInformation.Text = Mone.ToString & " " & My_Formati(lbltotalGasto.Text, decTot, 1)

        ' When no exchange rate was entered, the conversion uses the collection rate of Monex1
        ' returned by DevMonedaValorcambioDeCobroDBL.
        If IsNumeric(txttasacambio.Text) = False Then txttasacambio.Text = 0
        Dim ValCambio As Double = txttasacambio.Text
        If ValCambio = 0 Then ValCambio = DevMonedaValorcambioDeCobroDBL(Monex1.ToString)
        ' The second-currency label is updated only when PvpEnOtraMOneda is set; otherwise it
        ' keeps its previous text.
        If PvpEnOtraMOneda Then
            LblOtherMOney.Text = Monex1.ToString & " " & My_Formati(PriceInDifMoneyDownS(lbltotalGasto.Text, ValCambio), decTot, 1)
        End If

    End Sub
    ''' <summary>
    ''' Starts from "not in the purchase book" (unchecked, blue) and exits at the first missing
    ''' requirement, leaving that state. A qualifying document needs a name of at least 2
    ''' characters, a RIF of at least 5, a non-zero total and a characteristic. Types 0, 1 and 4
    ''' also need their number fields; every other type never qualifies.
    ''' </summary>
    Sub Verificar_legal()
        chkentra.CheckState = CheckState.Unchecked
        Label6.Text = "¡No Ingresa al Libro de Compras!"
        Label6.ForeColor = Color.Blue
        If txtprov.Text.Length < 2 Then Exit Sub
        If txtrifprov.Text.Length < 5 Then Exit Sub
        If lbltotalGasto.Text = 0 Then Exit Sub
        If cmbcaracteristicas.Text = "" Then Exit Sub
        ' Type 0 needs the document number and the control number.
        If cmbtipodoc.Text = TipoDocCompraGastosSTR(0) Then
            If txtnumfac.Text = "" Then Exit Sub
            If txtcontrol.Text = "" Then Exit Sub

            Label6.Text = "¡Ingresa al Libro de Compras!"
            Label6.ForeColor = Color.Red
            chkentra.CheckState = CheckState.Checked

        ElseIf cmbtipodoc.Text = TipoDocCompraGastosSTR(1) Then
            If txtnumfac.Text = "" Then Exit Sub
            If txtcontrol.Text = "" Then Exit Sub
            If txtna.Text = "" Then Exit Sub

            Label6.Text = "¡Ingresa al Libro de Compras!"
            Label6.ForeColor = Color.Red
            chkentra.CheckState = CheckState.Checked

        ElseIf cmbtipodoc.Text = TipoDocCompraGastosSTR(4) Then
            If txtnumfac.Text = "" Then Exit Sub
            If txtcontrol.Text = "" Then Exit Sub
            If txtna.Text = "" Then Exit Sub

            Label6.Text = "¡Ingresa al Libro de Compras!"
            Label6.ForeColor = Color.Red
            chkentra.CheckState = CheckState.Checked
        End If
    End Sub

    ''' <summary>
    ''' Each amount box recomputes only while it has focus, so text set by the code, such as the 0
    ''' written by Sumarcompra, does not re-enter Sumarcompra.
    ''' </summary>
    Private Sub Txtbase1_TextChanged(sender As Object, e As EventArgs) Handles txtbase1.TextChanged
        If txtbase1.Focused = False Then Exit Sub
        Sumarcompra()
    End Sub
    Private Sub Txtbase2_TextChanged(sender As Object, e As EventArgs) Handles txtbase2.TextChanged
        If txtbase2.Focused = False Then Exit Sub
        Sumarcompra()
    End Sub
    Private Sub Txtbase3_TextChanged(sender As Object, e As EventArgs) Handles txtbase3.TextChanged
        If txtbase3.Focused = False Then Exit Sub
        Sumarcompra()
    End Sub
    Private Sub Txtexento_TextChanged(sender As Object, e As EventArgs) Handles txtexento.TextChanged
        If txtexento.Focused = False Then Exit Sub
        Sumarcompra()
    End Sub
    Private Sub Txtpercibido_TextChanged(sender As Object, e As EventArgs) Handles txtpercibido.TextChanged
        If txtpercibido.Focused = False Then Exit Sub
        Sumarcompra()
    End Sub
    Private Sub Txtigtf_TextChanged(sender As Object, e As EventArgs) Handles txtigtf.TextChanged
        If txtigtf.Focused = False Then Exit Sub
        Sumarcompra()
    End Sub

    ''' <summary>
    ''' A period or comma is first passed through Cambiadecimales. Any key other than digits,
    ''' backspace, Enter and the two separators is overwritten so it never reaches the box. Enter
    ''' then moves on to the next base.
    ''' </summary>
    Private Sub Txtbase1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtbase1.KeyPress
        If CBool(InStr(1, ".,", e.KeyChar)) Then
            e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        End If
        Select Case e.KeyChar
            Case "0" To "9", vbBack, vbCr, ",", "."
            Case Else
                e.KeyChar = ""
        End Select
        If e.KeyChar = ChrW(Keys.Enter) Then
            txtbase2.Focus()
        End If
    End Sub
    Private Sub Txtbase2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtbase2.KeyPress
        If CBool(InStr(1, ".,", e.KeyChar)) Then
            e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        End If
        Select Case e.KeyChar
            Case "0" To "9", vbBack, vbCr, ",", "."
            Case Else
                e.KeyChar = ""
        End Select
        If e.KeyChar = ChrW(Keys.Enter) Then
            txtbase3.Focus()
        End If
    End Sub
    Private Sub Txtbase3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtbase3.KeyPress
        If CBool(InStr(1, ".,", e.KeyChar)) Then
            e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        End If
        Select Case e.KeyChar
            Case "0" To "9", vbBack, vbCr, ",", "."
            Case Else
                e.KeyChar = ""
        End Select
        If e.KeyChar = ChrW(Keys.Enter) Then
            txtexento.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Enter goes to the perceived amount only when that box is editable, which LockControlsbyIva
    ''' decides from the document type.
    ''' </summary>
    Private Sub Txtexento_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtexento.KeyPress
        If CBool(InStr(1, ".,", e.KeyChar)) Then
            e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        End If
        Select Case e.KeyChar
            Case "0" To "9", vbBack, vbCr, ",", "."
            Case Else
                e.KeyChar = ""
        End Select
        If e.KeyChar = ChrW(Keys.Enter) Then
            If txtpercibido.ReadOnly = False Then
                txtpercibido.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enter moves on to IGTF only when IGTF is editable.
    ''' </summary>
    Private Sub Txtpercibido_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtpercibido.KeyPress
        If CBool(InStr(1, ".,", e.KeyChar)) Then
            e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        End If
        Select Case e.KeyChar
            Case "0" To "9", vbBack, vbCr, ",", "."
            Case Else
                e.KeyChar = ""
        End Select
        If e.KeyChar = ChrW(Keys.Enter) Then
            If txtigtf.ReadOnly = False Then
                txtigtf.Focus()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Last box in the entry chain, so it filters keys but does not move focus on Enter.
    ''' </summary>
    Private Sub Txtigtf_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtigtf.KeyPress
        If CBool(InStr(1, ".,", e.KeyChar)) Then
            e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        End If
        Select Case e.KeyChar
            Case "0" To "9", vbBack, vbCr, ",", "."
            Case Else
                e.KeyChar = ""
        End Select
    End Sub
    ''' <summary>
    ''' Selects the report with i. With 0, HDR picks the columns to print from Dbcompra. With 1,
    ''' DBPrepara is printed in columns 0 to 9. Any other value prints nothing. Each PosX entry is
    ''' the width of the column before it, which is ANC shifted one place. The last row index, Count
    ''' - 1, is passed, not the row count.
    ''' </summary>
    Public Sub Imprimirtodos(ByVal i As Short, ByVal iNorma As Boolean)
        Dim HDR(9) As Integer
        Dim ANC(9) As Integer
        Dim PosX(9) As Integer
        Dim ALig(9) As Integer
        Dim Bnewpag As Boolean = False
        Dim TFooter(9) As String
        Dim AFooter(9) As Integer
        Dim Miprint As New OpcionPrint
        If i = 0 Then
            HDR = {1, 5, 6, 8, 2, 3, 0, 16, 40, 34}
            ANC = {80, 180, 75, 120, 70, 70, 80, 100, 100, 100}
            PosX = {0, 80, 180, 75, 120, 70, 70, 80, 100, 100}
            ALig = {0, 0, 0, 0, 0, 0, 0, 1, 1, 1}
            ' The third footer cell is read from the label's Tag, so it is forced to 0 when not
            ' numeric.
            If IsNumeric(LblTotalMoneda2.Tag) = False Then LblTotalMoneda2.Tag = 0
            TFooter = {"", "Total General de Gastos ", "", "", "", "", "", LblTotalMoneda1.Text, LblTotalMoneda2.Text, LblTotalMoneda2.Tag}
            AFooter = {80, 180, 80, 120, 70, 70, 85, 100, 100, 100}
            Miprint.MadeReportPrinted(iNorma, Dbcompra, Dbcompra.Rows.Count - 1, lblopcione.Text, "Discriminado por " & lblpordonde.Text & " " & cmbtiposall.Text, 6, 7, True, HDR, ANC, PosX, ALig, TFooter, AFooter, 0, True)
        ElseIf i = 1 Then
            HDR = {0, 1, 2, 3, 4, 5, 6, 7, 8, 9}
            ANC = {80, 180, 75, 120, 70, 70, 80, 100, 100, 100}
            PosX = {0, 80, 180, 75, 120, 70, 70, 80, 100, 100}
            ALig = {0, 0, 0, 0, 0, 0, 0, 1, 1, 1}
            If IsNumeric(LblTotalMoneda2.Tag) = False Then LblTotalMoneda2.Tag = 0
            TFooter = {"", "Total General de Gastos ", "", "", "", "", "", LblTotalMoneda1.Text, LblTotalMoneda2.Text, LblTotalMoneda2.Tag}
            AFooter = {80, 180, 75, 120, 70, 70, 80, 100, 100, 100}
            Miprint.MadeReportPrinted(iNorma, DBPrepara, DBPrepara.Rows.Count - 1, lblopcione.Text, "Totalizado por tipo de gasto", 6, 7, False, HDR, ANC, PosX, ALig, TFooter, AFooter, 0, True)
        End If
    End Sub
    ''' <summary>
    ''' The affected-document box, the link box and ChkSinNroDoc start disabled and are re-enabled
    ''' per type. Type 0 opens the link box, and types 1 and 4 open txtna, but only while txtnumfac
    ''' is enabled. Type 2, and any code not otherwise listed (labelled with type 3's text), may
    ''' allow "no document number". Type 5 unlocks nothing.
    ''' </summary>
    Private Sub PreparaTipoDoc()
        txtna.Enabled = False
        txtnvinculotne.Enabled = False
        ChkSinNroDoc.Enabled = False
        ChkSinNroDoc.Checked = False
        If TipoDocCompraGastosINT(cmbtipodoc.Text) = 0 Then
            Label14.Text = TipoDocCompraGastosSTR(0)
            If txtnumfac.Enabled = True Then txtnvinculotne.Enabled = True
        ElseIf TipoDocCompraGastosINT(cmbtipodoc.Text) = 1 Then
            Label14.Text = TipoDocCompraGastosSTR(1)
            If txtnumfac.Enabled = True Then txtna.Enabled = True
        ElseIf TipoDocCompraGastosINT(cmbtipodoc.Text) = 2 Then
            Label14.Text = TipoDocCompraGastosSTR(2)
            Call ajustarDocNroNoexisente()
        ElseIf TipoDocCompraGastosINT(cmbtipodoc.Text) = 4 Then
            Label14.Text = TipoDocCompraGastosSTR(4)
            If txtnumfac.Enabled = True Then txtna.Enabled = True
        ElseIf TipoDocCompraGastosINT(cmbtipodoc.Text) = 5 Then
            Label14.Text = TipoDocCompraGastosSTR(5)
        Else
            Label14.Text = TipoDocCompraGastosSTR(3)
            Call ajustarDocNroNoexisente()
        End If
        ' Locking must run before the recompute so the read-only state matches the new type.
        LockControlsbyIva()
        Sumarcompra()
    End Sub
    ''' <summary>
    ''' The no-number option is offered only while btnaplica is enabled.
    ''' </summary>
    Sub ajustarDocNroNoexisente()
        If btnaplica.Enabled = False Then Exit Sub
        ChkSinNroDoc.Enabled = True
    End Sub
    ''' <summary>
    ''' Everything is unlocked first and then locked again, so no lock from the previous type is
    ''' left behind. Only types 0, 1 and 4 keep amounts editable, and a base also stays locked when
    ''' its band rate is zero or less. For example, type 2 locks all three bases, the perceived
    ''' amount and IGTF, while the exempt amount is never locked.
    ''' </summary>
    Private Sub LockControlsbyIva()
        txtbase1.ReadOnly = False
        txtbase2.ReadOnly = False
        txtbase3.ReadOnly = False
        txtpercibido.ReadOnly = False
        txtigtf.ReadOnly = False

        Dim MyLock As Boolean = True
        If TipoDocCompraGastosINT(cmbtipodoc.Text) = 0 Or TipoDocCompraGastosINT(cmbtipodoc.Text) = 1 Or TipoDocCompraGastosINT(cmbtipodoc.Text) = 4 Then MyLock = False


        If LocalIva(0) <= 0 Or MyLock = True Then txtbase1.ReadOnly = True
        If LocalIva(1) <= 0 Or MyLock = True Then txtbase2.ReadOnly = True
        If LocalIva(2) <= 0 Or MyLock = True Then txtbase3.ReadOnly = True
        If MyLock = True Then txtpercibido.ReadOnly = True
        If MyLock = True Then txtigtf.ReadOnly = True


    End Sub

    ''' <summary>
    ''' Rebuilds the period list from scratch so repeated calls do not duplicate entries, then calls
    ''' Seleccionar(False).
    ''' </summary>
    Friend Sub InicioInforme()
        cmbmoving.Items.Clear()
        cmbmoving.Items.Add("HOY")
        cmbmoving.Items.Add("AYER")
        cmbmoving.Items.Add("EL DIA")
        cmbmoving.Items.Add("MES ACTUAL")
        cmbmoving.Items.Add("MES ANTERIOR")
        cmbmoving.Items.Add("MES")
        cmbmoving.Items.Add("AÑO ACTUAL")
        cmbmoving.Items.Add("AÑO ANTERIOR")
        cmbmoving.Items.Add("POR RANGO")
        Seleccionar(False)
    End Sub

    ''' <summary>
    ''' Every key except Enter is discarded, so a period can only be chosen from the list. Enter
    ''' moves to date1 only if date1 is enabled.
    ''' </summary>
    Private Sub cmbmoving_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cmbmoving.KeyPress
        Select Case e.KeyChar
            Case ChrW(Keys.Enter)
            Case Else
                e.KeyChar = ""
        End Select
        If e.KeyChar = ChrW(Keys.Enter) Then
            If date1.Enabled = True Then
                date1.Focus()
            End If
        End If
    End Sub

End Class
