Imports System.Reflection

''' <summary>
''' Expenses and services (Gastos): saving, editing, deleting and listing expenses with their
''' taxes, ledger entry and supplier debt, the expense accounts (CuentaCont), and the outflow
''' screen (Egresosmultip) that pays from several origins at once.
''' </summary>
Public Class GastosTests

    ''' <summary>Two suppliers and two expense accounts; no expenses.</summary>
    Private Shared Sub Datos()
        TestDb.Open()
        For Each t In {"lista_gastos", "lbcompras", "deudasupplierlist", "paysinvoice", "cucontable", "proveedores", "ispagos", "pagosproveedores", "fondocaja", "fondocajachica"}
            TestDb.Exec("DELETE FROM " & t)
        Next
        TestDb.Exec("INSERT INTO proveedores (sproid,srif,snombre,sdireccion,stelefono,scorreo,ssaldoa,ssaldob,ssaldoc) VALUES " &
                    "(1,'J-12345678-9','Suministros Alfa','Caracas','0212','a@b.c',10,0,0),(2,'J-98765432-1','Servicios Beta','Valencia','0241','',0,0,0)")
        TestDb.Exec("INSERT INTO cucontable (ccid,ccdescribe,ccsub,ccfecha) VALUES (1,'Alquiler',0,''),(2,'Servicios Basicos',0,'')")
        ' The tax rates and two decimals fixed here drive every expected amount below: a base of
        ' 100 at Iva1 gives 16 and a base of 50 at Iva2 gives 4.
        ModMain.Iva1 = 16 : ModMain.Iva2 = 8 : ModMain.Iva3 = 0
        ModMain.decTot = 2
        ModMain.Mone.Length = 0 : ModMain.Mone.Append("Bs")
        ModMain.Monex1.Length = 0 : ModMain.Monex1.Append("USD")
        ModMain.WhitoutSafe = True : ModMain.Quien_es = "25admin"
        ' The cash date label on Main is set to today, so expenses are dated today and fall inside
        ' the list screens' default date range.
        Global.Clinicas.My.MyProject.Forms.Main.LblFecaja.Text = Today.ToShortDateString()
    End Sub

    ''' <summary>Opens the screen as Main does.</summary>
    Private Shared Function Abrir() As Gastos
        ' My.Forms hands back the same default instance until it is closed, so helpers and tests
        ' that call Abrir again get the screen already on display.
        Dim f = Global.Clinicas.My.MyProject.Forms.Gastos
        ' Show followed by DoEvents lets the form's Load handlers run and fill its combos before
        ' the test types into them.
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>
    ''' Formats an amount with decTot decimals exactly as the screen fills its labels, so a label's
    ''' text can be compared as a string.
    ''' </summary>
    Private Shared Function M(valor As Double) As String
        Return ModMain.My_Formati(valor, ModMain.decTot, 1)
    End Function

    ''' <summary>Raises an event of a control as the user's action would (LostFocus, say).</summary>
    Private Shared Sub Disparar(c As Control, metodo As String)
        ' The protected OnXxx method of Control is reached by reflection and called with empty
        ' arguments, so the control's handlers run just as they would for real input.
        GetType(Control).GetMethod(metodo, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Types a new expense of supplier 1 on account 1: an invoice with its number and control
    ''' number, bases at the first two tax rates.
    ''' </summary>
    Private Shared Sub Escribir(f As Gastos, numero As String, base1 As String, base2 As String, Optional tipo As String = "Factura")
        ' tlnew clears the screen for a new expense, so Escribir can be called again on a screen
        ' that already holds a saved one.
        f.tlnew.PerformClick()
        ' The second argument selects how the first is searched: 1 looks the supplier up by its id
        ' and 0 by its RIF, as the tests use it.
        Assert.True(f.BuscarProveedor("1", 1))
        f.cmbgastos.Text = "1 - ALQUILER"
        f.txtdescribo.Text = "Alquiler del local"
        f.cmbtipodoc.Text = tipo
        f.txtnumfac.Text = numero
        f.txtcontrol.Text = "00-" & numero
        f.txtbase1.Text = base1
        f.txtbase2.Text = base2
        ' The tests rely on LostFocus of the invoice number to recompute the taxes and total
        ' labels. Without it lbltotalGasto would still show the previous amount.
        Disparar(f.txtnumfac, "OnLostFocus")
    End Sub

    ''' <summary>
    ''' Returns the title of each dialog shown while saving. An empty list means the screen saved or
    ''' refused without showing any message.
    ''' </summary>
    Private Shared Function Guardar(f As Gastos) As List(Of String)
        Using d As New Dialogos
            f.btnaplica.PerformClick()
            Return d.Titulos
        End Using
    End Function

    Private Shared Function Gasto(campo As String, numero As String) As Object
        Return TestDb.Scalar("SELECT " & campo & " FROM lista_gastos WHERE gnumerof='" & numero & "'")
    End Function

    <Fact>
    Public Sub GuardaUnaFacturaConSusImpuestosYLaLlevaAlLibro()
        Datos()
        Dim f = Abrir()
        Escribir(f, "A-100", "100", "50")
        ' 100 at 16% plus 50 at 8% is 100 + 50 + 16 + 4 = 170.
        Assert.Equal(M(170.00), f.lbltotalGasto.Text)
        Assert.Contains("Datos del Documento", Guardar(f))
        Assert.Equal(170.0, CDbl(Gasto("gbtotal", "A-100")))
        Assert.Equal(16.0, CDbl(Gasto("gbiva1", "A-100")))
        Assert.Equal(4.0, CDbl(Gasto("gbiva2", "A-100")))
        Assert.Equal("SUMINISTROS ALFA", Gasto("gprovnombre", "A-100"))
        ' The status column keeps the expense account as it was chosen in the combo, number and
        ' name together.
        Assert.Equal("1 - ALQUILER", Gasto("gstatus", "A-100"))
        Assert.Equal(1, CInt(Gasto("gfiscal", "A-100")))
        Dim ref = CInt(Gasto("gref", "A-100"))
        Assert.Equal(1L, CLng(TestDb.Scalar("SELECT count(*) FROM lbcompras WHERE lbref=" & ref)))
        ' After saving, the grid lists the one new expense.
        Assert.Equal(1, f.Dbcompra.Rows.Count)
        ' A supplier whose name holds a backslash enters the book as it is named.
        TestDb.Exec("UPDATE proveedores SET snombre='Servicios 5\\6' WHERE sproid=2")
        Escribir(f, "A-101", "100", "0")
        ' Escribir picked supplier 1, so the supplier is switched to 2 after the form is filled
        ' and before saving.
        Assert.True(f.BuscarProveedor("2", 1))
        Guardar(f)
        Assert.Equal("SERVICIOS 5\6", TestDb.Scalar("SELECT lbnombre FROM lbcompras WHERE lbref=" & CInt(Gasto("gref", "A-101"))))
        Assert.Equal("SERVICIOS 5\6", Gasto("gprovnombre", "A-101"))
        f.Close()
    End Sub

    <Fact>
    Public Sub NoGuardaSinProveedorNiSinNumeroDeControl()
        Datos()
        Dim f = Abrir()
        Escribir(f, "B-1", "100", "0")
        ' Clearing both the name and the RIF leaves the expense with no supplier. The test expects
        ' exactly one dialog titled Gastos and no row saved.
        f.txtprov.Text = "" : f.txtrifprov.Text = ""
        Assert.Equal({"Gastos"}, Guardar(f))
        Assert.True(f.BuscarProveedor("J-12345678-9", 0))
        f.txtcontrol.Text = ""
        ' With the supplier back but no control number, saving is refused again with the same
        ' single dialog.
        Assert.Equal({"Gastos"}, Guardar(f))
        f.txtcontrol.Text = "00-1" : f.cmbgastos.Text = ""
        ' An empty account combo is refused under its own title, which shows the checks run in
        ' turn: supplier, control number, then account.
        Assert.Equal({"Tipo de Gasto / Servicio"}, Guardar(f))
        Assert.Equal(0L, CLng(TestDb.Scalar("SELECT count(*) FROM lista_gastos")))
        f.Close()
    End Sub

    <Fact>
    Public Sub NoGuardaDosVecesLaMismaFactura()
        Datos()
        Dim f = Abrir()
        Escribir(f, "C-7", "10", "0")
        Guardar(f)
        Escribir(f, "C-7", "20", "0")
        ' Same number and same supplier count as a possible duplicate. The second amount, 20, is
        ' never stored and the count stays at 1.
        Assert.Contains("Existe una posible dualidad con esta compra", Guardar(f))
        Assert.Equal(1L, CLng(TestDb.Scalar("SELECT count(*) FROM lista_gastos")))
        f.Close()
    End Sub

    <Fact>
    Public Sub EnOtraMonedaSinTasaNoGuardaYConTasaConvierteLasBases()
        Datos()
        Dim f = Abrir()
        Escribir(f, "D-1", "10", "0")
        f.cmbtipomenda.Text = "USD"
        ' A rate of 0 in a foreign currency gives a total of 0, and saving then shows no dialog
        ' and writes nothing.
        f.txttasacambio.Text = "0"
        Disparar(f.txtnumfac, "OnLostFocus")
        Assert.Equal(M(0.00), f.lbltotalGasto.Text)
        Assert.Empty(Guardar(f))
        Assert.Equal(0L, CLng(TestDb.Scalar("SELECT count(*) FROM lista_gastos")))
        f.txttasacambio.Text = (36.5).ToString()
        Disparar(f.txtnumfac, "OnLostFocus")
        ' With the rate set, the base is converted before the tax is taken: 10 × 36.5 = 365, 16%
        ' of 365 = 58.40, total 423.40.
        Assert.Equal(M(365.00), f.lblpcosto1.Text)
        Assert.Equal(M(58.40), f.lbli1.Text)
        Assert.Equal(M(423.40), f.lbltotalGasto.Text)
        Guardar(f)
        Assert.Equal(1, CInt(Gasto("gmoneda", "D-1")))
        Assert.Equal(36.5, CDbl(Gasto("gtasacambio", "D-1")))
        f.Close()
    End Sub

    <Fact>
    Public Sub SoloEntranAlLibroLosDocumentosCompletos()
        Datos()
        Dim f = Abrir()
        Escribir(f, "E-1", "100", "0", "Recibo")
        ' A receipt does not go into the purchase book.
        Assert.Equal(CheckState.Unchecked, f.chkentra.CheckState)
        f.cmbtipodoc.Text = "Nota de Crédito"
        Disparar(f.txtnumfac, "OnLostFocus")
        ' A credit note stays out until the number of the document it affects is typed in txtna.
        Assert.Equal(CheckState.Unchecked, f.chkentra.CheckState)
        f.txtna.Text = "A-100"
        Disparar(f.txtnumfac, "OnLostFocus")
        Assert.Equal(CheckState.Checked, f.chkentra.CheckState)
        f.cmbtipodoc.Text = "Factura"
        Disparar(f.txtnumfac, "OnLostFocus")
        ' Changing back to an invoice leaves the box checked.
        Assert.Equal(CheckState.Checked, f.chkentra.CheckState)
        f.Close()
    End Sub

    <Fact>
    Public Sub UnGastoACreditoAbreSuDeudaConElTipoDeDocumento()
        Datos()
        Dim f = Abrir()
        ' The debit note needs an affected document as well, otherwise it does not enter the book.
        Escribir(f, "F-1", "100", "0", "Nota de Débito")
        f.txtna.Text = "A-100"
        f.cmbcondicion.Text = "Crédito"
        Disparar(f.txtnumfac, "OnLostFocus")
        Guardar(f)
        Dim ref = CInt(Gasto("gref", "F-1"))
        Assert.Equal(1, CInt(Gasto("gtipo", "F-1")))
        ' On credit the supplier debt opens for the full 116 (100 + 16%). The debt row records
        ' document type 2 for a debit note, while the expense itself stores gtipo 1.
        Assert.Equal(116.0, CDbl(TestDb.Scalar("SELECT ltotaldeuda FROM deudasupplierlist WHERE lidreferencia=" & ref)))
        Assert.Equal(2, CInt(TestDb.Scalar("SELECT ltipodoc FROM deudasupplierlist WHERE lidreferencia=" & ref)))
        ' A description that ends in a backslash is kept as typed, in the expense and its debt.
        Escribir(f, "F-2", "100", "0")
        ' Typed after Escribir so the trailing backslash is the description that gets saved.
        f.txtdescribo.Text = "Alquiler oficina\"
        f.cmbcondicion.Text = "Crédito"
        Guardar(f)
        ref = CInt(Gasto("gref", "F-2"))
        Assert.Equal("Alquiler oficina\", TestDb.Scalar("SELECT lobservaciones FROM deudasupplierlist WHERE lidreferencia=" & ref))
        f.Close()
    End Sub

    <Fact>
    Public Sub EditaUnGastoGuardado()
        Datos()
        Dim f = Abrir()
        Escribir(f, "G-1", "100", "0")
        Guardar(f)
        Dim ref = CInt(Gasto("gref", "G-1"))
        ' MontarCompraVisual loads a saved expense by its reference, given as a string, and
        ' returns True when found.
        Assert.True(f.MontarCompraVisual(CStr(ref)))
        Assert.Equal("SUMINISTROS ALFA", f.txtprov.Text)
        Assert.Equal(M(116.00), f.lbltotalGasto.Text)
        f.tledit.PerformClick()
        ' The account combo is set again after tledit, which the test needs before saving.
        f.cmbgastos.Text = "1 - ALQUILER"
        f.txtbase1.Text = "200"
        Disparar(f.txtnumfac, "OnLostFocus")
        Guardar(f)
        ' 200 × 1.16 = 232. Editing rewrites the same expense and its ledger row instead of adding
        ' a second one.
        Assert.Equal(232.0, CDbl(Gasto("gbtotal", "G-1")))
        Assert.Equal(1L, CLng(TestDb.Scalar("SELECT count(*) FROM lista_gastos")))
        Assert.Equal(200.0, CDbl(TestDb.Scalar("SELECT lbbase1 FROM lbcompras WHERE lbref=" & ref)))
        f.Close()
    End Sub

    <Fact>
    Public Sub EliminaUnGastoSalvoQueTengaPagos()
        Datos()
        Dim f = Abrir()
        Escribir(f, "H-1", "100", "0")
        Guardar(f)
        Dim ref = CInt(Gasto("gref", "H-1"))
        ' One payment linked to the expense's reference is enough to block its deletion.
        TestDb.Exec("INSERT INTO paysinvoice (pays_vinculoidpay,pays_idpedidodoc) VALUES (9," & ref & ")")
        f.MontarCompraVisual(CStr(ref))
        Using d As New Dialogos
            f.tlkill.PerformClick()
            Assert.Contains("Documento con Pagos Realizados", d.Titulos)
        End Using
        Assert.Equal(1L, CLng(TestDb.Scalar("SELECT count(*) FROM lista_gastos")))
        ' Once the payment is gone the same delete goes through, and it removes the ledger row and
        ' the supplier debt as well as the expense.
        TestDb.Exec("DELETE FROM paysinvoice")
        f.MontarCompraVisual(CStr(ref))
        Using d As New Dialogos
            f.tlkill.PerformClick()
        End Using
        Assert.Equal(0L, CLng(TestDb.Scalar("SELECT count(*) FROM lista_gastos")))
        Assert.Equal(0L, CLng(TestDb.Scalar("SELECT count(*) FROM lbcompras")))
        Assert.Equal(0L, CLng(TestDb.Scalar("SELECT count(*) FROM deudasupplierlist WHERE lidreferencia=" & ref)))
        f.Close()
    End Sub

    <Fact>
    Public Sub LaVerificacionDeReferenciasRenumeraLosGastosSobreLaSecuenciaConSuLibro()
        Datos()
        ' The reference sequence is put at 5, below the references 9 and 6 given to the expenses,
        ' which the verification must bring under the sequence.
        TestDb.Exec("UPDATE correlos SET corre6=5")
        TestDb.Exec("INSERT INTO lista_gastos (gref,gfecha,gnumerof) VALUES (9,'2026-01-02','A-9'),(6,'2026-01-01','A-6')")
        ' Each ledger row matches its expense by both reference and invoice number, which is the
        ' pairing the second check after the menu item looks for.
        TestDb.Exec("INSERT INTO lbcompras (lbref,lbnfac) VALUES (9,'A-9'),(6,'A-6')")
        Dim f = Abrir()
        ' DialogResult.Yes is given to Dialogos so the question the menu item asks is answered and
        ' the renumbering runs.
        Using d As New Dialogos(DialogResult.Yes)
            f.EjecutarUnaVerificaciónDeReferenciasToolStripMenuItem.PerformClick()
        End Using
        ' Each expense ends at or below the sequence, and its ledger row follows its new reference.
        Assert.Equal(0L, CLng(TestDb.Scalar("SELECT count(*) FROM lista_gastos WHERE gref > (SELECT corre6 FROM correlos)")))
        ' Any expense left without a ledger row of the same reference and number would show here
        ' as a NULL from the left join.
        Assert.Equal(0L, CLng(TestDb.Scalar("SELECT count(*) FROM lista_gastos g LEFT JOIN lbcompras l ON l.lbref=g.gref AND l.lbnfac=g.gnumerof WHERE l.lbref IS NULL")))
        f.Close()
    End Sub

    <Fact>
    Public Sub ListaLosGastosPorFiscalYPorCondicion()
        Datos()
        Dim f = Abrir()
        Escribir(f, "I-1", "100", "0")
        Guardar(f)
        Escribir(f, "I-2", "30", "0", "Recibo")
        f.cmbcondicion.Text = "Crédito"
        Guardar(f)
        ' The menu items are filters and tlbutton1 runs the search. From what follows,
        ' ToolStripMenuItem4 keeps only fiscal documents and ToolStripMenuItem1 only non-fiscal
        ' ones.
        f.ToolStripMenuItem4.PerformClick()
        f.tlbutton1.PerformClick()
        Assert.Equal(1, f.Dbcompra.Rows.Count)
        Assert.Equal("I-1", f.Dbcompra.Item(2, 0).Value)
        f.ToolStripMenuItem1.PerformClick()
        f.tlbutton1.PerformClick()
        Assert.Equal("I-2", f.Dbcompra.Item(2, 0).Value)
        ' The fiscal filter goes back to all before the condition filters are tried, so only
        ' credit or cash decides which row shows.
        f.TodasToolStripMenuItem.PerformClick()
        f.CréditoToolStripMenuItem.PerformClick()
        f.tlbutton1.PerformClick()
        Assert.Equal({"I-2"}, f.Dbcompra.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(2).Value)))
        f.ContadoToolStripMenuItem.PerformClick()
        f.tlbutton1.PerformClick()
        Assert.Equal({"I-1"}, f.Dbcompra.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(2).Value)))
        f.TodasToolStripMenuItem1.PerformClick()
        f.tlbutton1.PerformClick()
        Assert.Equal(2, f.Dbcompra.Rows.Count)
        ' I-1 is 116 and I-2 is 30 × 1.16 = 34.80, which make 150.80.
        Assert.Equal(M(150.80), f.LblTotalMoneda1.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub TotalizaLosGastosPorCuenta()
        Datos()
        Dim f = Abrir()
        Escribir(f, "J-1", "100", "0")
        Guardar(f)
        Escribir(f, "J-2", "50", "0")
        f.cmbgastos.Text = "2 - SERVICIOS BASICOS"
        Guardar(f)
        ' PreparaCosas builds the per-account report over the screen's own date range and movement
        ' choice, and returns True when it could.
        Assert.True(f.PreparaCosas(f.date1.Text, f.date2.Text, f.cmbmoving.Text))
        ' Each row is reduced to column 3 = column 7 (label and amount) so the totals rows can be
        ' found by text.
        Dim filas = f.DBPrepara.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(3).Value) & "=" & CStr(r.Cells(7).Value)).ToList()
        Assert.Contains("<Bfont=1>Totales 1 - ALQUILER=" & M(116), filas)
        ' The account name in the totals label is cut to its first characters, so SERVICIOS
        ' BASICOS reads SERVICIOS B. 50 × 1.16 = 58.
        Assert.Contains("<Bfont=1>Totales 2 - SERVICIOS B=" & M(58), filas)
        ' 116 + 58 = 174.
        Assert.Equal(M(174.00), f.LblTotalMoneda1.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub UnaCuentaNuevaQuedaEnLaListaDelGasto()
        Datos()
        Dim f = Abrir()
        f.tlnew.PerformClick()
        ' A second screen is opened while the expense screen is open, to show that an account
        ' added there reaches the expense screen's combo.
        Dim c As New CuentaCont
        c.Show()
        Using d As New Dialogos
            c.btnagregar.PerformClick()
            ' Adding with an empty name only shows the Cuentas de Gastos dialog.
            Assert.Equal({"Cuentas de Gastos"}, d.Titulos)
        End Using
        c.txtcuenta.Text = "Honorarios"
        c.btnagregar.PerformClick()
        ' The two seeded accounts plus the new one make three, and the expense combo lists the new
        ' one in upper case after its number.
        Assert.Equal(3, c.lstcuentas.Items.Count)
        Assert.Contains(f.cmbgastos.Items.Cast(Of String)(), Function(s) s.EndsWith(" - HONORARIOS"))
        c.Close()
        f.Close()
    End Sub

    ''' <summary>
    ''' The outflow screen with its grid already holding the rows its "add" button leaves, as
    ''' LBLTIPO.Tag movement Tipo.
    ''' </summary>
    Private Shared Function Egreso(tipo As Integer, final As Double, ParamArray filas()() As Object) As Egresosmultip
        Dim e = Global.Clinicas.My.MyProject.Forms.Egresosmultip
        ' Tag carries the movement type the screen acts on: 14 in the multi-origin outflow and 2
        ' in the supplier payment.
        e.LBLTIPO.Tag = tipo
        ' lblfinal holds the amount the screen may not exceed, which the supplier payment test
        ' sets to the debt of 100.
        e.lblfinal.Text = final.ToString()
        e.Show()
        Application.DoEvents()
        For Each fila In filas
            ' Each array is one grid row as the add button leaves it: origin first, then payment
            ' form, currency, amounts, and in the last three cells the numbers for the amount.
            e.db1.Rows.Add(fila)
        Next
        Return e
    End Function

    <Fact>
    Public Sub UnEgresoSacaDeVariosOrigenesALaVez()
        Datos()
        TestDb.Exec("INSERT INTO fondocaja (nusuario,nfondomov1) VALUES ('CAJA1',500)")
        TestDb.Exec("INSERT INTO fondocajachica (vdecovi,vcash1,vbank1) VALUES (10,300,0)")
        ' The first row names the user cash fund CAJA1 and the second the accumulated values in
        ' fondocajachica, each giving up its own share.
        Dim e = Egreso(14, 0,
                       New Object() {"CAJA1", "Efectivo Bs", "0", "Bs", "120", "120", "", "", "", 120.0, 0.0, 0.0},
                       New Object() {"Valores Acumulados", "Efectivo Bs", "0", "Bs", "80", "80", "", "", "", 80.0, 0.0, 0.0})
        e.lblpagado.Text = "200"
        e.BtnOK.PerformClick()
        ' Each origin loses only its own row's amount: 500 − 120 = 380 in the cash fund and 300 −
        ' 80 = 220 in vcash1.
        Assert.Equal(380.0, CDbl(TestDb.Scalar("SELECT nfondomov1 FROM fondocaja WHERE nusuario='CAJA1'")))
        Assert.Equal(220.0, CDbl(TestDb.Scalar("SELECT vcash1 FROM fondocajachica")))
        ' One outflow entry is written for each origin row, two in all.
        Assert.Equal(2L, CLng(TestDb.Scalar("SELECT count(*) FROM ispagos WHERE sdebehaber=1 AND stipodoc=5")))
    End Sub

    <Fact>
    Public Sub ElPagoAProveedorNoPuedeSuperarLaDeuda()
        Datos()
        TestDb.Exec("INSERT INTO fondocaja (nusuario,nfondomov1) VALUES ('CAJA1',500)")
        Dim e = Egreso(2, 100, New Object() {"CAJA1", "Efectivo Bs", "0", "Bs", "150", "150", "", "", "", 150.0, 0.0, 0.0})
        e.lblpagado.Text = "150"
        Using d As New Dialogos
            e.BtnOK.PerformClick()
            ' Paying 150 against a debt of 100 is refused with the Pagos y Cobros dialog.
            ' Afterwards the fund still holds 500 and no supplier payment exists.
            Assert.Equal({"Pagos y Cobros"}, d.Titulos)
        End Using
        Assert.Equal(500.0, CDbl(TestDb.Scalar("SELECT nfondomov1 FROM fondocaja WHERE nusuario='CAJA1'")))
        Assert.Equal(0L, CLng(TestDb.Scalar("SELECT count(*) FROM pagosproveedores")))
        e.Close()
    End Sub

End Class
