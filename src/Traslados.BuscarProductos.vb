' Looks up products and manages the form state for stock transfers between local stock and ten
' warehouses. Buscar_ProdTraslados reads one row from the productos table through the shared
' MyCommand, MyAdapter and CoN objects, clears the product panel with LimpiarTraslados, then fills
' it with costs, prices and per-warehouse stock. Proceder reopens a saved transfer picked in grid
' db1: it checks for its .dat support file, then calls AbrirTrasladoHistorico, then copies the
' row's columns into the header fields. Enter-key handlers move focus through the header fields to
' Btn2, while AutoprotecT and LockProdtr enable or disable the editable controls as one group.
Imports MySql.Data.MySqlClient
Imports System.Drawing.Printing

Partial Public Class Traslados
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True if grid subji already has a row whose column 0 equals cod and whose size and
    ''' color columns equal ltalla and lcolor. Size sits in column 13 for the grid named "dbajuste"
    ''' and in column 14 for any other grid, with color in the next column. Example: for DbTrasl, a
    ''' row matches when columns 0, 14 and 15 equal cod, ltalla and lcolor. The flag is never reset,
    ''' so one match in any row makes the result True.
    ''' </summary>
    Function ComprobarCodigOTyC(ByVal cod As String, ByVal ltalla As String, ByVal lcolor As String, ByVal subji As Object) As Boolean
        ' Under late binding this conversion throws at runtime if subji is not a DataGridView.
        Dim vaja2 As DataGridView = subji
        Dim itotal As Boolean = False

        Dim codo As Integer
        Dim PosiT As Integer = 13

        Dim ix As String = vaja2.Name.ToString
        ' The choice is made on the control's Name, so a renamed adjustment grid would fall back
        ' to column 14.
        If Not ix = "dbajuste" Then
            PosiT = 14
        End If

        lbltotaltyc.Text = 0
        Dim lenYup As Double

        For codo = 0 To vaja2.Rows.Count - 1
            ' And evaluates all three comparisons, and the loop has no early exit, so every row is
            ' scanned.
            If vaja2.Item(0, codo).Value = cod And vaja2.Item(PosiT, codo).Value = ltalla And vaja2.Item(PosiT + 1, codo).Value = lcolor Then
                itotal = True
            End If

            If vaja2.Item(0, codo).Value = cod And CStr(vaja2.Item(PosiT, codo).Value).Length > 1 And CStr(vaja2.Item(PosiT, codo).Value).Length > 1 Then
            End If

        Next

        lbltotaltyc.Text = lenYup

        Return itotal
    End Function

    ''' <summary>
    ''' Toggles the header fields, then the product-entry controls through LockProdtr, then cmdpr,
    ''' cmdcl and chkorden, so one call locks or unlocks the whole transfer; True allows editing.
    ''' cmbdestino is covered through LockProdtr.
    ''' </summary>
    Private Sub AutoprotecT(ByVal truep As Boolean)
        txtemisor.Enabled = truep
        cmbmotivotr.Enabled = truep
        txtextrastr.Enabled = truep
        txtreceptor.Enabled = truep
        txtdeparttr.Enabled = truep
        txttransporttr.Enabled = truep
        txtpesotr.Enabled = truep
        txtbultosttr.Enabled = truep

        LockProdtr(truep)

        cmdpr.Enabled = truep
        cmdcl.Enabled = truep

        chkorden.Enabled = truep
    End Sub

    ''' <summary>
    ''' Blanks the header fields and transfer number, then empties both grids. cmbdestino is blanked
    ''' first, but LlenarListas afterwards resets it and cmborigena to "Existencia Local", so the
    ''' destination ends on local stock rather than empty.
    ''' </summary>
    Private Sub LimpiarDatosTRaslado()
        txtemisor.Text = ""
        cmbmotivotr.Text = ""
        txtextrastr.Text = ""
        txtreceptor.Text = ""
        txtdeparttr.Text = ""
        cmbdestino.Text = ""
        txttransporttr.Text = ""
        txtpesotr.Text = ""
        txtbultosttr.Text = ""
        txtfecha.Text = ""
        txtfirmatraslados.Text = ""

        LblNroTrasladoOK.Text = ""

        LlenarListas()
        DbTrasl.Rows.Clear()
        DbResultadoTR.Rows.Clear()
    End Sub


    ''' <summary>
    ''' Enter moves focus along txtemisor, cmbmotivotr, txtextrastr, txtreceptor, txtdeparttr,
    ''' txttransporttr, txtpesotr, txtbultosttr and finally Btn2. Keys.Enter is 13, the
    ''' carriage-return character code that Asc returns for the Enter key.
    ''' </summary>
    Private Sub TXTE1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtemisor.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            cmbmotivotr.Focus()

        End If
    End Sub

    Private Sub cmbe2_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbmotivotr.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            txtextrastr.Focus()

        End If
    End Sub

    Private Sub txtextrastr_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtextrastr.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            txtreceptor.Focus()

        End If
    End Sub

    Private Sub TXTE5_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtreceptor.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            txtdeparttr.Focus()

        End If
    End Sub

    Private Sub TXTE6_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtdeparttr.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            txttransporttr.Focus()

        End If
    End Sub

    ''' <summary>
    ''' cmbdestino is outside the main chain; Enter here jumps to txtreceptor.
    ''' </summary>
    Private Sub cmbe7_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbdestino.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            txtreceptor.Focus()

        End If
    End Sub

    Private Sub TXTE8_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txttransporttr.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            txtpesotr.Focus()

        End If
    End Sub

    Private Sub TXTE9_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtpesotr.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            txtbultosttr.Focus()

        End If
    End Sub

    ''' <summary>
    ''' The last header field hands focus to Btn2, the same button BuscarPr triggers on the second
    ''' tab.
    ''' </summary>
    Private Sub TXTE10_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtbultosttr.KeyPress
        If Asc(e.KeyChar) = Keys.Enter Then
            Btn2.Focus()
        End If

    End Sub

    Private Sub cmbdestino_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbdestino.SelectedIndexChanged
        ' Changes made in code, such as LlenarListas setting the text, happen without focus and so
        ' skip Checkfully; only user selections re-run it.
        If Not cmbdestino.Focused Then
            Exit Sub

        End If

        Checkfully()

    End Sub

    Private Sub db1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles db1.DoubleClick
        ' The guard avoids reading CurrentRow on an empty grid; the index is kept in Slrow3 before
        ' loading.
        If Me.db1.Rows.Count < 1 Then
            Exit Sub
        End If

        Slrow3 = db1.CurrentRow.Index
        Proceder(Slrow3)

    End Sub

    Private Sub db1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles db1.KeyPress
        If db1.Rows.Count < 1 Then Exit Sub
        ' The current row is recorded on every key press, but only Enter opens it.
        Slrow3 = db1.CurrentRow.Index

        If Asc(e.KeyChar) = Keys.Enter Then
            Proceder(Slrow3)
        End If

    End Sub

    ''' <summary>
    ''' Loads the transfer shown in row lin of db1 into the header fields unless NstatodTRaslado is
    ''' 1. Column layout read here: 0 date, 1 transfer number, 2 reason, 3 extras, 4 sender, 7
    ''' receiver, 8 department, 14 signature, 15 transport, 16 weight, 17 packages.
    ''' </summary>
    Public Sub Proceder(ByVal lin As Integer)
        If NstatodTRaslado = 1 Then
            Exit Sub
        End If

        ' The support file name is built from the transfer number in column 1. Example: number 25
        ' gives RutaMain & EmpFolder & "Cuentas\Tr25.dat". If that file is missing, nothing is
        ' loaded.
        If My.Computer.FileSystem.FileExists(RutaMain.ToString & EmpFolder & "Cuentas\Tr" & db1.Item(1, lin).Value & ".dat") = False Then
            MsgBox("¡No se encuentra el Archivo de soporte del registro solicitado", vbCritical, "Archivo de soporte no encontrado")
            Exit Sub
        End If

        Dim LinkCta = db1.Item(1, lin).Value

        Dim StrMotivoTr As String

        Dim fucoja As Boolean

        ' The header fields are filled only when AbrirTrasladoHistorico reports success.
        fucoja = AbrirTrasladoHistorico(LinkCta)
        If fucoja = True Then

            ' The lists are rebuilt before the reason text is assigned, so the Items.Clear inside
            ' LlenarListas cannot wipe the loaded reason.
            LlenarListas()

            LblNroTrasladoOK.Text = LinkCta
            txtfecha.Text = db1.Item(0, lin).Value

            StrMotivoTr = db1.Item(2, lin).Value

            cmbmotivotr.Text = StrMotivoTr


            txtextrastr.Text = db1.Item(3, lin).Value

            txtemisor.Text = db1.Item(4, lin).Value
            ' Any "//" stored in the receiver text is shown as "-".
            txtreceptor.Text = Replace(db1.Item(7, lin).Value, "//", "-")

            txtdeparttr.Text = db1.Item(8, lin).Value
            txtfirmatraslados.Text = db1.Item(14, lin).Value


            txttransporttr.Text = db1.Item(15, lin).Value

            txtpesotr.Text = db1.Item(16, lin).Value

            txtbultosttr.Text = db1.Item(17, lin).Value

            ' LblFinalDestino keeps whatever destination caption is already set, such as the
            ' "Traslado Local" written by LimpiarDatosSucursal.
            LblMore.Text = LblFinalDestino.Text & " de fecha " & txtfecha.Text
            LblMore1.Text = "Motivo del traslado: " & cmbmotivotr.Text & ", Recibído por " & txtreceptor.Text

            TabControl1.SelectTab(1)
            TabControl2.SelectTab(1)
            ' Totals are recomputed after the tabs switch, with the prepare step run before the
            ' final one.
            Suma_trasladoPrepara()
            Suma_trasladoOK()

        End If

    End Sub


    Private Sub db1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles db1.KeyUp
        If db1.Rows.Count = 0 Then
            Exit Sub
        End If

        ' KeyUp keeps Slrow3 in step when arrow keys move the selection without a click.
        Slrow3 = db1.CurrentRow.Index

    End Sub


    ''' <summary>
    ''' Returns True only when the code exists. A failed connection, no matching row or an exception
    ''' all return False. Both the failure and no-match paths leave the product panel cleared.
    ''' </summary>
    Friend Function Buscar_ProdTraslados(ByVal bfind As String) As Boolean
        If Not ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) Then
            Return False
        End If

        MyData = New DataTable
        MyCommand.Connection = CoN

        MyCommand.CommandText = "select * FROM productos where pcode = @pcode;"
        ' MyCommand is shared, so parameters from earlier queries are cleared before @pcode is
        ' bound.
        MyCommand.Parameters.Clear()
        MyCommand.Parameters.AddWithValue("@pcode", bfind)
        Try

            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)

            ' The panel is cleared after Fill succeeds, so a code with no match leaves the panel
            ' blank and the edit buttons disabled.
            LimpiarTraslados()

            Dim existeix As Boolean = False
            If MyData.Rows.Count > 0 Then
                lblcodigo.Text = MyData.Rows(0).Item("pcode").ToString.ToUpper
                lbldescribe.Text = MyData.Rows(0).Item("pdescribe").ToString
                lbltipounidad.Text = MyData.Rows(0).Item("pmedida").ToString

                ' Val turns non-numeric or empty text into 0, but CDbl throws on it. Example: an
                ' empty pcostoreal makes CDbl("") throw, which jumps to the Catch, clears the
                ' panel and shows the message.
                lblmonedal.Text = Val(MyData.Rows(0).Item("pmoneydif").ToString)

                lblcostofct.Text = CDbl(MyData.Rows(0).Item("pcostoreal").ToString)
                lblprc1.Text = CDbl(MyData.Rows(0).Item("pgastos").ToString)
                lblprc2.Text = CDbl(MyData.Rows(0).Item("pdesc1").ToString)

                lblcostofull.Text = My_Formati(MyData.Rows(0).Item("pcosto").ToString, decTot, 1)

                lblpvp1.Text = CDbl(MyData.Rows(0).Item("pventa1").ToString)
                lblgan1.Text = CDbl(MyData.Rows(0).Item("pporc1").ToString)
                lblpvp2.Text = CDbl(MyData.Rows(0).Item("pventa2").ToString)
                lblgan2.Text = CDbl(MyData.Rows(0).Item("pporc2").ToString)
                lblpvp3.Text = CDbl(MyData.Rows(0).Item("pventa3").ToString)
                lblgan3.Text = CDbl(MyData.Rows(0).Item("pporc3").ToString)
                lblpvp4.Text = CDbl(MyData.Rows(0).Item("pventa4").ToString)
                lblgan4.Text = CDbl(MyData.Rows(0).Item("pporc4").ToString)
                lblpvp5.Text = CDbl(MyData.Rows(0).Item("pventa5").ToString)
                lblgan5.Text = CDbl(MyData.Rows(0).Item("pporc5").ToString)

                txttip.Text = Val(MyData.Rows(0).Item("pden").ToString)


                lbltipoproduct.Text = DevTipoProdSTR(Val(MyData.Rows(0).Item("pden").ToString))

                ' Type 1 skips stock: existence shows "~", all eleven stock labels are 0, and
                ' Dedondeagarro is not called.
                If Val(txttip.Text) = 1 Then
                    lblpexiste.Text = "~"

                    lblexlocal.Text = 0
                    lblex1.Text = 0
                    lblex2.Text = 0
                    lblex3.Text = 0
                    lblex4.Text = 0
                    lblex5.Text = 0
                    lblex6.Text = 0
                    lblex7.Text = 0
                    lblex8.Text = 0
                    lblex9.Text = 0
                    lblex10.Text = 0
                Else

                    ' Every stock figure uses the decimal count that DevFormatoUnidadINT gives for
                    ' the unit of measure; local stock is also copied to lblpexiste.
                    lblexlocal.Text = My_Formati(MyData.Rows(0).Item("pexiste").ToString, DevFormatoUnidadINT(lbltipounidad.Text), 0)
                    lblpexiste.Text = lblexlocal.Text

                    lblex1.Text = My_Formati(MyData.Rows(0).Item("pdeposito1").ToString, DevFormatoUnidadINT(lbltipounidad.Text), 0)
                    lblex2.Text = My_Formati(MyData.Rows(0).Item("pdeposito2").ToString, DevFormatoUnidadINT(lbltipounidad.Text), 0)
                    lblex3.Text = My_Formati(MyData.Rows(0).Item("pdeposito3").ToString, DevFormatoUnidadINT(lbltipounidad.Text), 0)
                    lblex4.Text = My_Formati(MyData.Rows(0).Item("pdeposito4").ToString, DevFormatoUnidadINT(lbltipounidad.Text), 0)
                    lblex5.Text = My_Formati(MyData.Rows(0).Item("pdeposito5").ToString, DevFormatoUnidadINT(lbltipounidad.Text), 0)
                    lblex6.Text = My_Formati(MyData.Rows(0).Item("pdeposito6").ToString, DevFormatoUnidadINT(lbltipounidad.Text), 0)
                    lblex7.Text = My_Formati(MyData.Rows(0).Item("pdeposito7").ToString, DevFormatoUnidadINT(lbltipounidad.Text), 0)
                    lblex8.Text = My_Formati(MyData.Rows(0).Item("pdeposito8").ToString, DevFormatoUnidadINT(lbltipounidad.Text), 0)
                    lblex9.Text = My_Formati(MyData.Rows(0).Item("pdeposito9").ToString, DevFormatoUnidadINT(lbltipounidad.Text), 0)
                    lblex10.Text = My_Formati(MyData.Rows(0).Item("pdeposito10").ToString, DevFormatoUnidadINT(lbltipounidad.Text), 0)

                    Dedondeagarro()
                End If

                ' The flag columns go through Val, so empty or non-numeric values become 0.
                lblserial.Text = Val(MyData.Rows(0).Item("pserialchk").ToString)
                lbllote.Text = Val(MyData.Rows(0).Item("ploteis").ToString)
                lbltallas.Text = Val(MyData.Rows(0).Item("ptallais").ToString)
                lblcolores.Text = Val(MyData.Rows(0).Item("pcoloris").ToString)
                lbldeparta.Text = MyData.Rows(0).Item("pdepartamento").ToString
                lblsubdeparta.Text = MyData.Rows(0).Item("psublinea").ToString


                Label6.Text = DevMonedaSTR(Val(lblmonedal.Text))
                existeix = True

                ' Focus moves to the quantity box only when a product was found.
                Txtcant.Focus()

            End If

            ' The connection is closed on both the success and error paths. On success Checkfully
            ' runs again here, after LimpiarTraslados has already run it once.
            CN_Close(CoN)
            Checkfully()
            Buscar_ProdTraslados = existeix

        Catch myerror As Exception
            CN_Close(CoN)
            LimpiarTraslados()
            MsgBox(myerror.Message, vbCritical)
            Buscar_ProdTraslados = False
        End Try

    End Function

    ''' <summary>
    ''' Resets the product panel: text labels become empty, numeric labels become 0, and the
    ''' currency label returns to Mone. ActivarBotones(False) disables edit, delete and serial
    ''' buttons until a product is loaded. Checkfully is then re-run on the cleared state.
    ''' </summary>
    Sub LimpiarTraslados()
        lblreferencia.Text = ""
        lblcodigo.Text = ""
        lbldescribe.Text = ""
        lblcostofull.Text = ""
        lbltipounidad.Text = ""

        Txtcant.Text = ""

        lblcostofct.Text = 0
        lblprc1.Text = 0
        lblprc2.Text = 0
        lblpvp1.Text = 0
        lblgan1.Text = 0
        lblpvp2.Text = 0
        lblgan2.Text = 0
        lblpvp3.Text = 0
        lblgan3.Text = 0
        lblpvp4.Text = 0
        lblgan4.Text = 0
        lblpvp5.Text = 0
        lblgan5.Text = 0

        lbldeparta.Text = ""
        lblsubdeparta.Text = ""

        lblpexiste.Text = 0

        lblexlocal.Text = 0
        lblex1.Text = 0
        lblex2.Text = 0
        lblex3.Text = 0
        lblex4.Text = 0
        lblex5.Text = 0
        lblex6.Text = 0
        lblex7.Text = 0
        lblex8.Text = 0
        lblex9.Text = 0
        lblex10.Text = 0

        txttip.Text = ""

        Label6.Text = Mone.ToString
        lblserial.Text = 0
        lbllote.Text = 0
        lblnlote.Text = ""
        lblfechalote.Text = ""
        lbltallas.Text = 0

        lblcolores.Text = 0
        lblmonedal.Text = 0
        ActivarBotones(False)

        Checkfully()

    End Sub

    ''' <summary>
    ''' Returns the destination to a local transfer: zeroes and blanks the branch fields, hides
    ''' Panel8 and ToolStrip4, titles the tab "Traslado Local" and disables Tladdsuc.
    ''' </summary>
    Public Sub LimpiarDatosSucursal()
        n1.Text = 0
        LxtNombresucursal.Text = ""
        LblIpaddersuc.Text = ""
        LblDatabasenamesuc.Text = ""
        LxtObservaciones.Text = ""

        LblFinalDestino.Text = "Traslado Local"
        Panel8.Visible = False
        ToolStrip4.Visible = False
        TabPage4.Text = "Traslado Local"
        Tladdsuc.Enabled = False

    End Sub

    Private Sub BuscarPr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BuscarPr.Click
        ' The search button acts only on tab index 1, forwarding to Btn2 if enabled; on any other
        ' tab it does nothing.
        If TabControl1.SelectedIndex = 1 Then
            If Btn2.Enabled Then Btn2.PerformClick()
            Exit Sub
        End If

    End Sub

    ''' <summary>
    ''' Maps 1 to "Ocupado"; any other value, including 0 or negatives, gives "Libre".
    ''' </summary>
    Private Function DevValorBusy(ByVal ilo As Integer) As String

        If ilo = 1 Then
            Return "Ocupado"
        End If
        Return "Libre"
    End Function

    ''' <summary>
    ''' Enables or disables the product-entry controls: search box, quantity, origin and destination
    ''' combos, import and add. AutoprotecT calls it as part of its group toggle.
    ''' </summary>
    Sub LockProdtr(ByVal truep As Boolean)
        TxtBuscartraslado.Enabled = truep
        Btn2.Enabled = truep
        Txtcant.Enabled = truep
        cmborigena.Enabled = truep
        cmbdestino.Enabled = truep
        tlimportar.Enabled = truep
        btnagrega.Enabled = truep
        Btn2.Enabled = truep

    End Sub

    Sub ActivarBotones(ByVal truep As Boolean)
        Tledit1.Enabled = truep
        tlkill1.Enabled = truep
        tlseriales.Enabled = truep
    End Sub

    ''' <summary>
    ''' Returns True when serials are required (SerObl) and at least one row has 1 in column 9 but a
    ''' blank column 10. Example: rows (1,""), (0,""), (1,"A1") give bcan = 1, so True. When SerObl
    ''' is False it returns False without scanning.
    ''' </summary>
    Private Function comprobar_serialesT(ByVal obji As Object) As Boolean
        If SerObl = False Then
            Return False
        End If
        Dim vaja2 As DataGridView = obji
        Dim codo As Integer
        Dim bcan As Integer

        For codo = 0 To vaja2.Rows.Count - 1
            If Val(vaja2.Item(9, codo).Value) = 1 And Trim(CStr(vaja2.Item(10, codo).Value)) = vbNullString Then
                bcan = bcan + 1
            End If
        Next

        If bcan > 0 Then
            Return True
        End If

        Return False

    End Function

    ''' <summary>
    ''' Both combos receive the same eleven entries. Index 0 is local stock and index n is "Deposito
    ''' n", matching lblexlocal and lblex1 to lblex10. The reason list gets three entries but its
    ''' text is left as it was.
    ''' </summary>
    Sub LlenarListas()
        cmborigena.Items.Clear()
        cmborigena.Items.Add("Existencia Local")
        cmborigena.Items.Add("Deposito 1")
        cmborigena.Items.Add("Deposito 2")
        cmborigena.Items.Add("Deposito 3")
        cmborigena.Items.Add("Deposito 4")
        cmborigena.Items.Add("Deposito 5")
        cmborigena.Items.Add("Deposito 6")
        cmborigena.Items.Add("Deposito 7")
        cmborigena.Items.Add("Deposito 8")
        cmborigena.Items.Add("Deposito 9")
        cmborigena.Items.Add("Deposito 10")

        cmborigena.Text = "Existencia Local"

        cmbdestino.Items.Clear()
        cmbdestino.Items.Add("Existencia Local")
        cmbdestino.Items.Add("Deposito 1")
        cmbdestino.Items.Add("Deposito 2")
        cmbdestino.Items.Add("Deposito 3")
        cmbdestino.Items.Add("Deposito 4")
        cmbdestino.Items.Add("Deposito 5")
        cmbdestino.Items.Add("Deposito 6")
        cmbdestino.Items.Add("Deposito 7")
        cmbdestino.Items.Add("Deposito 8")
        cmbdestino.Items.Add("Deposito 9")
        cmbdestino.Items.Add("Deposito 10")

        cmbdestino.Text = "Existencia Local"

        cmbmotivotr.Items.Clear()
        cmbmotivotr.Items.Add("Traslado entre depositos locales")
        cmbmotivotr.Items.Add("Traslado entre depositos sucursales")
        cmbmotivotr.Items.Add("Envio de productos")

    End Sub

End Class
