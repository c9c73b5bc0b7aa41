Imports System.IO
Imports System.Reflection

''' <summary>
''' Staff, sellers, setup and clinic records: sellers and their commissions (Vendedores),
''' employees, salaries and payroll (empleados), the parameters the program runs on (Setup),
''' service orders (OrderServices), the counts of the data collectors (scanpalm) and the doctors'
''' specialties (Especility, MedicosAdd) and the patients (Pacientes).
''' </summary>
Public Class PersonalTests

    ''' <summary>
    ''' Folder of the current test, made by Datos and used by the tests that place files under it.
    ''' </summary>
    Private Shared carpeta As String

    ''' <summary>Empty staff tables, today as the cash date and a fresh folder for the files.</summary>
    Private Shared Sub Datos()
        TestDb.Open()
        ' Empties every table these tests write, so counts and sums start from zero.
        For Each t In {"vendedores", "ventas", "docventas", "employes", "emprofile", "especialities", "medicosprof", "productos", "moveproducts", "trajustes"}
            TestDb.Exec("DELETE FROM " & t)
        Next
        ' Counters are reset so numbering restarts. The receipt test expects corre7 to read 1
        ' after one paid receipt.
        TestDb.Exec("UPDATE correlos SET corre7=0, corre13=0, corre15=0")
        ModMain.decTot = 2
        ModMain.Mone.Length = 0 : ModMain.Mone.Append("Bs")
        ModMain.Monex1.Length = 0 : ModMain.Monex1.Append("USD")
        ' Flags and user read by the forms are set here so every test runs under the same ones.
        ModMain.WhitoutSafe = True : ModMain.Quien_es = "25admin"
        ModMain.YoSoy = "EQUIPO1"
        ' The forms connect with the same user and password as TestDb.
        ModMain.UserD3xDRoot = TestDb.User : ModMain.PassD3xDRoot = TestDb.Password
        ' A unique folder per test, ending in "/" so subfolder names can be appended to it.
        carpeta = Path.Combine(Path.GetTempPath(), "personal" & Guid.NewGuid().ToString("N")) & "/"
        For Each d In {"Data", "Cuentas", "OrServ", "Servicios/DTColect"}
            ' EmpFolder uses backslashes. With them turned into "/", it joins the path of each of
            ' the four folders the forms read or write.
            Directory.CreateDirectory(carpeta & ModMain.EmpFolder.Replace("\", "/") & d)
        Next
        ' The main and local roots both point to the same new folder.
        ModMain.RutaMain.Length = 0 : ModMain.RutaMain.Append(carpeta)
        ModMain.RutaLocal.Length = 0 : ModMain.RutaLocal.Append(carpeta)
        Global.Clinicas.My.MyProject.Forms.Main.LblFecaja.Text = Today.ToShortDateString()
    End Sub

    Private Shared Function Contar(sql As String) As Long
        ' sql is everything after FROM, so it may carry a JOIN, as in the old profile test.
        Return CLng(TestDb.Scalar("SELECT count(*) FROM " & sql))
    End Function

    Private Shared Function M(valor As Double) As String
        ' Formats an amount the way the forms do, so their labels and cells can be compared as
        ' text.
        Return ModMain.My_Formati(valor, ModMain.decTot, 1)
    End Function

    ''' <summary>Clicks a button or a toolbar button, answering what it opens.</summary>
    Private Shared Function Clic(boton As Object) As List(Of String)
        ' Every question asked is answered Yes, and the titles of what opened are returned.
        Using d As New Dialogos(DialogResult.Yes)
            boton.PerformClick()
            ' DoEvents lets work posted by the click finish before the titles are read.
            Application.DoEvents()
            Return d.Titulos
        End Using
    End Function

    Private Shared Function Abrir(Of T As {Form, New})() As T
        ' Needs a form with a parameterless constructor. The form is shown and pumped once so its
        ' load code has run.
        Dim f As New T
        f.Show()
        Application.DoEvents()
        Return f
    End Function

#Region "Vendedores"

    Private Shared Sub Cerrar(f As Form)
        f.Close()
        Application.DoEvents()
    End Sub

    ''' <summary>Two sellers at 5 % and 3 %, and this month's sales of each, with a credit note.</summary>
    Private Shared Sub Ventas()
        ' Seller 1 earns 5 % and seller 2 earns 3 %.
        TestDb.Exec("INSERT INTO vendedores (vidvende,vnombre,vrif,varea,vporcnt) VALUES (1,'MARIA PEREZ','V1','Consultas',5),(2,'JOSE GOMEZ','V2','Ventas',3)")
        ' dia is the first of this month and antes the tenth of last month, which falls outside
        ' "MES ACTUAL".
        Dim dia As String = Today.ToString("yyyy-MM-") & "01", antes As String = Today.AddMonths(-1).ToString("yyyy-MM-") & "10"
        ' Seller 1 has an invoice of 1000, one of 400 plus 100 exempt with 10 % off, a credit note
        ' of 100, an invoice from last month and F5. Seller 2 has one invoice of 2000.
        TestDb.Exec("INSERT INTO ventas (fpedid,fnumero,fdate,ftipo,fclienten,fclienterif,fbase1,fexento,fpdesc,fcondicion,fidvende) VALUES " &
                    "(1,'F1','" & dia & "','FCT','ANA','V11',1000,0,0,'CONTADO',1),(2,'F2','" & dia & "','FCT','LUIS','V22',400,100,10,'CREDITO',1)," &
                    "(3,'F3','" & dia & "','FCT','CARLA','V33',2000,0,0,'CONTADO',2),(4,'N1','" & dia & "','NCD','ANA','V11',100,0,0,'CONTADO',1)," &
                    "(5,'F4','" & antes & "','FCT','OTRO','V44',999,0,0,'CONTADO',1),(6,'F5','" & dia & "','FCT','ANULADO','',500,0,0,'CONTADO',1)")
    End Sub

    Private Shared Sub Consultar(f As Vendedores, filtro As String)
        ' Tab 2 holds the query controls. The period is the current month and the filter picks the
        ' kind of listing.
        f.TabControl1.SelectTab(2)
        f.Cmbmoving.Text = "MES ACTUAL"
        f.CmbFiltros.Text = filtro
        Clic(f.BtnConsulta)
    End Sub

    <Fact>
    Public Sub GuardaUnVendedorNuevoYLoLista()
        Datos()
        Dim f = Abrir(Of Vendedores)()
        f.TlNuevo.PerformClick()
        ' The percent is typed in the form's own format, and 4.5 must be what gets stored.
        f.Txtvendedor.Text = "Rosa Diaz" : f.txtrif.Text = "V-555" : f.Txtarea.Text = "Laboratorio" : f.TxtPOrcent.Text = M(4.5)
        Clic(f.cmdsalvar)
        Assert.Equal(4.5, CDbl(TestDb.Scalar("SELECT vporcnt FROM vendedores WHERE vnombre='Rosa Diaz'")))
        ' The list shows the name in capitals in its first row.
        Assert.Equal("ROSA DIAZ", f.Db1.Item(1, 0).Value)
        ' After saving, the save button is disabled and the label shows the id the row received.
        Assert.False(f.cmdsalvar.Enabled)
        Assert.Equal(TestDb.Scalar("SELECT vidvende FROM vendedores").ToString, f.LblIdVende.Text)
        Cerrar(f)
    End Sub

    <Fact>
    Public Sub NoGuardaUnVendedorSinNombreYCancelarDevuelveElGuardado()
        Datos()
        Ventas()
        Dim f = Abrir(Of Vendedores)()
        f.TlNuevo.PerformClick()
        ' Only a percent is entered, so the save is refused and the two sellers remain.
        f.TxtPOrcent.Text = "2"
        Assert.Equal({"Datos incompletos"}, Clic(f.cmdsalvar))
        Assert.Equal(2L, Contar("vendedores"))
        f.cmdcancel.PerformClick()
        ' FindVende loads seller 2 into the fields.
        Assert.True(f.FindVende(2))
        f.TlEdit.PerformClick()
        f.Txtvendedor.Text = "OTRO NOMBRE"
        ' Cancelling an edit restores the saved name and makes the field read-only again, and the
        ' table is left untouched.
        f.cmdcancel.PerformClick()
        Assert.Equal("JOSE GOMEZ", f.Txtvendedor.Text)
        Assert.True(f.Txtvendedor.ReadOnly)
        Assert.Equal("JOSE GOMEZ", TestDb.Scalar("SELECT vnombre FROM vendedores WHERE vidvende=2"))
        Cerrar(f)
    End Sub

    <Fact>
    Public Sub EnterAbreElVendedorDeLaFilaEnQueEstaLaLista()
        Datos()
        Ventas()
        TestDb.Exec("INSERT INTO vendedores (vidvende,vnombre,vporcnt) VALUES (3,'ZOE RUIZ',2)")
        Dim f = Abrir(Of Vendedores)()
        ' Moved with the arrows to MARIA PEREZ, between JOSE GOMEZ and ZOE RUIZ.
        f.Db1.CurrentCell = f.Db1.Item(1, 1)
        ' OnKeyDown and OnKeyPress are protected, so reflection sends Enter to the grid as both a
        ' key-down and a key-press.
        GetType(DataGridView).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.Db1, {New KeyEventArgs(Keys.Enter)})
        GetType(DataGridView).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.Db1, {New KeyPressEventArgs(ChrW(13))})
        ' The seller opened is the one in the current row, not the first row.
        Assert.Equal("MARIA PEREZ", f.Txtvendedor.Text)
        Cerrar(f)
    End Sub

    <Fact>
    Public Sub CalculaLasComisionesDelMesDeTodosLosVendedores()
        Datos()
        Ventas()
        Dim f = Abrir(Of Vendedores)()
        Consultar(f, "Documentos")
        ' This month's documents less the void one; the credit note counts against its seller.
        Assert.Equal(4, f.Db2.Rows.Count)
        ' 1000 + (400 + 100 less 10 %) − 100 + 2000 = 1000 + 450 − 100 + 2000 = 3350.
        Assert.Equal(M(3350), f.Ltot2.Text)
        ' Seller 1: 1350 × 5 % = 67.5. Seller 2: 2000 × 3 % = 60. Together they make 127.5.
        Assert.Equal(M(127.5), f.Ltot3.Text)
        Consultar(f, "Documentos Agrupados")
        ' Grouped, the listing has one row per seller.
        Assert.Equal(2, f.Db2.Rows.Count)
        ' Maps the seller id in column 0 to the commission in column 5, so the test does not
        ' depend on row order.
        Dim porVendedor = Enumerable.Range(0, 2).ToDictionary(Function(i) CInt(f.Db2.Item(0, i).Value), Function(i) CStr(f.Db2.Item(5, i).Value))
        Assert.Equal(M(67.5), porVendedor(1))
        Assert.Equal(M(60), porVendedor(2))
        ' Once there are results, paying becomes possible.
        Assert.True(f.TlPagar.Enabled)
        Cerrar(f)
    End Sub

    <Fact>
    Public Sub SinVentasEnElPeriodoNoHayConsultaNiPago()
        Datos()
        ' One seller and no sales at all.
        TestDb.Exec("INSERT INTO vendedores (vidvende,vnombre,vporcnt) VALUES (1,'MARIA PEREZ',5)")
        Dim f = Abrir(Of Vendedores)()
        Dim avisos As List(Of String)
        ' Only the period is set, and the filter is left as it is.
        f.Cmbmoving.Text = "MES ACTUAL"
        Using d As New Dialogos(DialogResult.Yes)
            f.BtnConsulta.PerformClick()
            avisos = d.Titulos
        End Using
        ' The empty query is announced with a single dialog, the grid stays empty and paying stays
        ' disabled.
        Assert.Equal({"Consulta de Vendedores"}, avisos)
        Assert.Equal(0, f.Db2.Rows.Count)
        Assert.False(f.TlPagar.Enabled)
        Cerrar(f)
    End Sub

    <Fact>
    Public Sub LosProductosVendidosLlevanLaComisionDeCadaLinea()
        Datos()
        Ventas()
        Dim dia As String = Today.ToString("yyyy-MM-") & "01"
        ' Order 1 has two consultations at 300 (5 %) and four items at 100 (2 %). Order 2 has one
        ' consultation at 500 (5 %). Order 3 belongs to seller 2.
        TestDb.Exec("INSERT INTO docventas (dv_idpedido,dv_freenow,dv_dateseals,dv_code,dv_details,dv_qty,dv_priceunit,dv_comision,dv_cce) VALUES " &
                    "(1,0,'" & dia & "','P1','CONSULTA',2,300,5,1),(1,0,'" & dia & "','P2','JERINGA',4,100,2,0),(2,0,'" & dia & "','P1','CONSULTA',1,500,5,1),(3,0,'" & dia & "','P3','ECO',1,2000,4,1)")
        Dim f = Abrir(Of Vendedores)()
        ' Only seller 1's orders are counted, so order 3 drops out and two products remain.
        Assert.True(f.FindVende(1))
        f.LblNombreVende.Text = f.Txtvendedor.Text
        Consultar(f, "Productos y Servicios")
        Assert.Equal(2, f.Db2.Rows.Count)
        ' The consultation of the discounted invoice loses its 10 %: 600 x 5 % + 450 x 5 %.
        Dim consulta = Enumerable.Range(0, 2).First(Function(i) CStr(f.Db2.Item(1, i).Value) = "P1")
        ' 2 × 300 + 500 = 1100 before the invoice discount.
        Assert.Equal(M(1100), f.Db2.Item(5, consulta).Value)
        Assert.Equal(M(52.5), f.Db2.Item(7, consulta).Value)
        ' 52.5 for the consultations plus 4 × 100 × 2 % = 8 for the other item gives 60.5.
        Assert.Equal(M(60.5), f.Ltot3.Text)
        Cerrar(f)
    End Sub

    <Fact>
    Public Sub PagarLasComisionesLasMarcaYGuardaSuRecibo()
        Datos()
        Ventas()
        Dim f = Abrir(Of Vendedores)()
        Assert.True(f.FindVende(1))
        f.LblNombreVende.Text = f.Txtvendedor.Text
        Consultar(f, "Documentos")
        ' Only seller 1's documents count: (1000 + 450 − 100) × 5 % = 67.5.
        Assert.Equal(M(67.5), f.Ltot3.Text)
        ' Clic answers Yes to the question of marking the commissions paid.
        Assert.Contains("Marcar comisiones como pagadas", Clic(f.TlPagar))
        ' The paid amount is kept on the seller, and the history gains one row whose column 6
        ' reads 1.
        Assert.Equal(67.5, CDbl(TestDb.Scalar("SELECT vcomiantes FROM vendedores WHERE vidvende=1")))
        Assert.Equal(1, CInt(TestDb.Scalar("SELECT vminomina FROM vendedores WHERE vidvende=1")))
        Assert.Equal(1, f.DbHist.Rows.Count)
        Assert.Equal("1", f.DbHist.Item(6, 0).Value)
        ' The receipt is read back from its file to print.
        Assert.Equal(3, f.DbClonar.Rows.Count)
        Cerrar(f)
    End Sub
#End Region

#Region "Empleados"

    ''' <summary>Two salaries, and the payroll profile: social security 4 % and 0,5 %, 40 hours a week.</summary>
    Private Shared Sub Perfil(f As empleados)
        ' Profile 1 pays 1200 and profile 2 pays 3000, both at 5 days of 8 hours.
        TestDb.Exec("INSERT INTO emprofile (emprid,emprdet,emprtotals,emprdiasxsemanas,emprhorasxdia,emprbono1,emprbono2) VALUES (1,'ENFERMERA',1200,5,8,10,0),(2,'MEDICO',3000,5,8,0,0)")
        ' Opens the profile editor for the deductions and limits.
        Clic(f.tlmodifperfil)
        ' Two deductions, 4 % and 0.5 %, which together take 4.5 %.
        f.tx1.Text = "Seguro Social" : f.txp1.Text = M(4)
        f.tx2.Text = "Paro Forzoso" : f.txp2.Text = M(0.5)
        f.numax1.Value = 40 : f.numax2.Value = 50 : f.numax3.Value = 50 : f.numax4.Value = 30
        Clic(f.cmdsavelo)
    End Sub

    Private Shared Sub NuevoEmpleado(f As empleados, nombre As String, rif As String, sueldo As Integer, periodo As String)
        ' Starts a new employee and moves to the data tab before filling it.
        f.tlnuevoemp.PerformClick()
        f.TabControl1.SelectTab(1)
        f.txtnombre.Text = nombre : f.txtrif.Text = rif : f.txtdir.Text = "Av Bolivar"
        ' The salary profile is picked by position: 0 is 1200 and 1 is 3000.
        f.cmbsueldo.SelectedIndex = sueldo
        f.cmbperiodo.Text = periodo
        ' Both deductions apply to the employee.
        f.chkprv1.Checked = True : f.chkprv2.Checked = True
    End Sub

    <Fact>
    Public Sub GuardaUnEmpleadoConSuSueldoYSuPeriodo()
        Datos()
        Dim f = Abrir(Of empleados)()
        Perfil(f)
        NuevoEmpleado(f, "Carmen Lopez", "V-10.111.222", 0, "Quincenal")
        ' Paid fortnightly, the 1200 salary gives 1200 / 2 = 600 per period.
        Assert.Equal(M(600), f.txtquincena.Text)
        Assert.Contains("Empleados", Clic(f.tlsalvar))
        ' The RIF is stored without dash and dots, and the name in capitals.
        Assert.Equal("CARMEN LOPEZ", TestDb.Scalar("SELECT emnombre FROM employes WHERE emrif='V10111222'"))
        Assert.Equal(600.0, CDbl(TestDb.Scalar("SELECT emotro FROM employes")))
        ' The salary text joins the profile id and its description with a dash.
        Assert.Equal("1-ENFERMERA", TestDb.Scalar("SELECT emsueldotxt FROM employes"))
        Assert.Equal(1, f.db1.Rows.Count)
        Cerrar(f)
    End Sub

    <Fact>
    Public Sub NoGuardaUnEmpleadoSinNombreDireccionNiPeriodo()
        Datos()
        Dim f = Abrir(Of empleados)()
        Perfil(f)
        NuevoEmpleado(f, "", "V-1", 1, "Mensual")
        ' First refusal: no name.
        Assert.Equal({"Datos incompletos"}, Clic(f.tlsalvar))
        f.txtnombre.Text = "Pedro Ruiz" : f.txtdir.Text = ""
        ' Second refusal: no address.
        Assert.Equal({"Datos incompletos"}, Clic(f.tlsalvar))
        f.txtdir.Text = "Calle 5" : f.txtquincena.Text = "0"
        ' Third refusal: a period amount of 0.
        Assert.Equal({"Datos incompletos"}, Clic(f.tlsalvar))
        ' None of the three attempts saved a row.
        Assert.Equal(0L, Contar("employes"))
        f.tlcancel.PerformClick()
        Cerrar(f)
    End Sub

    <Fact>
    Public Sub PagaElPeriodoYLoLlevaALaNominaYAlHistorial()
        Datos()
        Dim f = Abrir(Of empleados)()
        Perfil(f)
        NuevoEmpleado(f, "Carmen Lopez", "V10111222", 0, "Quincenal")
        Clic(f.tlsalvar)
        ' Prepares the payment of the employee just saved.
        f.tlPrepararpagos.PerformClick()
        ' Her week's 40 hours reach no overtime; the deductions are taken half each fortnight.
        Assert.Equal(0D, f.nhorasextrasf.Value)
        f.chkdiasadic.Checked = True
        f.ndiasadic.Value = 2
        ' 600 for the fortnight plus 80 for the two added days gives 680.
        Assert.Equal(M(680), f.lbltotalcargosr.Text)
        ' 4.5 % of 600 is 27, the same as half of 4.5 % of the monthly 1200.
        Assert.Equal(M(27), f.lbltotaldeducr.Text)
        ' 680 − 27 = 653 to pay.
        Assert.Equal(M(653), f.lblapagar.Text)
        Using d As New Dialogos(DialogResult.Yes)
            f.Btnpagar1.PerformClick()
            ' The payment question is answered Yes.
            Assert.Contains("Procesar Pago", d.Titulos)
        End Using
        ' The paid 653 is stored on the employee and shown in column 32 of the payroll row.
        Assert.Equal(653.0, CDbl(TestDb.Scalar("SELECT emafavor FROM employes")))
        Assert.Equal(1, f.dbnomina.Rows.Count)
        Assert.Equal(M(653), f.dbnomina.Item(32, 0).Value)
        ' The history gains one receipt, numbered 1 in column 5.
        Assert.Equal(1, f.dbhis.Rows.Count)
        Assert.Equal("1", f.dbhis.Item(5, 0).Value)
        Cerrar(f)
    End Sub

    <Fact>
    Public Sub UnPagoCuyoReciboNoSeEscribeNoSeRegistra()
        Datos()
        Dim f = Abrir(Of empleados)()
        Perfil(f)
        NuevoEmpleado(f, "Carmen Lopez", "V10111222", 0, "Quincenal")
        Clic(f.tlsalvar)
        f.tlPrepararpagos.PerformClick()
        ' A folder in the place of the receipt's file keeps it from being written.
        Dim recibo As String = carpeta & ModMain.EmpFolder.Replace("\", "/") & "Cuentas/Employs/RecipV101112221.xml"
        Directory.CreateDirectory(recibo)
        ' The write fails, an error dialog is shown and the payment is not stored.
        Assert.Contains("¡Existe algún valor incorrecto!", Clic(f.Btnpagar1))
        Assert.Equal(0.0, CDbl(TestDb.Scalar("SELECT emafavor FROM employes")))
        ' Paid again once it can be written, the receipt keeps the number the counter gave it.
        Directory.Delete(recibo)
        ' With the folder gone, the same payment goes through.
        Clic(f.Btnpagar1)
        Assert.Equal("1", f.dbhis.Item(5, 0).Value)
        Assert.Equal(1L, CLng(TestDb.Scalar("SELECT corre7 FROM correlos")))
        Cerrar(f)
    End Sub

    <Fact>
    Public Sub UnPagoNecesitaUnPeriodoDeFechasValido()
        Datos()
        Dim f = Abrir(Of empleados)()
        Perfil(f)
        NuevoEmpleado(f, "Carmen Lopez", "V10111222", 0, "Quincenal")
        Clic(f.tlsalvar)
        f.tlPrepararpagos.PerformClick()
        ' A period that ends on its start day is refused as equal dates.
        f.aldate.Value = f.deldate.Value
        Assert.Contains("Fechas Iguales", Clic(f.Btnpagar1))
        ' An end before the start is refused.
        f.aldate.Value = f.deldate.Value.AddDays(-1)
        Assert.Contains("Fechas incorrectas", Clic(f.Btnpagar1))
        ' 20 days is longer than a fortnight, so this is refused as well.
        f.aldate.Value = f.deldate.Value.AddDays(20)
        Assert.Contains("Fechas incorrectas", Clic(f.Btnpagar1))
        ' None of the three tries paid anything.
        Assert.Equal(0.0, CDbl(TestDb.Scalar("SELECT emafavor FROM employes")))
        f.btnnocancel.PerformClick()
        Cerrar(f)
    End Sub


    <Fact>
    Public Sub ElReciboDePagoSeImprimeEnUnaPagina()
        Datos()
        Dim f = Abrir(Of empleados)()
        Perfil(f)
        NuevoEmpleado(f, "Carmen Lopez", "V10111222", 0, "Quincenal")
        Clic(f.tlsalvar)
        f.tlPrepararpagos.PerformClick()
        ' Loads the receipt data before printing.
        f.PreprarDatosRecibo()
        Using d As New Dialogos(DialogResult.Yes)
            ' Print_Recibo is private, so reflection calls it with False.
            GetType(empleados).GetMethod("Print_Recibo", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {False})
            ' Paginas holds the printed page counts, and the receipt fits on one page.
            Assert.Equal({1}, d.Paginas)
        End Using
        f.btnnocancel.PerformClick()
        Cerrar(f)
    End Sub

    <Fact>
    Public Sub EliminaUnEmpleado()
        Datos()
        Dim f = Abrir(Of empleados)()
        Perfil(f)
        NuevoEmpleado(f, "Pedro Ruiz", "V20333444", 1, "Mensual")
        Clic(f.tlsalvar)
        Assert.Equal(1L, Contar("employes"))
        ' Deletion is confirmed with Yes, and both the table and the list end empty.
        Assert.Contains("Eliminación de Empleados", Clic(f.tlkillemp))
        Assert.Equal(0L, Contar("employes"))
        Assert.Equal(0, f.db1.Rows.Count)
        Cerrar(f)
    End Sub

    <Fact>
    Public Sub ElPerfilAntiguoSeConvierteUnaVezAunqueSusValoresFallen()
        Datos()
        ' The old layout: salary slot 1 of 1500, and 100 extra hours, which the form's 0 to 99 refuses.
        Dim lineas(99) As String
        ' Only four of the 100 lines get values; the others stay empty.
        lineas(0) = "1500" : lineas(6) = "5" : lineas(9) = "8" : lineas(48) = "100"
        ' Writes the profile file in the old layout, each line carrying the prefix that layout
        ' uses.
        File.WriteAllLines(carpeta & ModMain.EmpFolder.Replace("\", "/") & "Data/perfilE_01_.dat", lineas.Select(Function(l) "Ü" & l))
        ' An employee whose salary text uses the old name.
        TestDb.Exec("INSERT INTO employes (emrif,emnombre,emsueldotxt) VALUES ('V1','ANA','Sueldo Base 1')")
        ' Opening the form twice checks that the conversion runs only once.
        Cerrar(Abrir(Of empleados)())
        Cerrar(Abrir(Of empleados)())
        ' Exactly one employee must point to a converted profile: its text rewritten to the id
        ' followed by "-Sueldo Base", with a total of 1500.
        Assert.Equal(1L, Contar("employes JOIN emprofile ON emsueldotxt=concat(emprid,'-Sueldo Base') AND emprtotals=1500"))
    End Sub
#End Region

#Region "Setup"
    <Fact>
    Public Sub MuestraYGuardaLosParametrosDeLaEmpresaYDelEquipo()
        Datos()
        ' The row with hdecov 10 holds the settings. They start with a rate of 16 and the flag
        ' off.
        TestDb.Exec("UPDATE fijos SET hiva1=16, hinv9=0 WHERE hdecov=10")
        Dim f = Abrir(Of Setup)()
        Assert.Equal("16", f.txtiva1.Text)
        ' Fields stay read-only until modify is pressed.
        Assert.False(f.txtiva1.Enabled)
        f.tlmodif.PerformClick()
        f.txtiva1.Text = "12"
        ' Checking this box stores hinv9 as 1, and VenderSinExiste follows it.
        f.chkmenos.Checked = True
        ' The local cash name goes to conflocal under this machine's name, EQUIPO1.
        f.TxtCajaLocal.Text = "CAJA 9"
        ' The finally block puts the shared settings back and reloads them, so the changed values
        ' do not reach other tests.
        Try
            Assert.Contains("Configuración", Clic(f.tlsave))
            Assert.Equal(12.0, CDbl(TestDb.Scalar("SELECT hiva1 FROM fijos WHERE hdecov=10")))
            Assert.Equal(1, CInt(TestDb.Scalar("SELECT hinv9 FROM fijos WHERE hdecov=10")))
            Assert.Equal("CAJA 9", TestDb.Scalar("SELECT cnombrecaja FROM conflocal WHERE cequipo='EQUIPO1'"))
            ' The program runs on the new values at once.
            Assert.Equal(12.0, ModMain.Iva1)
            Assert.True(ModMain.VenderSinExiste)
            Assert.Equal("CAJA 9", ModMain.NombreCajaLocal.ToString)
        Finally
            TestDb.Exec("UPDATE fijos SET hiva1=16, hinv9=0 WHERE hdecov=10")
            TestDb.Exec("DELETE FROM conflocal WHERE cequipo='EQUIPO1'")
            ' Reloads the global and local settings from the restored rows.
            ModMain.CargarSetupValues()
            ModMain.CONF_LOCAL_OPEN()
        End Try
    End Sub

    <Fact>
    Public Sub NoGuardaUnaTasaQueNoEsNumero()
        Datos()
        TestDb.Exec("UPDATE fijos SET hiva1=16 WHERE hdecov=10")
        Dim f = Abrir(Of Setup)()
        f.tlmodif.PerformClick()
        ' A rate with a letter in it is refused, and the stored 16 remains.
        f.txtiva1.Text = "16x"
        Assert.Equal({"Datos incorrectos"}, Clic(f.tlsave))
        Assert.Equal(16.0, CDbl(TestDb.Scalar("SELECT hiva1 FROM fijos WHERE hdecov=10")))
        f.Close()
    End Sub

    <Fact>
    Public Sub ModificarValoresAbreLosGruposDelEquipoYGuardaSusImpresoras()
        Datos()
        ' With no local row, the machine starts from defaults.
        TestDb.Exec("DELETE FROM conflocal WHERE cequipo='EQUIPO1'")
        Dim f = Abrir(Of Setup)()
        ' The groups stay disabled until modify is pressed.
        Assert.False(f.g11.Enabled)
        f.tlmodif.PerformClick()
        For Each grupo As Control In {f.g11, f.G4, f.G3, f.GroupBox1, f.BtnMakeMedios}
            ' The control's name is the assertion message, to show which control failed.
            Assert.True(grupo.Enabled, grupo.Name)
        Next
        f.cmfacturaaqui.Text = "Forma Libre Carta" : f.txtimpresorafact.Text = "PDF"
        f.Txtpuertoprinter.Text = "COM3" : f.CmbpresuModelo.Text = "Completo"
        Try
            Clic(f.tlsave)
            ' Saving updates the global printer settings at once.
            Assert.Equal("Forma Libre Carta|PDF|COM3|Completo", String.Join("|", ModMain.ImpFact, ModMain.tipoFact, ModMain.PFpuerto, ModMain.ImpPres))
            ' A new form reads the saved model back.
            f = Abrir(Of Setup)()
            Assert.Equal("Completo", f.CmbpresuModelo.Text)
            f.Close()
        Finally
            TestDb.Exec("DELETE FROM conflocal WHERE cequipo='EQUIPO1'")
            ModMain.CONF_LOCAL_OPEN()
        End Try
    End Sub

    <Fact>
    Public Sub LasListasDeModelosOfrecenSoloLosQueSeImprimen()
        Datos()
        Dim f = Abrir(Of Setup)()
        ' "Factura Digital" is offered, but none of the listed fiscal printer models are.
        Dim modelos = f.cmfacturaaqui.Items.Cast(Of String)()
        Assert.Contains("Factura Digital", modelos)
        For Each modelo In {"Vmax 280", "Vmax 223/224", "Vmax 300", "Dascom Tally 1125_OLD"}
            Assert.DoesNotContain("Impresora Fiscal " & modelo, modelos)
        Next
        Assert.Equal({"Estandar", "Completo", "Ticket", "Ticket Mini"}, f.CmbpresuModelo.Items.Cast(Of String)())
        f.Close()
    End Sub

    ''' <summary>A mail server on this machine that takes one message; the task gives what it was sent.</summary>
    Private Shared Function ServidorDeCorreo(ByRef puerto As Integer) As Threading.Tasks.Task(Of String)
        ' Port 0 lets the system choose. The listener stays open until its single session ends.
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        ' The port is handed back through ByRef before the task starts, so the test can point the
        ' client at it.
        puerto = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        Return Threading.Tasks.Task.Run(Function()
                            ' Serves one client only. AutoFlush and CRLF line ends send each reply
                            ' at once, ending as SMTP lines do.
                            Using c = l.AcceptTcpClient(), r As New StreamReader(c.GetStream()), w As New StreamWriter(c.GetStream()) With {.AutoFlush = True, .NewLine = vbCrLf}
                                Dim recibido As New Text.StringBuilder
                                ' The 220 greeting opens the session.
                                w.WriteLine("220 listo")
                                Dim linea As String = r.ReadLine()
                                ' Every line up to QUIT, or until the stream closes, is recorded
                                ' and answered with 250.
                                While linea IsNot Nothing AndAlso Not linea.StartsWith("QUIT")
                                    recibido.AppendLine(linea)
                                    ' After DATA, 354 invites the message, whose lines are read
                                    ' and recorded up to the lone dot that ends it.
                                    If linea = "DATA" Then
                                        w.WriteLine("354 siga")
                                        Do : linea = r.ReadLine() : recibido.AppendLine(linea) : Loop Until linea = "."
                                    End If
                                    w.WriteLine("250 ok")
                                    linea = r.ReadLine()
                                End While
                                ' 221 ends the session. The listener is stopped and the whole
                                ' transcript becomes the task's result.
                                w.WriteLine("221 adios")
                                l.Stop()
                                Return recibido.ToString
                            End Using
                        End Function)
    End Function

    <Fact>
    Public Sub ElServidorDeCorreoDeLaConfiguracionRecibeLosCorreos()
        Datos()
        Dim puerto As Integer
        Dim servidor = ServidorDeCorreo(puerto)
        Dim f = Abrir(Of Setup)()
        f.tlmodif.PerformClick()
        ' Points the mail settings at the local server and its port.
        f.txtstmp.Text = "localhost" : f.txtmailport.Text = CStr(puerto) : f.txthostuser.Text = "caja" : f.txthostpassword.Text = "secreto"
        f.txtrecip.Text = "jefe@clinica.test"
        Clic(f.tlsave)
        ' A new form shows the saved recipient and port, read back after saving.
        f = Abrir(Of Setup)()
        Assert.Equal("jefe@clinica.test", f.txtrecip.Text)
        Assert.Equal(CStr(puerto), f.txtmailport.Text)
        f.Close()
        ' With no address given, the mail goes to the one of the settings.
        Assert.True(New Correo().Enviar_correo("", "Cierre del dia", "Ventas 116", Nothing))
        ' Result waits until the server has seen the session end.
        Dim recibido As String = servidor.Result
        ' The recipient from the settings reached the server, and the subject went into the
        ' message headers.
        Assert.Contains("RCPT TO:<jefe@clinica.test>", recibido)
        Assert.Contains("Subject: Cierre del dia", recibido)
    End Sub
#End Region

#Region "Ordenes de servicio"
    <Fact>
    Public Sub GuardaUnaOrdenDeServicioYLaVuelveAAbrir()
        Datos()
        Dim f = Abrir(Of OrderServices)()
        f.tlnew.PerformClick()
        f.cmbsujeto.Text = "Cliente"
        f.txtrifprov.Text = "V-123" : f.txtprov.Text = "ANA ROJAS" : f.txtmail.Text = "ana@x.com"
        f.cmbtipoorden.Text = "Equipo Electrónico"
        ' Filling the fields for the chosen order type names the first extra field "Nro. Serial".
        f.LLenarelTipoorden(f.cmbtipoorden.Text)
        Assert.Equal("Nro. Serial", f.lble1.Text)
        f.txte1.Text = "SN-77" : f.txte2.Text = "Tensiometro"
        f.txtconcepto.Text = "Revision" : f.txtcosto.Text = "40" : f.btnadd.PerformClick()
        f.txtconcepto.Text = "Cambio de pera" : f.txtcosto.Text = "15" : f.btnadd.PerformClick()
        ' The two concepts of 40 and 15 add up to 55.
        Assert.Equal(M(55), f.lblfulltotal.Text)
        Clic(f.tlsave)
        ' The first saved order gets number 1, and the counter read with key 'ñ' moves to 1.
        Assert.Equal("1", f.lblordennro.Text)
        Assert.Equal(1, ModMain.LoadSecuencial_Numbers("ñ"c))
        ' Cancelling clears the lines. Reopening order "1" then brings back the requester, the
        ' extra field, both lines and the total.
        f.tlcancel.PerformClick()
        Assert.Equal(0, f.db1.Rows.Count)
        Assert.True(f.AbrirOrdensitas("1"))
        Assert.Equal("ANA ROJAS", f.txtprov.Text)
        Assert.Equal("SN-77", f.txte1.Text)
        Assert.Equal(2, f.db1.Rows.Count)
        Assert.Equal(M(55), f.lblfulltotal.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub NoGuardaUnaOrdenSinSolicitanteNiConceptos()
        Datos()
        Dim f = Abrir(Of OrderServices)()
        f.tlnew.PerformClick()
        ' With no subject set, the save is refused first.
        Assert.Equal({"Sujeto no definido"}, Clic(f.tlsave))
        f.txtrifprov.Text = "V-123" : f.txtprov.Text = "ANA ROJAS"
        ' With a requester but no concept lines, it is refused again.
        Assert.Equal({"Datos incompletos"}, Clic(f.tlsave))
        ' Neither refusal took a number from the counter.
        Assert.Equal("0", f.lblordennro.Text)
        Assert.Equal(0, ModMain.LoadSecuencial_Numbers("ñ"c))
        f.tlcancel.PerformClick()
        f.Close()
    End Sub
#End Region

#Region "Recoleccion de datos"
    <Fact>
    Public Sub AplicaElConteoDeLosRecolectoresAlInventario()
        Datos()
        TestDb.Exec("INSERT INTO productos (pcode,pdescribe,pmedida,pexiste,pcosto,pventa1,pden) VALUES " &
                    "('JER5','JERINGA','UNI',20,2,3,0),('GASA','GASA','UNI',10,1,2,0),('ALC','ALCOHOL','LIT',8,4,6,0)")
        ' The collector counted 15 syringes and 12 gauzes in the main store; the alcohol was not counted.
        File.WriteAllLines(carpeta & ModMain.EmpFolder.Replace("\", "/") & "Servicios/DTColect/Pro1.csa", {"JER5;JERINGA;15;0;0;0;", "GASA;GASA;12;0;0;0;"})
        ' The file written above holds one line per product: code, description, counted quantity
        ' and further fields, split by semicolons. Opening the form lists it.
        Dim f = Abrir(Of scanpalm)()
        Assert.Equal(1, f.list1.Items.Count)
        ' Starting reads the counts and enables applying them.
        Clic(f.tlstar)
        Assert.True(f.tlaplicar.Enabled)
        Assert.Contains("Ajustes aplicados Satisfactoriamente", Clic(f.tlaplicar))
        ' Counted products take the count, so 20 becomes 15 and 10 becomes 12, while the uncounted
        ' one keeps 8.
        Assert.Equal(15.0, CDbl(TestDb.Scalar("SELECT pexiste FROM productos WHERE pcode='JER5'")))
        Assert.Equal(12.0, CDbl(TestDb.Scalar("SELECT pexiste FROM productos WHERE pcode='GASA'")))
        Assert.Equal(8.0, CDbl(TestDb.Scalar("SELECT pexiste FROM productos WHERE pcode='ALC'")))
        ' The shortage leaves as auto-consumption, with its movement and its adjustment.
        Assert.Equal(5.0, CDbl(TestDb.Scalar("SELECT msalidas FROM moveproducts WHERE mcode='JER5'")))
        ' The surplus of 12 − 10 = 2 enters as a movement.
        Assert.Equal(2.0, CDbl(TestDb.Scalar("SELECT mentradas FROM moveproducts WHERE mcode='GASA'")))
        ' The adjustment total of 10 matches the five missing units at cost 2.
        Assert.Equal(10.0, CDbl(TestDb.Scalar("SELECT trtotal FROM trajustes")))
        ' The applied file leaves the list.
        Assert.Equal(0, f.list1.Items.Count)
        f.Close()
    End Sub
#End Region

#Region "Medicos y especialidades"
    <Fact>
    Public Sub UnaEspecialidadNuevaLeDaNombreAlMedicoQueSeFactura()
        Datos()
        ' Both doctors have specialty 1, but only the first is active.
        TestDb.Exec("INSERT INTO medicosprof (mid,mrif,mnombre,mactive,midespeciality) VALUES (1,'V100','LUISA MORA',1,1),(2,'V200','PABLO SOSA',0,1)")
        Dim e = Abrir(Of Especility)()
        e.tlnew.PerformClick()
        ' The first code on an empty table is 1.
        Assert.Equal("1", e.txtcode.Text)
        e.txtdescribe.Text = "Cardiologia"
        Assert.Contains("Nueva Especialidad", Clic(e.tlsave))
        ' The description is stored in capitals.
        Assert.Equal("CARDIOLOGIA", TestDb.Scalar("SELECT especiality_name FROM especialities WHERE especiality_code=1"))
        e.Close()
        Dim m As New MedicosAdd
        ' The active doctor is found, with the new specialty's name.
        Assert.True(m.FindMedicos("V100", 1))
        Assert.Equal("CARDIOLOGIA", m.TxtEspecialidad.Text)
        Assert.Equal("Honorarios: CARDIOLOGIA (LUISA MORA,V100)", m.lblAddtText.Text)
        ' An inactive doctor is not billed.
        Assert.False(m.FindMedicos("V200", 1))
        m.Close()
    End Sub
    <Fact>
    Public Sub EditarUnaEspecialidadGuardaSuDetalleYUnaNuevaEmpiezaSinEl()
        Datos()
        TestDb.Exec("INSERT INTO especialities (especiality_code,especiality_name,especiality_describe) VALUES (1,'CARDIOLOGIA','CORAZON')")
        Dim e = Abrir(Of Especility)()
        ' OnClick is protected, so reflection clicks the grid after its first row is selected,
        ' which loads that row.
        e.db1.CurrentCell = e.db1.Rows(0).Cells(0)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(e.db1, {EventArgs.Empty})
        e.tledit.PerformClick()
        e.txtdescribe.Text = "Cardiologia Adultos"
        ' Only the name was changed, so the description CORAZON stays.
        Assert.Contains("Modificada la especialidad", Clic(e.tlsave))
        Assert.Equal("CORAZON", TestDb.Scalar("SELECT especiality_describe FROM especialities WHERE especiality_code=1"))
        e.db1.CurrentCell = e.db1.Rows(0).Cells(0)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(e.db1, {EventArgs.Empty})
        ' A new specialty is started after loading one.
        e.tlnew.PerformClick()
        e.txtdescribe.Text = "Neumologia"
        Clic(e.tlsave)
        ' The new one is saved with an empty description, not the one loaded before.
        Assert.Equal("", TestDb.Scalar("SELECT especiality_describe FROM especialities WHERE especiality_code=2"))
        e.Close()
    End Sub
    <Fact>
    Public Sub LaCartaAvalDelPacienteSeBuscaYSeGuarda()
        Datos()
        TestDb.Exec("DELETE FROM acartas") : TestDb.Exec("DELETE FROM pacientes")
        ' Patient 7, and a letter CA-1 for that patient.
        TestDb.Exec("INSERT INTO pacientes (cid,crif,cnombre,chistoria) VALUES (7,'V-77','ELENA PAZ','H-12')")
        TestDb.Exec("INSERT INTO acartas (aval,aidpaciente,afecha,vfecha,ainterviene,aseguro) VALUES ('CA-1',7,'2026-01-10','2026-02-10','APENDICECTOMIA','SEGUROS ALFA')")
        Dim f As New Procedimientos
        ' Prepared for patient 7 and letter CA-1, the form loads both the letter and the patient.
        f.PreparoEntorno(2, 7, "", "", "CA-1", "", "", "", "", "")
        f.Show()
        Application.DoEvents()
        Assert.Equal("APENDICECTOMIA", f.TxtIntervencion.Text)
        Assert.Equal("SEGUROS ALFA", f.TxtSeguro.Text)
        Assert.Equal("ELENA PAZ", f.TxtCliente.Text)
        Assert.Equal(New Date(2026, 2, 10), f.TxtDateVence.Value.Date)
        ' A new letter number with another intervention.
        f.TxtCartaAval.Text = "CA-2" : f.TxtIntervencion.Text = "CONTROL"
        Clic(f.TlIncluir)
        ' Including saves it as a new letter for the same patient.
        Assert.Equal("CONTROL", TestDb.Scalar("SELECT ainterviene FROM acartas WHERE aval='CA-2' AND aidpaciente=7"))
        ' The payment screen finds the patient's letter, so Enter opens no new procedure.
        Dim p As New PagoNew
        ' The payment form finds the existing letter of patient 7.
        Assert.True(p.CartasFind("CA-1", 7))
        p.Dispose()
    End Sub
    <Fact>
    Public Sub UnPacienteSeGuardaSeEditaDesdeLaListaYElPagoLoEncuentraPorSuCedula()
        Datos()
        TestDb.Exec("DELETE FROM pacientes")
        Dim f = Abrir(Of Pacientes)()
        ' Without a RIF nothing is saved.
        f.txtnombre.Text = "Elena Paz"
        ' The save is refused with a single dialog and nothing is stored.
        Assert.Equal({"Pacientes"}, Clic(f.btnguardar))
        Assert.Equal(0L, Contar("pacientes"))
        ' With a RIF given, the patient is saved.
        f.txtrif.Text = "V-12.345.678" : f.txthistoria.Text = "h-1" : Clic(f.btnguardar)
        ' A second patient.
        f.txtrif.Text = "V-9" : f.txtnombre.Text = "Luis Mora" : Clic(f.btnguardar)
        f.db1.CurrentCell = f.db1.Rows(0).Cells(0)
        ' OnCellClick is protected, so reflection clicks the first row to load it.
        GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.db1, {New DataGridViewCellEventArgs(0, 0)})
        ' The history number was stored in capitals.
        Assert.Equal("H-1", f.txthistoria.Text)
        ' Saving a loaded patient updates it, so the count stays at 2.
        f.txtnombre.Text = "Elena Paz de Mora" : Clic(f.btnguardar)
        f.Close()
        Assert.Equal(2L, Contar("pacientes"))
        Dim p As New PagoNew
        ' The payment form finds the patient by the cedula as typed, bringing the name and history
        ' with it.
        Assert.True(p.LocalPaciente("V-12.345.678", True))
        Assert.Equal("ELENA PAZ DE MORA", p.TxtPnombre.Text)
        Assert.Equal("H-1", p.lblhistoria.Text)
        p.Dispose()
    End Sub
#End Region
End Class
