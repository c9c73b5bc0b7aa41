Imports System.IO
Imports System.Reflection

''' <summary>
''' Cash desk, stations, accounts and banks: the stations list (CajaMain), the operators'
''' sessions with their funds, outflows and cash count (CajaInfp), the accounts receivable and
''' payable (Cuenta) and the bank accounts with their movements and reconciliation (Bancos).
''' </summary>
Public Class CajaBancosTests

    ' What the amount dialogs get and the client that the list picks.
    Private Monto As String = "", Concepto As String = "", Elegir As String = ""

    ''' <summary>
    ''' Answers the session and list dialogs as the operator would and the amount dialogs with
    ''' Monto and Concepto; closes the supplier window.
    ''' </summary>
    Private Function Responder(f As Form) As Boolean
        ' The first Case whose TypeOf test is true handles the form. The function returns True
        ' when it answered the form and False for any other form.
        Select Case True
            Case TypeOf f Is SessionsFrm
                Dim s = DirectCast(f, SessionsFrm)
                ' The operator and station are typed only when the operator box is still empty, so
                ' a choice already made on the form is kept. The key "clave" is always typed; it
                ' is the one that Datos stores hashed with SHA2 for ana.
                If s.cmboperador.Text = "" Then s.cmboperador.Text = "ana" : s.cmbestacion.Text = "CAJA 1"
                s.txtclave.Text = "clave" : s.btnaplicar.PerformClick()
            Case TypeOf f Is TdeudaAjuste
                Dim t = DirectCast(f, TdeudaAjuste)
                t.txtmonto.Text = Monto : t.btnaceptar.PerformClick()
            Case TypeOf f Is EgresoGastoExt
                Dim g = DirectCast(f, EgresoGastoExt)
                g.txtconcepto.Text = Concepto : g.txtmonto.Text = Monto : g.btnaceptar.PerformClick()
            Case TypeOf f Is ListaClientes
                Dim l = DirectCast(f, ListaClientes)
                ' LINQ First throws InvalidOperationException when no row's Nombre equals Elegir.
                ' A test that opens the client list must therefore set Elegir to a name that is
                ' listed.
                l.db1.CurrentCell = l.db1.Rows.Cast(Of DataGridViewRow)().First(Function(r) r.Cells("Nombre").Value.ToString = Elegir).Cells(0)
                l.btnadd.PerformClick()
            Case TypeOf f Is proveedor
                Dim p = DirectCast(f, proveedor)
                ' With Elegir empty, or when FindProvee returns False, the window closes without a
                ' pick. The supplier test relies on this to leave its criterion undefined. Elegir
                ' holds a RIF such as "J-1" when a supplier is wanted.
                If Elegir <> "" AndAlso p.FindProvee(Elegir, 1) Then p.btnelegir.PerformClick() Else f.Close()
            Case Else
                Return False
        End Select
        Return True
    End Function

    ''' <summary>
    ''' A new folder is made on each call to Datos, so files written by one test never reach the
    ''' next.
    ''' </summary>
    Private Shared carpeta As String

    ''' <summary>
    ''' One station and one operator (ana, key "clave"), three payment means, a fresh data folder,
    ''' today as the cash date.
    ''' </summary>
    Private Shared Sub Datos()
        TestDb.Open()
        ' Every table a test touches is emptied first, so each test starts from the same rows
        ' whatever ran before it.
        For Each t In {"stations", "usuarios", "sesions", "ispagos", "fmediospagos", "banco", "deudacustomerlist", "deudasupplierlist", "clientes", "proveedores"}
            TestDb.Exec("DELETE FROM " & t)
        Next
        TestDb.Exec("INSERT INTO stations (nidcaja,nequipo,nparametro) VALUES (1,'CAJA 1',0)")
        TestDb.Exec("INSERT INTO usuarios (user,password,permisos,logsg) VALUES ('ana',SHA2('clave',256),'',25)")
        TestDb.Exec("INSERT INTO fmediospagos (mpidcode,mpnombre,mpmoneda,mpcategoria,mpemiteorecibe) VALUES (1,'EFECTIVO',0,1,0),(2,'TARJETA',0,2,1),(3,'DIVISAS',1,1,0)")
        ModMain.decTot = 2
        ModMain.Mone.Length = 0 : ModMain.Mone.Append("Bs")
        ModMain.Monex1.Length = 0 : ModMain.Monex1.Append("USD")
        ModMain.Monex2.Length = 0 : ModMain.Monex2.Append("EUR")
        ' These values are copied as they stand; nothing here depends on their meaning beyond the
        ' program reading them.
        ModMain.WhitoutSafe = True : ModMain.Quien_es = "25admin"
        ' eDec is True only when the current culture writes decimals with ".". Amounts in the
        ' tests are still typed with a comma, as "35,5".
        ModMain.eDec = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "."
        ' The trailing "/" lets later code append folder names to carpeta directly.
        ' Directory.CreateDirectory also creates the intermediate folders of EmpFolder.
        carpeta = Path.Combine(Path.GetTempPath(), "caja" & Guid.NewGuid().ToString("N")) & "/"
        Directory.CreateDirectory(carpeta & ModMain.EmpFolder.Replace("\", "/") & "Servicios")
        ' RutaLocal and RutaMain are cleared with Length = 0 before the append, so a path from an
        ' earlier test is never left in front of the new one.
        ModMain.RutaLocal.Length = 0 : ModMain.RutaLocal.Append(carpeta)
        ModMain.RutaMain.Length = 0 : ModMain.RutaMain.Append(carpeta)
        Global.Clinicas.My.MyProject.Forms.Main.LblFecaja.Text = Today.ToShortDateString()
    End Sub

    Private Shared Function M(valor As Double) As String
        ' Expected texts are formatted by the same routine and decimals as the program's labels,
        ' so assertions compare like with like in any culture.
        Return ModMain.My_Formati(valor, ModMain.decTot, 1)
    End Function

    ''' <summary>Raises an event of a control as the user's action would (a click on a grid, say).</summary>
    Private Shared Sub Disparar(c As Control, metodo As String)
        ' OnClick and the other On methods are protected, so they are reached by reflection.
        ' Invoking a virtual method through MethodInfo still runs the control's own override, as a
        ' DataGridView's. A misspelt method name makes GetMethod return Nothing and Invoke throw.
        GetType(Control).GetMethod(metodo, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    ''' <summary>Brings forward the tabs that hold a control, as the user does before using it.</summary>
    Private Shared Sub Pestana(c As Object)
        ' A ToolStripItem is not a Control and has no Parent chain, so the walk starts from its
        ' owning ToolStrip.
        Dim p As Control = If(TypeOf c Is ToolStripItem, DirectCast(c, ToolStripItem).Owner, c)
        While p IsNot Nothing
            ' Every TabPage on the way up is selected in its TabControl, so nested tabs all come
            ' forward. Selecting only the innermost page would leave an outer tab hiding the
            ' control.
            If TypeOf p Is TabPage Then DirectCast(p.Parent, TabControl).SelectedTab = DirectCast(p, TabPage)
            p = p.Parent
        End While
        ' DoEvents lets the tab change and its handlers finish before the caller clicks.
        Application.DoEvents()
    End Sub

    Private Shared Function Mostrar(Of T As Form)(f As T) As T
        ' Showing the form and pumping messages runs its Load handlers before any assertion reads
        ' its grids and labels.
        f.Show()
        Application.DoEvents()
        Return f
    End Function

#Region "Estaciones"

    <Fact>
    Public Sub EstacionSeCreaConElCodigoSugeridoYSeElimina()
        Datos()
        Using d As New Dialogos(DialogResult.Yes, AddressOf Responder)
            Dim f = Mostrar(New CajaMain)
            Assert.Equal(1, f.Db1.Rows.Count)
            f.tlnew.PerformClick()
            Assert.Equal("2", f.TxtIdCaja.Text)
            f.TxtNombreCaja.Text = "CAJA 2"
            f.tlsave.PerformClick()
            Assert.Equal("CAJA 2", TestDb.Scalar("SELECT nequipo FROM stations WHERE nidcaja=2"))
            Assert.Equal(2, f.Db1.Rows.Count)
            ' The grid row is found by its first cell, not by position, because the order of the
            ' list is not fixed. The click that follows loads that row into the edit boxes.
            f.Db1.CurrentCell = f.Db1.Item(0, f.Db1.Rows.Cast(Of DataGridViewRow)().First(Function(r) r.Cells(0).Value = "CAJA 2").Index)
            Disparar(f.Db1, "OnClick")
            Assert.Equal("CAJA 2", f.TxtNombreCaja.Text)
            f.tlkill.PerformClick()
            Assert.Equal(0L, TestDb.Scalar("SELECT COUNT(*) FROM stations WHERE nidcaja=2"))
            Assert.Equal(1, f.Db1.Rows.Count)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub EstacionRechazaCodigoONombreRepetidoYCodigoCero()
        Datos()
        Using d As New Dialogos(DialogResult.Yes, AddressOf Responder)
            Dim f = Mostrar(New CajaMain)
            ' Expected refusals: code 1 is already used, and "CAJA 1" is an existing name. "CAJA'
            ' 1" is also reported as an existing name. Code 0 counts as incomplete data. After
            ' each refusal tlcancel leaves the form ready for the next attempt.
            For Each intento In {({"1", "CAJA 9"}), ({"5", "CAJA 1"}), ({"6", "CAJA' 1"}), ({"0", "CAJA 9"})}
                f.tlnew.PerformClick()
                f.TxtIdCaja.Text = intento(0) : f.TxtNombreCaja.Text = intento(1)
                f.tlsave.PerformClick()
                f.tlcancel.PerformClick()
            Next
            ' Only one station remains, so none of the four attempts was saved.
            Assert.Equal({"Código de ID existente", "Nombre de Estación existente", "Nombre de Estación existente", "Datos incompletos"}, d.Titulos.ToArray())
            Assert.Equal(1L, TestDb.Scalar("SELECT COUNT(*) FROM stations"))
            ' A name made of digits is checked against the names, not the codes.
            f.tlnew.PerformClick()
            f.TxtIdCaja.Text = "7" : f.TxtNombreCaja.Text = "1"
            f.tlsave.PerformClick()
            Assert.Equal("1", TestDb.Scalar("SELECT nequipo FROM stations WHERE nidcaja=7"))
            f.Close()
        End Using
    End Sub

#End Region

#Region "Sesiones y cuadre de caja"

    ''' <summary>Opens the station and operator screen; with one station and one operator both come chosen.</summary>
    Private Shared Function Estacion() As CajaInfp
        ' This is the My.Forms default instance. Cerrar disposes it, so the next call builds a new
        ' form that reads its data from the database again.
        Dim f = Mostrar(Global.Clinicas.My.MyProject.Forms.CajaInfp)
        Assert.Equal("CAJA 1", f.CmbEstation.Text)
        Assert.Equal("ana", f.CmbOperador.Text)
        Return f
    End Function

    Private Shared Sub Cerrar(f As Form)
        f.Close()
        ' Disposing the default instance is what makes the next access to My.Forms.CajaInfp create
        ' a fresh window instead of reusing the closed one.
        f.Dispose()
    End Sub

    <Fact>
    Public Sub SesionSeAbreYSeFinalizaDesdeLaEstacion()
        Datos()
        Using d As New Dialogos(DialogResult.Yes, AddressOf Responder)
            Dim f = Estacion()
            Assert.Equal("No Determinada", f.lblSessonActive.Text)
            f.TlNew.PerformClick()
            ' An active session is the row with sstatus 1 for this operator and station.
            Assert.Equal(1L, TestDb.Scalar("SELECT COUNT(*) FROM sesions WHERE susuario='ana' AND sestacion='CAJA 1' AND sstatus=1"))
            Assert.Equal("Activa", f.lblSessonActive.Text)
            Assert.Equal("Iniciado", f.LblStatusText.Text)
            f.tlend.PerformClick()
            ' No count was made, so ending the session is expected to show this warning, and the
            ' session still ends with sstatus 0.
            Assert.Contains("Operador sin cuadre de Caja", d.Titulos)
            Assert.Equal(0, CInt(TestDb.Scalar("SELECT sstatus FROM sesions")))
            Assert.Equal("Finalizada", f.lblSessonActive.Text)
            Assert.True(f.tlstart.Enabled)
            Assert.NotEqual("", f.lbltermina.Text)
            Cerrar(f)
        End Using
    End Sub

    ''' <summary>
    ''' An active session of ana on CAJA 1 since now, and today's takings there: cash 1000 less 100
    ''' of change, card 500; and 700 of cash on another station.
    ''' </summary>
    Private Shared Sub Cobros()
        ' The session starts at NOW(), so the payments dated CURDATE() below fall within it.
        TestDb.Exec("INSERT INTO sesions (susuario,sestacion,sfondo1,sfondo2,sfondo3,sstatus,sinicio,sfin,skeep) VALUES ('ana','CAJA 1',0,0,0,1,NOW(),'1999-01-01',0)")
        ' Rows with sdebehaber 1 are change given back. Station 1 took cash 1000 − 100 = 900 and
        ' card 500; the 700 on station 2 must not count here.
        TestDb.Exec("INSERT INTO ispagos (sidped,smoneda,smontoa,smontob,sdatepayme,stipodoc,sdebehaber,suser,sidvinccpay,sidequipo) VALUES " &
                    "(10,'0',1000,1000,CURDATE(),1,0,'ana',1,1),(10,'0',100,100,CURDATE(),1,1,'ana',1,1),(11,'0',500,500,CURDATE(),1,0,'ana',2,1),(12,'0',700,700,CURDATE(),1,0,'ana',1,2)")
    End Sub

    Private Shared Sub Contar(f As CajaInfp, medio As String, monto As String)
        Pestana(f.BtnAddMedio)
        ' Items read as "NAME--...", so the prefix with "--" picks the right means even where one
        ' name starts with another.
        f.CmbMedio.SelectedItem = f.CmbMedio.Items.Cast(Of String)().First(Function(x) x.StartsWith(medio & "--"))
        f.TxtMonto.Text = monto
        f.BtnAddMedio.PerformClick()
    End Sub

    <Fact>
    Public Sub CuadreComparaLoContadoConLoCobradoEnLaSesion()
        Datos()
        Cobros()
        Using d As New Dialogos(DialogResult.Yes, AddressOf Responder)
            Dim f = Estacion()
            Pestana(f.BtnAddMedio)
            ' Counting is accepted only after the count is put in edit mode.
            f.TlEditCuadre.PerformClick()
            Contar(f, "EFECTIVO", "950")
            Contar(f, "TARJETA", "500")
            ' 950 cash plus 500 card gives 1450 counted.
            Assert.Equal(M(1450), f.LblX1.Text)
            f.tlcheck.PerformClick()
            ' Cash expected is 900 (1000 − 100 change; station 2's 700 left out). 950 counted −
            ' 900 gives "Sobran 50". Card counted 500 equals 500 taken, so it reads "OK".
            Assert.Equal(M(900), f.DbCuadre.Item(5, 0).Value)
            Assert.Equal("Sobran " & M(50), f.DbCuadre.Item(6, 0).Value)
            Assert.Equal("OK", f.DbCuadre.Item(6, 1).Value)
            Assert.Equal("Con Detalles", f.lblcomprueba.Text)
            Assert.Empty(d.Titulos)
            Cerrar(f)
            ' The count is kept with the session and comes back when the screen opens again.
            f = Estacion()
            ' The reopened screen shows both counted means, so the count was stored with the
            ' session rather than kept in the form.
            Assert.Equal(2, f.DbCuadre.Rows.Count)
            Cerrar(f)
        End Using
    End Sub

    <Fact>
    Public Sub CuadreRechazaMedioRepetidoOMontoCeroYSumaLosBilletes()
        Datos()
        Cobros()
        Using d As New Dialogos(DialogResult.Yes, AddressOf Responder)
            Dim f = Estacion()
            Pestana(f.BtnAddMedio)
            f.TlEditCuadre.PerformClick()
            Contar(f, "EFECTIVO", "0")
            Contar(f, "EFECTIVO", "900")
            Contar(f, "EFECTIVO", "10")
            ' A zero amount is refused first. The second EFECTIVO line is refused as a duplicate,
            ' so only the 900 line stays.
            Assert.Equal({"Monto Valor incorrecto", "Medio duplicado"}, d.Titulos.ToArray())
            Assert.Equal(1, f.DbCuadre.Rows.Count)
            ' Worked case: 9 × 100 = 900 and 5 × 10 = 50 give 14 notes worth 950. The line with
            ' value 0 adds no row.
            For Each billetes In {({"9", "100"}), ({"5", "10"}), ({"3", "0"})}
                f.txtcant.Text = billetes(0) : f.txtvalorxx.Text = billetes(1)
                f.AddBillete()
            Next
            Assert.Equal(2, f.Dbcash.Rows.Count)
            Assert.Equal(M(14), f.lblcantbilletes.Text)
            Assert.Equal(M(950), f.LblTotaldenomina.Text)
            Cerrar(f)
        End Using
    End Sub

    <Fact>
    Public Sub FondoYGastoExtraordinarioQuedanEnLasTransaccionesDeLaSesion()
        Datos()
        Cobros()
        Using d As New Dialogos(DialogResult.Yes, AddressOf Responder)
            Dim f = Estacion()
            Monto = "200"
            f.Mnu1.PerformClick()
            Assert.Equal(200.0, CDbl(TestDb.Scalar("SELECT sfondo1 FROM sesions")))
            Assert.Equal(M(200), f.txtfondocaja1.Text)
            ' Taking off more than the fund holds is refused.
            Monto = "500"
            ' Taking off 500 from a fund of 200 is refused, and sfondo1 stays 200.
            f.Mnu1i.PerformClick()
            Assert.Equal(200.0, CDbl(TestDb.Scalar("SELECT sfondo1 FROM sesions")))
            Concepto = "Agua potable" : Monto = "35,5"
            f.DeclararUnGastoDeToolStripMenuItem.PerformClick()
            ' Transactions list the fund as an inflow in column 2 and the expense as an outflow in
            ' column 3. "35,5" is read as 35.5.
            Assert.Equal(2, f.DbTrasancciones.Rows.Count)
            Assert.Equal(M(200), f.DbTrasancciones.Item(2, 0).Value)
            Assert.Equal("Agua potable", f.DbTrasancciones.Item(0, 1).Value)
            Assert.Equal(M(35.5), f.DbTrasancciones.Item(3, 1).Value)
            Assert.Equal(M(200), f.lblentra1.Text)
            Assert.Equal(M(35.5), f.lblsale1.Text)
            Cerrar(f)
            ' The amount dialogs were reached as default instances. Disposing them makes the next
            ' test get new ones, with empty boxes.
            Global.Clinicas.My.MyProject.Forms.TdeudaAjuste.Dispose()
            Global.Clinicas.My.MyProject.Forms.EgresoGastoExt.Dispose()
        End Using
    End Sub

#End Region

#Region "Cuentas por cobrar y por pagar"

    ''' <summary>Three clients and two suppliers with today's documents, one of them paid.</summary>
    Private Shared Sub Deudas()
        TestDb.Exec("INSERT INTO clientes (cid,crif,cnombre,ciafavor,ciafavor1,ciafavor2,cigrupo) VALUES (1,'V-1','ANA PEREZ',0,0,0,0),(2,'V-2','LUIS GOMEZ',150,0,0,0),(3,'V-3','MARIA DIAZ',0,0,0,0)")
        TestDb.Exec("INSERT INTO proveedores (sproid,srif,snombre) VALUES (1,'J-1','DROGUERIA NORTE'),(2,'J-2','INSUMOS SUR')")
        Dim hoy As String = "CURDATE()", vence As String = "CURDATE() + INTERVAL 10 DAY", vencio As String = "CURDATE() - INTERVAL 5 DAY"
        ' Receivables: F-1 leaves 750 pending, F-2 500 and overdue, F-3 is fully paid. The list is
        ' expected to hold F-1 and F-2 only, totalling 1000 + 500 = 1500 and pending 750 + 500 =
        ' 1250.
        TestDb.Exec("INSERT INTO deudacustomerlist (lidtipodeuda,lidcliente,ltipodoc,ldocnumber,lfecha,lfechavence,lmonedeuda,ltotaldeuda,ltotalpagado,ltasacambio) VALUES " &
                    "(0,1,1,'F-1'," & hoy & "," & vence & ",0,1000,250,1),(0,2,1,'F-2'," & hoy & "," & vencio & ",0,500,0,1),(0,3,1,'F-3'," & hoy & "," & vence & ",0,300,300,1)")
        ' Payables: C-1 leaves 2000 − 500 = 1500 and G-1 800, which is overdue, so 2300 in all.
        ' Only G-1 is overdue.
        TestDb.Exec("INSERT INTO deudasupplierlist (lidtipodeuda,lidcliente,ltipodoc,ldocnumber,lfecha,lfechavence,lmonedeuda,ltotaldeuda,ltotalpagado,ltasacambio,lidreferencia) VALUES " &
                    "(0,1,1,'C-1'," & hoy & "," & vence & ",0,2000,500,1,5),(1,2,1,'G-1'," & hoy & "," & vencio & ",0,800,0,1,6)")
    End Sub

    ''' <summary>Opens the accounts list as Main's menus do: 0 receivables, 1 and 2 payables of clients and suppliers.</summary>
    Private Shared Function Cuentas(tipo As Byte) As Cuenta
        Dim f = Global.Clinicas.My.MyProject.Forms.Cuenta
        ' The environment is prepared before the form is shown, so its first load already lists
        ' the chosen kind.
        f.PreparaEntornodeCuentas(tipo, 0, "", 0, 0)
        Return Mostrar(f)
    End Function

    <Fact>
    Public Sub CuentasPorCobrarListanLoPendienteYFiltranPorCliente()
        Datos()
        Deudas()
        Using d As New Dialogos(DialogResult.Yes, AddressOf Responder)
            Dim f = Cuentas(0)
            Assert.Equal(2, f.Db1.Rows.Count)
            Assert.Equal(M(1500), f.lbltsubtotal.Text)
            Assert.Equal(M(1250), f.lbltotalfull.Text)
            Assert.Equal("Documentos Vencidos 1", f.LblNroDocsVenc.Text)
            Elegir = "LUIS GOMEZ"
            f.tlcliente.PerformClick()
            Assert.Equal("LUIS GOMEZ", f.LblCriterioFinal.Text)
            f.BtnSearch.PerformClick()
            Assert.Equal(1, f.Db1.Rows.Count)
            Assert.Equal("LUIS GOMEZ", f.Db1.Item(1, 0).Value)
            Assert.Equal(M(500), f.lbltotalfull.Text)
            ' The categorized report closes each month with its total, the last one too.
            TestDb.Exec("INSERT INTO deudacustomerlist (lidtipodeuda,lidcliente,ltipodoc,ldocnumber,lfecha,lfechavence,lmonedeuda,ltotaldeuda,ltotalpagado,ltasacambio) VALUES (0,2,1,'F-4',CURDATE() - INTERVAL 1 MONTH,CURDATE(),0,400,0,1)")
            f.CmbMoving.Text = "COMPLETO"
            f.BtnSearch.PerformClick()
            f.ImprimirListadoCategorizadoToolStripMenuItem.PerformClick()
            ' Total rows have "=" in the first cell; one for this month and one for F-4's month
            ' gives 2. "=".Equals returns False on an empty cell instead of throwing.
            Assert.Equal(2, f.DbTemp.Rows.Cast(Of DataGridViewRow)().Count(Function(r) "=".Equals(r.Cells(0).Value)))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub CuentasPorPagarListanProveedoresYSaldosAFavorYPidenCriterio()
        Datos()
        Deudas()
        Using d As New Dialogos(DialogResult.Yes, AddressOf Responder)
            Dim f = Cuentas(2)
            ' Names are sorted before comparing, so the assertion does not depend on the list's
            ' order.
            Assert.Equal({"DROGUERIA NORTE", "INSUMOS SUR"}, f.Db1.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells(1).Value.ToString).OrderBy(Function(x) x).ToArray())
            Assert.Equal(M(2300), f.lbltotalfull.Text)
            ' Filtering by supplier with none picked asks for the criterion and keeps the list.
            f.tlporproveedor.PerformClick()
            f.BtnSearch.PerformClick()
            Assert.Contains("Criterio no definido", d.Titulos)
            Assert.Equal(2, f.Db1.Rows.Count)
            ' Printing runs the search again; refused, it prints nothing.
            d.Titulos.Clear()
            f.ImprimirListadoToolStripMenuItem.PerformClick()
            ' Printing first shows the refresh notice and then the same refusal, so no list is
            ' printed.
            Assert.Equal({"Actualizando contenido", "Criterio no definido"}, d.Titulos)
            ' A supplier picked, then only the overdue documents of all suppliers.
            Elegir = "J-1"
            f.tlporproveedor.PerformClick()
            f.BtnSearch.PerformClick()
            Assert.Equal("DROGUERIA NORTE", f.Db1.Item(1, 0).Value)
            f.tlvencidos.PerformClick()
            f.BtnSearch.PerformClick()
            Assert.Equal(1, f.Db1.Rows.Count)
            Assert.Equal("INSUMOS SUR", f.Db1.Item(1, 0).Value)
            f.Close()
            ' Client payables hold balances in favour. Only LUIS GOMEZ has one, 150, set in
            ' ciafavor.
            f = Cuentas(1)
            Assert.Equal(1, f.Db1.Rows.Count)
            Assert.Equal("LUIS GOMEZ", f.Db1.Item(1, 0).Value)
            Assert.Equal(M(150), f.lbltotalfull.Text)
            f.Close()
        End Using
    End Sub

#End Region

#Region "Bancos"

    ''' <summary>Opens the banks screen as Main's menu does and types a new account.</summary>
    Private Shared Function NuevaCuenta(numero As String, banco As String, observa As String, saldo As String) As Bancos
        Dim f = Global.Clinicas.My.MyProject.Forms.Bancos
        ' The open window is reused, so a second account can be typed after cmdcancel without
        ' showing the form again.
        If Not f.Visible Then Mostrar(f)
        Pestana(f.txtnc)
        f.tlnuevo.PerformClick()
        f.txtnc.Text = numero : f.txtbc.Text = banco : f.txttipo.Text = "CORRIENTE"
        f.txttitul.Text = "CLINICA DEMO" : f.txtobserva.Text = observa : f.txtdisponible.Text = saldo
        f.cmdsalvar.PerformClick()
        Return f
    End Function

    Private Shared Sub Movimiento(f As Bancos, boton As ToolStripButton, concepto As String, referencia As String, monto As String)
        Pestana(f.db2)
        boton.PerformClick()
        f.cmbopera.Text = concepto : f.txtref.Text = referencia : f.txtmontobs.Text = monto
        f.btnadd.PerformClick()
    End Sub

    <Fact>
    Public Sub CuentaBancariaRegistraMovimientosYConciliaElMes()
        Datos()
        Using d As New Dialogos(DialogResult.Yes, AddressOf Responder)
            Dim f = NuevaCuenta("0102123456", "BANCO UNO", "", "5000,5")
            Dim id As Integer = CInt(TestDb.Scalar("SELECT bid FROM banco WHERE bcuenta='0102123456'"))
            Assert.Equal(1, f.db1.Rows.Count)
            Assert.True(f.FindBank(id))
            Movimiento(f, f.tladd, "Deposito", "D-1", "1500")
            Movimiento(f, f.tlegreso, "Cheque cobrado", "CH-7", "300,25")
            ' 5000.5 opening + 1500 deposit − 300.25 cheque gives 6200.25.
            Assert.Equal(6200.25, CDbl(TestDb.Scalar("SELECT btotal FROM banco")))
            Assert.Equal(2, f.db2.Rows.Count)
            f.tlcedit.PerformClick()
            f.txtsaldoinicia.Text = "5000,5"
            f.tlcsave.PerformClick()
            ' The reconciliation splits the month into deposits (1500), outflows (300.25) and the
            ' closing balance (6200.25) from the opening 5000.5.
            Assert.Equal(M(1500), f.lblp1.Text)
            Assert.Equal(M(300.25), f.lblp2.Text)
            Assert.Equal(M(6200.25), f.lblp3.Text)
            ' Editing the outflow to 400 puts the old amount back and takes the new one off.
            f.db2.CurrentCell = f.db2.Item(0, f.db2.Rows.Cast(Of DataGridViewRow)().First(Function(r) r.Cells(2).Value = "CH-7").Index)
            Disparar(f.db2, "OnClick")
            f.tleditc.PerformClick()
            f.txtmontobs.Text = "400"
            f.btnadd.PerformClick()
            ' Editing the cheque puts back 300.25 and takes off 400: 6200.25 + 300.25 − 400 =
            ' 6100.5.
            Assert.Equal(6100.5, CDbl(TestDb.Scalar("SELECT btotal FROM banco")))
            Assert.Equal(M(400), f.lblp2.Text)
            Cerrar(f)
        End Using
    End Sub

    <Fact>
    Public Sub BancoRechazaDatosIncompletosYMovimientosFueraDelMesYAnulaAlEliminar()
        Datos()
        Using d As New Dialogos(DialogResult.Yes, AddressOf Responder)
            ' Account number "01" is refused ("Datos incorrectos"), so no row is saved.
            Dim f = NuevaCuenta("01", "BANCO UNO", "", "0")
            Assert.Equal(0L, TestDb.Scalar("SELECT COUNT(*) FROM banco"))
            f.cmdcancel.PerformClick()
            f = NuevaCuenta("0102123456", "BANCO UNO", "nomina", "100")
            Assert.True(f.FindBank(CInt(TestDb.Scalar("SELECT bid FROM banco"))))
            Movimiento(f, f.tladd, "Deposito", "D-1", "0")
            ' A zero amount was refused as incomplete. A movement dated in last month is refused
            ' too, so the balance stays 100 and the grid empty.
            f.date2.Value = Today.AddMonths(-1)
            f.txtmontobs.Text = "50"
            f.btnadd.PerformClick()
            Assert.Equal(0, f.db2.Rows.Count)
            Assert.Equal(100.0, CDbl(TestDb.Scalar("SELECT btotal FROM banco")))
            Assert.Equal("Datos incorrectos", d.Titulos(0))
            Assert.Contains("Datos incompletos", d.Titulos)
            Assert.StartsWith("Mes del registro", d.Titulos.Last())
            f.date2.Value = Today
            f.btnadd.PerformClick()
            ' The same movement dated today is accepted: 100 + 50 = 150.
            Assert.Equal(150.0, CDbl(TestDb.Scalar("SELECT btotal FROM banco")))
            f.db2.CurrentCell = f.db2.Item(0, 0)
            Disparar(f.db2, "OnClick")
            ' Removing the movement also takes its 50 back off the balance, leaving 100.
            f.tlcremove.PerformClick()
            Assert.Equal(100.0, CDbl(TestDb.Scalar("SELECT btotal FROM banco")))
            Assert.Equal(0, f.db2.Rows.Count)
            ' Stepping back stops at the month two years before the cash date.
            For i As Integer = 1 To 30 : f.t2.PerformClick() : Next
            ' Thirty steps back stop 24 months before today. The label shows the month name's
            ' first three letters in capitals, a dash and the year.
            Assert.Equal(Strings.Left(ModMain.Dev_Mes(Today.AddMonths(-24).Month), 3).ToUpper & "-" & Today.AddMonths(-24).Year, f.Lblmoving.Text)
            Cerrar(f)
        End Using
    End Sub

#End Region

End Class
