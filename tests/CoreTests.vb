Imports System.IO

''' <summary>
''' Core: the start (settings file, database checks, station settings), users and login,
''' operator sessions, the business day, backups, the sealed documents check and the amounts
''' in words.
''' </summary>
Public Class CoreTests

    ''' <summary>
    ''' Center is created because files read and written through RutaLocal live under it, for
    ''' example Center/Errores.log.
    ''' </summary>
    Private Shared Function Carpeta() As String
        Dim d As String = Path.Combine(Path.GetTempPath(), "core_" & Guid.NewGuid().ToString("N")) & "/"
        Directory.CreateDirectory(d & "Center")
        Return d
    End Function

    ''' <summary>
    ''' Builds one block of the start settings file as the settings dialog writes it. The database
    ''' user and password go through Correo.EncriptarCadena, and PREF "1" marks the block preferred.
    ''' numero goes in PATH4. The database name is DBASE followed by this number, so an empty one
    ''' gives DBASE alone (OTRA below).
    ''' </summary>
    Private Shared Function Bloque(nombre As String, servidor As String, base As String, numero As String, pref As String) As Dictionary(Of String, String)
        Dim c As New Correo
        Return New Dictionary(Of String, String) From {
            {"NAME", nombre}, {"TYPE", "1"}, {"SERVER", servidor}, {"DBASE", base}, {"PASSDB", ""}, {"PATH1", "/tmp"},
            {"PATH2", "/tmp/copias"}, {"PATH3", "/usr/bin"}, {"PREF", pref}, {"PATH4", numero}, {"PATH5", "3"}, {"PATH6", ""},
            {"TASK", "0"}, {"UDBMN", c.EncriptarCadena("clinicas")}, {"PSDBM", c.EncriptarCadena("clinicas")}, {"PDFRE", ""}}
    End Function

    <Fact>
    Public Sub SettingsDialogWritesTheFileTheStartReads()
        ' RutaLocal, EmpFolder and RutaMain are saved here and restored in Finally, because the
        ' test points the start at a temp folder and LeerInicio overwrites these globals.
        Dim rutaAntes As String = ModMain.RutaLocal.ToString, carpetaAntes As String = ModMain.EmpFolder, mainAntes As String = ModMain.RutaMain.ToString
        ModMain.RutaLocal.Length = 0 : ModMain.RutaLocal.Append(Carpeta())
        Try
            ' No settings file exists in the new folder yet, so the start has nothing to read.
            Assert.False(ModMain.LeerInicio())
            Dim f As New ConfRut
            Using d As New Dialogos
                f.Show()
                f.txtnombre.Text = "CLINICA NORTE" : f.txtserver.Text = "127.0.0.1" : f.txtdbase.Text = "D3CLINIC_" : f.txtnumdb.Text = "TEST"
                f.txtuserdb.Text = "clinicas" : f.txtpassdb.Text = "clinicas" : f.txtruta.Text = "/tmp" : f.txtfolder.Text = "3"
                ' With an empty server the save writes nothing that LeerInicio can load, so the
                ' second check still fails.
                f.txtserver.Text = ""
                f.btnguardar.PerformClick()
                Assert.False(ModMain.LeerInicio())
                f.txtserver.Text = "127.0.0.1"
                f.btnguardar.PerformClick()
            End Using
            ' Reading the file back gives the base joined to its number (D3CLINIC_ + TEST) and
            ' folder "3" turned into "Base3\".
            Assert.Equal("CLINICA NORTE", ModMain.fantasia.ToString)
            Assert.Equal("D3CLINIC_TEST", ModMain.DBGlobal)
            Assert.Equal("clinicas", ModMain.UserD3xDRoot)
            Assert.Equal("Base3\", ModMain.EmpFolder)
            ' A later block marked preferred wins over the first one.
            Dim bloques = ModMain.BloquesDeInicio()
            bloques.Add(Bloque("SUR", "10.1.1.1", "OTRA", "", "1"))
            ModMain.GuardarBloquesDeInicio(bloques)
            Assert.True(ModMain.LeerInicio())
            Assert.Equal("10.1.1.1", ModMain.Ser_localHost)
            Assert.Equal("OTRA", ModMain.DBGlobal)
        Finally
            ModMain.RutaLocal.Length = 0 : ModMain.RutaLocal.Append(rutaAntes)
            ModMain.EmpFolder = carpetaAntes
            ModMain.RutaMain.Length = 0 : ModMain.RutaMain.Append(mainAntes)
            ' LeerInicio left the connection globals on the appended block, so the test database
            ' is opened again for the tests that follow.
            TestDb.Open()
        End Try
    End Sub

    <Fact>
    Public Sub MainMenusFollowTheModulesAndTheLock()
        Dim m = Global.Clinicas.My.MyProject.Forms.Main
        ModMain.SucurYes = 1 : ModMain.PermiteSMS = False : ModMain.MyCodeCountry = 862 : ModMain.IsAgenteRetIva = False
        ModMain.VerificarModulos()
        Assert.True(m.SucursalesToolStripMenuItem.Available)
        Assert.False(m.EnviarSMSMasivoToolStripMenuItem.Available)
        Assert.True(m.RetenMnuItem.Available)
        Assert.False(m.mnuRetIvaEmite.Enabled)
        ModMain.DeteneryBloquear(True)
        Assert.False(m.mnuventas.Enabled)
        Assert.True(m.mnuavanced.Enabled)
        ModMain.DeteneryBloquear(False)
        Assert.True(m.mnuventas.Enabled)
    End Sub

    ''' <summary>
    ''' Clicking these parent menus must raise no message box and open no supplier form. WhitoutSafe
    ''' skips the permission prompt.
    ''' </summary>
    <Fact>
    Public Sub TheParentMenusOfSuppliersAndTaxBooksOpenNothingThemselves()
        Dim m = Global.Clinicas.My.MyProject.Forms.Main
        ModMain.WhitoutSafe = True : ModMain.Quien_es = "25admin"
        Using d As New Dialogos
            m.mnuprovee.PerformClick()
            m.LibroResumenDeIvaToolStripMenuItem.PerformClick()
            Application.DoEvents()
            Assert.Empty(d.Titulos)
        End Using
        Assert.DoesNotContain(Application.OpenForms.Cast(Of Form)(), Function(f) TypeOf f Is proveedor)
    End Sub

    ''' <summary>
    ''' Station rows are removed first, so CONF_LOCAL_OPEN falls back to the row with an empty
    ''' cequipo (CAJA 1, day key required). Adding a row for YoSoy then overrides printer, cash
    ''' register name and the day key.
    ''' </summary>
    <Fact>
    Public Sub DatabaseChecksLoadTheSetupAndTheStationSettings()
        TestDb.Open()
        TestDb.Exec("DELETE FROM conflocal WHERE cequipo<>''")
        ModMain.YoSoy = "EQUIPO-PRUEBA"
        Assert.True(ModMain.VerificarVerDB())
        ' CPruebaBase answers True only for a database that the server lacks.
        Assert.False(Module1.CPruebaBase(TestDb.Server, TestDb.User, TestDb.Password, TestDb.Database))
        ' The same server and credentials with a made-up database name give the opposite answer.
        Assert.True(Module1.CPruebaBase(TestDb.Server, TestDb.User, TestDb.Password, TestDb.Database & "_NO"))
        Assert.True(ModMain.CargarSetupValues())
        Assert.Equal("CLINICA DEMO", ModMain.NombreEmpresa.ToString)
        Assert.Equal(16.0, ModMain.Iva1)
        Assert.Equal(862, ModMain.CodigoCountryMain)
        ModMain.CONF_LOCAL_OPEN()
        Assert.True(ModMain.claveBeginDay)
        Assert.Equal("CAJA 1", ModMain.NombreCajaLocal.ToString)
        TestDb.Exec("INSERT INTO conflocal(cequipo,cimpfact,cnombrecaja,cclavebeginday) VALUES('EQUIPO-PRUEBA','Impresora PDF','CAJA 2',0)")
        ModMain.CONF_LOCAL_OPEN()
        Assert.False(ModMain.claveBeginDay)
        Assert.Equal("Impresora PDF", ModMain.ImpFact.ToString)
        Assert.Equal("CAJA 2", ModMain.NombreCajaLocal.ToString)
        TestDb.Exec("DELETE FROM conflocal WHERE cequipo<>''")
    End Sub

    ''' <summary>
    ''' A user with an empty key is not stored (pedro). The stored password is 64 characters long,
    ''' the length of a hex SHA-256. Saving maria again with no key and level 23 keeps clave1
    ''' working, and the login builds Quien_es from level 23 followed by the permissions padded with
    ''' zeros. Wrong or empty keys are refused.
    ''' </summary>
    <Fact>
    Public Sub UsersAreSavedWithHashedPasswordsAndLogIn()
        TestDb.Open()
        TestDb.Exec("DELETE FROM usuarios WHERE user<>'admin'")
        Dim f As New usuariosf
        Using d As New Dialogos
            f.Show()
            f.txtusuario.Text = "Maria" : f.txtclave.Text = "clave1" : f.cmbnivel.Text = "22" : f.txtpermisos.Text = "1010"
            f.btnguardar.PerformClick()
            f.txtusuario.Text = "pedro" : f.txtclave.Text = "" : f.cmbnivel.Text = "19"
            f.btnguardar.PerformClick()
            f.txtusuario.Text = "maria" : f.txtclave.Text = "" : f.cmbnivel.Text = "23"
            f.btnguardar.PerformClick()
            f.Close()
        End Using
        Assert.Equal(0L, CLng(TestDb.Scalar("SELECT count(*) FROM usuarios WHERE user='pedro'")))
        Assert.Equal(64, CStr(TestDb.Scalar("SELECT password FROM usuarios WHERE user='maria'")).Length)
        Assert.True(ModMain.IngresoSafeKeyPass("maria", "clave1"))
        Assert.Equal("231010" & StrDup(39, "0"), ModMain.Quien_es)
        Assert.False(ModMain.IngresoSafeKeyPass("maria", "otra"))
        Assert.False(ModMain.IngresoSafeKeyPass("maria", ""))
    End Sub

    <Fact>
    Public Sub AUserSavedWithAShortKeyIsRefusedWhatItsKeyLacks()
        TestDb.Open()
        TestDb.Exec("DELETE FROM usuarios WHERE user<>'admin'")
        Dim f As New usuariosf
        Using d As New Dialogos
            f.Show()
            f.txtusuario.Text = "recepcion1" : f.txtclave.Text = "recep123" : f.cmbnivel.Text = "22" : f.txtpermisos.Text = ""
            f.btnguardar.PerformClick()
            f.txtusuario.Text = "recepcion2" : f.txtclave.Text = "recep123" : f.txtpermisos.Text = StrDup(26, "1")
            f.btnguardar.PerformClick()
            f.Close()
        End Using
        ' Reporte de Documentos (17) reads a level-22 key at position 25.
        ModMain.WhitoutSafe = False
        ' With WhitoutSafe off, Seguro opens the Password box, and the handler types each user in
        ' turn. Only the 26-character key is granted (HrespA). The empty key gets "Usuario no
        ' Autorizado".
        For Each u In {"recepcion1", "recepcion2"}
            Using d As New Dialogos(, Function(w)
                                         If TypeOf w IsNot Password Then Return False
                                         Dim p = DirectCast(w, Password)
                                         p.txtusuario.Text = u : p.txtclave.Text = "recep123" : p.btnaceptar.PerformClick()
                                         Return True
                                     End Function)
                ModMain.Seguro(17, "Reporte de Documentos")
                Assert.Equal(u = "recepcion2", ModMain.HrespA)
                Assert.Equal(u = "recepcion1", d.Titulos.Contains("Usuario no Autorizado"))
            End Using
        Next
        ' The fiscal audit asks for the same rights (Reportes generales, position 26) before its key.
        Dim m = Global.Clinicas.My.MyProject.Forms.Main
        ' The support key is answered so that refusing recepcion2 can only come from the rights
        ' check, and the audit form never opens.
        m.LblFecaja.Text = Today.ToShortDateString() : ModMain.MyCodeCountry = 862
        Using d As New Dialogos(, Function(w)
                                     If TypeOf w Is Password Then
                                         Dim p = DirectCast(w, Password)
                                         p.txtusuario.Text = "recepcion2" : p.txtclave.Text = "recep123" : p.btnaceptar.PerformClick()
                                     ElseIf w.Text = "Función de Soporte" Then
                                         w.Controls.OfType(Of TextBox)().First().Text = "seniat" & Today.Year : w.AcceptButton.PerformClick()
                                     Else
                                         Return False
                                     End If
                                     Return True
                                 End Function)
            m.AuditoriaSeniatToolStripMenuItem.PerformClick()
            Application.DoEvents()
            Assert.Contains("Usuario no Autorizado", d.Titulos)
        End Using
        Assert.DoesNotContain(m.MdiChildren, Function(x) TypeOf x Is AuditoriaFiscal)
        ' The default Password instance is disposed so a later test gets a fresh one, and the
        ' globals go back to what the other tests expect.
        Global.Clinicas.My.MyProject.Forms.Password.Dispose()
        ModMain.WhitoutSafe = True : ModMain.Quien_es = "25admin"
    End Sub

    <Fact>
    Public Sub OperatorSessionStartsOnlyWithThePasswordAndEnds()
        TestDb.Open()
        TestDb.Exec("DELETE FROM sesions")
        ' INSERT IGNORE keeps an existing admin and only creates one, with the key "admin" hashed,
        ' when missing.
        TestDb.Exec("INSERT IGNORE INTO usuarios (user, password, permisos, logsg) VALUES ('admin', SHA2('admin', 256), '', 25)")
        ModMain.OperadorDiariodeTurno = "" : ModMain.EstacionDiarioTurno = ""
        Dim f As New SessionsFrm
        Using d As New Dialogos
            ' Mode 1 opens a session. A wrong key writes no row and sets no operator. The right
            ' key sets the operator and station and writes a row with status 1. Mode 3 with the
            ' key closes it (status 0) and clears the operator.
            f.PredefinirParametros("admin", "CAJA 1", 1)
            f.Show()
            f.txtclave.Text = "mala"
            f.btnaplicar.PerformClick()
            Assert.Equal(0L, CLng(TestDb.Scalar("SELECT count(*) FROM sesions")))
            Assert.Equal("", ModMain.OperadorDiariodeTurno)
            f.txtclave.Text = "admin"
            f.btnaplicar.PerformClick()
        End Using
        Assert.Equal("admin", ModMain.OperadorDiariodeTurno)
        Assert.Equal("CAJA 1", ModMain.EstacionDiarioTurno)
        Assert.Equal(1, CInt(TestDb.Scalar("SELECT sstatus FROM sesions WHERE susuario='admin'")))
        f = New SessionsFrm
        f.PredefinirParametros("admin", "CAJA 1", 3)
        f.Show()
        f.txtclave.Text = "admin"
        f.btnaplicar.PerformClick()
        Assert.Equal(0, CInt(TestDb.Scalar("SELECT sstatus FROM sesions WHERE susuario='admin'")))
        Assert.Equal("", ModMain.OperadorDiariodeTurno)
    End Sub

    <Fact>
    Public Sub TheDayRowIsCreatedOpenWhenMissing()
        TestDb.Open()
        TestDb.Exec("DELETE FROM dailydat")
        Global.Clinicas.My.MyProject.Forms.Main.UpdateHeres()
        ' With no day row, UpdateHeres creates row 10 with status 0 and today's date. Main then
        ' shows Iniciado and disables the open-day menu.
        Assert.Equal(0, CInt(TestDb.Scalar("SELECT destadodia FROM dailydat WHERE ddecovi=10")))
        Assert.Equal(Today, CDate(TestDb.Scalar("SELECT dfecha1 FROM dailydat WHERE ddecovi=10")))
        Assert.Equal("Iniciado", Global.Clinicas.My.MyProject.Forms.Main.Lblestado.Text)
        Assert.False(Global.Clinicas.My.MyProject.Forms.Main.mnuabrir.Enabled)
    End Sub

    <Fact>
    Public Sub FailedStatementsAreLoggedOnlyInMode0()
        TestDb.Open()
        Dim rutaAntes As String = ModMain.RutaLocal.ToString
        ModMain.RutaLocal.Length = 0 : ModMain.RutaLocal.Append(Carpeta())
        Try
            Dim log As String = ModMain.RutaLocal.ToString & "Center/Errores.log"
            ' Mode 1 fails silently. Mode 0 appends the failed statement to Center/Errores.log,
            ' and a valid statement returns True.
            Assert.False(Module1.CrearVarios("UPDATE tabla_que_no_existe SET x=1", 1))
            Assert.False(File.Exists(log))
            Assert.False(Module1.CrearVarios("UPDATE tabla_que_no_existe SET x=1", 0))
            Assert.Contains("tabla_que_no_existe", File.ReadAllText(log))
            Assert.True(Module1.CrearVarios("UPDATE fijos SET hotros='' WHERE hdecov=10", 0))
        Finally
            ModMain.RutaLocal.Length = 0 : ModMain.RutaLocal.Append(rutaAntes)
        End Try
    End Sub

    <Fact>
    Public Sub AlteredSealedDocumentsAreMarkedCritical()
        TestDb.Open()
        TestDb.Exec("DELETE FROM ventas WHERE fpedid IN (9001,9002)")
        TestDb.Exec("DELETE FROM nauditoria")
        ' 9001 is sealed with the SHA-256 of "9001_150.5", which matches its total. 9002's seal
        ' was made for a total of 90 but the row holds 99. The check marks only 9002 as critical,
        ' with nregistros -1, and names it in ntabaudithas.
        TestDb.Exec("INSERT INTO ventas(fpedid,ftipo,fdate,ftotal,fempty3,fdetallepago) VALUES(9001,'FCT',CURDATE(),150.5,256,SHA2('9001_150.5',256))")
        TestDb.Exec("INSERT INTO ventas(fpedid,ftipo,fdate,ftotal,fempty3,fdetallepago) VALUES(9002,'FCT',CURDATE(),99,256,SHA2('9002_90',256))")
        Global.Clinicas.My.MyProject.Forms.Main.LblFecaja.Text = Today.ToString("dd/MM/yyyy")
        ModMain.ChcekMark_Abuse(Global.Clinicas.My.MyProject.Forms.Main.LblFecaja.Text, Global.Clinicas.My.MyProject.Forms.Main.LblFecaja.Text)
        Assert.Equal(1L, CLng(TestDb.Scalar("SELECT count(*) FROM nauditoria WHERE nregistros=-1")))
        Assert.Contains("9002", CStr(TestDb.Scalar("SELECT ntabaudithas FROM nauditoria")))
    End Sub

    <Fact>
    Public Sub BackupDumpsTheDatabaseWithTheMysqlToolsPath()
        TestDb.Open()
        Dim antes As String = ModMain.RutaMysqlS.ToString
        Dim herramientas As String = Carpeta(), destino As String = Carpeta()
        Try
            ' Written as the settings file writes them, with Windows separators.
            ModMain.RutaMysqlS.Length = 0 : ModMain.RutaMysqlS.Append(herramientas.Replace("/", "\"))
            ' With no mysqldump.exe in the tools folder the backup returns an empty name. After a
            ' symlink gives it that name, the backup accepts a Windows-style destination. The
            ' returned file starts with the destination and "J-1-" and holds the table
            ' definitions.
            Assert.Equal("", ModMain.MakeAccionBackup(destino, ModMain.DBGlobal, "J-1"))
            Dim enlace As New Process With {.StartInfo = New ProcessStartInfo("ln", "-s /usr/bin/mysqldump " & herramientas & "mysqldump.exe") With {.UseShellExecute = False}}
            enlace.Start() : enlace.WaitForExit()
            Dim archivo As String = ModMain.MakeAccionBackup(destino.Replace("/", "\"), ModMain.DBGlobal, "J-1")
            Assert.StartsWith(destino & "J-1-", archivo)
            Assert.Contains("CREATE TABLE `fijos`", File.ReadAllText(archivo))
        Finally
            ModMain.RutaMysqlS.Length = 0 : ModMain.RutaMysqlS.Append(antes)
        End Try
    End Sub

    <Fact>
    Public Sub SupplierAndCustomerRecordsAreFoundByIdOrRif()
        TestDb.Open()
        TestDb.Exec("DELETE FROM proveedores") : TestDb.Exec("DELETE FROM clientes")
        TestDb.Exec("INSERT INTO proveedores(sproid,srif,snombre,sdireccion,stelefono) VALUES(1,'J-11111111-1','DROGUERIA UNO','Valencia','0241-1'),(2,'J-22222222-2','LAB DOS','Maracay','0243-2')")
        TestDb.Exec("INSERT INTO clientes(cid,crif,cnombre,cdireccion,ctelefono,ccorreo) VALUES(7,'V-7','ANA','Lara 1','0251-7','ana@correo.test'),(8,'V-8','LUIS','Lara 2','0251-8','')")
        Dim p As New proveedor
        ' Mode 1 finds the supplier by a RIF typed with other separators. Mode 0 looks up by id,
        ' and a miss clears the id label. The customer lookup by id 7 fills RIF, phone and e-mail.
        Assert.True(p.FindProvee("J22222222.2", 1))
        Assert.Equal("LAB DOS", p.txtproveedor.Text)
        Assert.Equal("2", p.lblIdProveedor.Text)
        Assert.False(p.FindProvee("99", 0))
        Assert.Equal("", p.lblIdProveedor.Text)
        Dim c As New Clientes
        Assert.True(c.FindCliente("7", 0))
        Assert.Equal("V-7", c.txtrif.Text)
        Assert.Equal("0251-7", c.txttel.Text)
        Assert.Equal("ana@correo.test", c.txtcorreo.Text)
    End Sub

    <Fact>
    Public Sub SavingANewRifAddsTheRecordInsteadOfOverwritingTheLoadedOne()
        TestDb.Open()
        TestDb.Exec("DELETE FROM proveedores") : TestDb.Exec("DELETE FROM clientes")
        TestDb.Exec("INSERT INTO proveedores(sproid,srif,snombre) VALUES(1,'J-11111111-1','DROGUERIA UNO')")
        TestDb.Exec("INSERT INTO clientes(cid,crif,cnombre) VALUES(7,'V-7','ANA')")
        Dim p As New proveedor, c As New Clientes
        Using d As New Dialogos
            p.Show() : c.Show()
            ' Changing the RIF of a loaded record and saving adds a new record and leaves the old
            ' one as it was. The backslash in the address is stored as typed. Saving V-8 again
            ' with a phone updates it, so clientes ends with 2 rows.
            p.FindProvee("1", 0) : p.txtrif.Text = "J-22222222-2" : p.txtproveedor.Text = "Lab Dos"
            p.btnguardar.PerformClick()
            c.FindCliente("7", 0) : c.txtrif.Text = "V-8" : c.txtnombre.Text = "Luis" : c.txtdir.Text = "Calle 5\6"
            c.btnguardar.PerformClick()
            Assert.Equal("Calle 5\6", TestDb.Scalar("SELECT cdireccion FROM clientes WHERE crif='V-8'"))
            c.txttel.Text = "0251-8"
            c.btnguardar.PerformClick()
            p.Close() : c.Close()
        End Using
        Assert.Equal("DROGUERIA UNO", TestDb.Scalar("SELECT snombre FROM proveedores WHERE sproid=1"))
        Assert.Equal("LAB DOS", TestDb.Scalar("SELECT snombre FROM proveedores WHERE srif='J-22222222-2'"))
        Assert.Equal("ANA", TestDb.Scalar("SELECT cnombre FROM clientes WHERE cid=7"))
        Assert.Equal(2L, CLng(TestDb.Scalar("SELECT count(*) FROM clientes")))
        Assert.Equal("0251-8", TestDb.Scalar("SELECT ctelefono FROM clientes WHERE crif='V-8'"))
    End Sub

    <Fact>
    Public Sub BooksOpenOnTheMonthOfTheWorkingDate()
        Dim mainAntes As String = ModMain.RutaMain.ToString
        ModMain.WhitoutSafe = True : ModMain.Quien_es = "25admin"
        ModMain.RutaMain.Length = 0 : ModMain.RutaMain.Append(Carpeta())
        Global.Clinicas.My.MyProject.Forms.Main.LblFecaja.Text = New Date(2026, 3, 5).ToShortDateString()
        Try
            ' Seguridad(38) brings up the Libros form. With working date 5 March 2026 the book's
            ' range becomes 1 to 31 March.
            ModMain.Seguridad(38, "")
            Dim l As Libros = Global.Clinicas.My.MyProject.Forms.Libros
            ' Main is not shown here, so its child's Load is raised as showing it would.
            GetType(Form).GetMethod("OnLoad", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(l, {EventArgs.Empty})
            Assert.Equal(New Date(2026, 3, 1), l.date1.Value.Date)
            Assert.Equal(New Date(2026, 3, 31), l.date2.Value.Date)
            l.Close()
        Finally
            ModMain.RutaMain.Length = 0 : ModMain.RutaMain.Append(mainAntes)
        End Try
    End Sub

    <Fact>
    Public Sub TheSalesBookNetsTheCreditNotesAndLeavesOutTheDeliveryNotes()
        TestDb.Open()
        TestDb.Exec("DELETE FROM ventas WHERE fdate BETWEEN '2031-07-01' AND '2031-07-31'")
        ' Only FCT and NCD count, giving 2 documents. Totals are 45.8-11.6=34.2, exempt 11, base
        ' 30-10=20 and tax (45.8-11-30)-(11.6-10)=4.8-1.6=3.2. The delivery note (NTE) is left
        ' out.
        TestDb.Exec("INSERT INTO ventas(fpedid,ftipo,fdate,ftotal,fexento,fbase1) VALUES(9201,'FCT','2031-07-05',45.8,11,30),(9202,'NCD','2031-07-05',11.6,0,10),(9203,'NTE','2031-07-05',23.2,0,20)")
        Using l As New Libros
            l.date1.Value = New Date(2031, 7, 5) : l.cmbmoving.Text = "Mes"
            l.Show() : l.btnmostrar.PerformClick()
            Assert.Equal("2", l.lblp1.Text)
            Assert.Equal({34.2, 11, 20, 3.2}.Select(Function(v) ModMain.My_Formati(v, ModMain.decTot, 1)), {l.lblp2.Text, l.lblp3.Text, l.lblp4.Text, l.lblp5.Text})
        End Using
    End Sub

    <Fact>
    Public Sub ExchangeRatesAreStoredAndReloaded()
        TestDb.Open()
        ' The first rate lands in Vmonexa1 and the fourth in Vmonexb2, and the second is stored in
        ' vcambiob1 of row 10.
        Assert.True(ModMain.DefinirTasaCambioAllMonedas(36.5, 37, 39.1, 40, 0, 0, 0, 0, 0, 0, 0))
        Assert.Equal(36.5, ModMain.Vmonexa1)
        Assert.Equal(40.0, ModMain.Vmonexb2)
        Assert.Equal(37.0, CDbl(TestDb.Scalar("SELECT vcambiob1 FROM otrmoney WHERE vdecov=10")))
    End Sub

    <Fact>
    Public Sub PendingDeliveryNotesAreCounted()
        TestDb.Open()
        TestDb.Exec("DELETE FROM ventas WHERE fpedid BETWEEN 9100 AND 9102")
        Dim antes As Integer = ModMain.ListarOrdenesEntregaPorFacturar()
        ' Only 9100 is counted: 9101 already carries an invoice number in fncd, and 9102 is an
        ' invoice, not a delivery note.
        TestDb.Exec("INSERT INTO ventas(fpedid,ftipo,fdate,ftotal,fncd) VALUES(9100,'NTE',CURDATE(),10,''),(9101,'NTE',CURDATE(),20,'00012'),(9102,'FCT',CURDATE(),30,'')")
        Assert.Equal(antes + 1, ModMain.ListarOrdenesEntregaPorFacturar())
    End Sub

    Private Shared Function NotaDeEntregaDigital(ByVal grilla As DataGridView) As Boolean
        Dim cero() As Double = {0, 0, 0, 0, 0}
        ' A delivery note with a base of 100, 16% tax and a total of 116.
        Return ModMain.StarOrdenEntregaService("Factura Digital", "0", "", "Efectivo", "", grilla, 100, 116, 0, 0, 0, 0, 0, False,
            "ANA PEREZ", "V-12345678", "Av. Lara 10", "0251-5550000", "ana@correo.test", "1", "1", "1", "", Today.ToShortDateString(),
            Today.ToShortDateString(), "10:00", "VENDEDOR", "", "", cero, {"", ""}, 116, "", 55, {100.0, 0, 0, 0}, {16.0, 0, 0},
            cero, cero, "Bs", 1, 0, 0, "", "", "", 0, False)
    End Function

    <Fact>
    Public Sub DigitalDeliveryNoteIsPostedToTheInvoicingService()
        ' A local service on port 18093 records each document posted to it. With no URL set the
        ' note fails and nothing is posted. With the URL set it succeeds, takes number 00000001
        ' and posts one document with the lines and the customer RIF.
        Dim servicio As New FacturaDigital("http://127.0.0.1:18093/")
        servicio.Iniciar()
        Dim grilla As New DataGridView
        grilla.Columns.Add("Codigo", "Codigo") : grilla.Columns.Add("Cantidad", "Cantidad")
        grilla.Rows.Add("GASA01", "2") : grilla.Rows.Add("GUANTE", "5")
        Try
            ModMain.NdataPrintIPFollow.Length = 0
            Assert.False(NotaDeEntregaDigital(grilla))
            ModMain.NdataPrintIPFollow.Append("http://127.0.0.1:18093/documentos")
            Assert.True(NotaDeEntregaDigital(grilla))
            Assert.Equal("00000001", ModMain.NNotadeEntrega)
            Assert.Single(servicio.Documentos)
            Assert.Contains("GUANTE", servicio.Documentos(0))
            Assert.Contains("V-12345678", servicio.Documentos(0))
        Finally
            ModMain.NdataPrintIPFollow.Length = 0
            servicio.Detener()
        End Try
    End Sub

    <Fact>
    Public Sub AmountsAreWrittenInWords()
        ' The integer part is written in words and the cents as NN/100, so 100.07 gives 07/100 and
        ' a whole number gives 00/100.
        Assert.Equal("MIL DOSCIENTOS CINCUENTA CON 50/100", ModMain.Num2Text(1250.5))
        Assert.Equal("DOS MILLONES CIENTO VEINTIUN MIL CON 00/100", ModMain.Num2Text(2121000))
        Assert.Equal("CIEN CON 07/100", ModMain.Num2Text(100.07))
    End Sub
End Class
