Imports System.IO
Imports System.Reflection

''' <summary>
''' Transfers (Traslados): the list a transfer is made of, the stock it moves between the places
''' of this store or to a branch's server, its support files and history; and the advanced
''' product and service editors (accmore, accservi): filter, change in the grid, save.
''' </summary>
Public Class TrasladosTests

    ''' <summary>
    ''' Acts on a dialog by its title as the user does: picks the first branch, takes 3 of the
    ''' second lot, picks the MATERIAL MEDICO department, and refuses a manual transfer.
    ''' </summary>
    Private Shared Function Responder(f As Form) As Boolean
        ' Matching is on the exact window title, so a form whose title changes falls to Case Else
        ' and returns False, the same as any title this responder does not know.
        Select Case f.Text
            Case "Sucursales"
                ' The first row is the branch Norte that Datos inserts with idsuc 1; the branch
                ' test expects NORTE on the screen after this pick.
                Dim g = DirectCast(f, SucursalesMain).db1
                g.CurrentCell = g.Rows(0).Cells(0)
                ' DoubleClick has no public trigger on a control, so the protected OnDoubleClick
                ' is invoked through Disparar after the current cell is set.
                Disparar(g, "OnDoubleClick")
            Case "Lotes"
                Dim l = DirectCast(f, LotesAdd)
                ' The quantity goes into the bound DataTable, not the grid cells. With lots L1
                ' (12) and L2 (8), the lot test expects this second row to be L2, whose lexiste
                ' drops from 8 to 5.
                DirectCast(l.db1.DataSource, DataTable).Rows(1)("Cantidad") = 3
                l.btnaceptar.PerformClick()
            Case "Departamentos y Marcas"
                Dim p = DirectCast(f, Departamentos)
                ' First throws if no row is named MATERIAL MEDICO, so every test that reaches this
                ' dialog must first insert that department into mlinea.
                p.db1.CurrentCell = p.db1.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells("Nombre").Value) = "MATERIAL MEDICO").Cells(0)
                p.btnelegir.PerformClick()
            Case "Traslado Manual"
                ' Setting DialogResult on a modal form closes it with that result; No is the
                ' refusal that the unreachable-branch test depends on.
                f.DialogResult = DialogResult.No
            Case Else
                Return False
        End Select
        ' True tells the caller that this title was handled here.
        Return True
    End Function

    ''' <summary>
    ''' This one name serves as the branch's suc_equipo and as a second database on the same server,
    ''' so branch tables are read as d3clinic_test_suc.productos.
    ''' </summary>
    Private Const Sucursal As String = "d3clinic_test_suc"
    ''' <summary>
    ''' Set fresh by each Datos call, with a trailing "/", because the paths built from it are
    ''' joined with &amp; rather than Path.Combine.
    ''' </summary>
    Private Shared carpeta As String

    ''' <summary>Three products in the main store and deposit 1; a branch whose server is this one.</summary>
    Private Shared Sub Datos()
        ' The schema is built only once per run, so each test clears the tables it depends on
        ' instead of getting a new database.
        TestDb.Open()
        ' Only these six tables start empty; others such as mlinea and servicios keep earlier rows
        ' unless a test clears them itself.
        For Each t In {"productos", "traslado", "lotes", "comboss", "sucursal", "trasladomain"}
            TestDb.Exec("DELETE FROM " & t)
        Next
        ' After this reset the first applied transfer is expected to get trasref 1, and a refused
        ' one must leave corre12 at 0.
        TestDb.Exec("UPDATE correlos SET corre12=0")
        ' Costs drive the worked numbers: moving JER5 ×3 at pcosto 2 and GASA01 ×4 at pcosto 1
        ' gives trcosto 6 + 4 = 10, which uses pcosto and not pcostoreal (3 × 1.8 + 4 = 9.4).
        TestDb.Exec("INSERT INTO productos (pcode,pdescribe,pmedida,pexiste,pdeposito1,pcosto,pcostoreal,pventa1,pporc1,pden) VALUES " &
                    "('JER5','JERINGA 5ML','UNI',20,5,2,1.8,3,50,0),('GASA01','GASA ESTERIL','UNI',10,0,1,1,1.5,50,0),('ALC1','ALCOHOL 1L','LIT',8,0,4,4,6,50,0)")
        ' suc_ip is the test server itself, so the branch database is reached on the same MariaDB
        ' with the same user.
        TestDb.Exec("INSERT INTO sucursal (idsuc,suc_name,suc_ip,suc_equipo,suc_observa) VALUES (1,'Norte','" & TestDb.Server & "','" & Sucursal & "','')")
        ' LIKE copies the columns of the test database's tables, and the branch gets only these
        ' two tables. The statements run as one batch on a single command.
        TestDb.Exec("DROP DATABASE IF EXISTS " & Sucursal & "; CREATE DATABASE " & Sucursal & "; CREATE TABLE " & Sucursal & ".productos LIKE productos; CREATE TABLE " & Sucursal & ".trasladomain LIKE trasladomain")
        ' The branch holds only JER5, with 1 on hand; its lack of GASA01 is what the branch test
        ' checks through ts_fail.
        TestDb.Exec("INSERT INTO " & Sucursal & ".productos (pcode,pdescribe,pmedida,pexiste) VALUES ('JER5','JERINGA 5ML','UNI',1)")
        ModMain.decTot = 2
        ' Mone is a StringBuilder shared across the run, so it is emptied before the append;
        ' otherwise each test would add another "Bs".
        ModMain.Mone.Length = 0 : ModMain.Mone.Append("Bs")
        ModMain.WhitoutSafe = True : ModMain.Quien_es = "25admin"
        ModMain.YoSoy = "EQUIPO1"
        ' The branch is reached with these root settings, pointed here at the same test account.
        ModMain.UserD3xDRoot = TestDb.User : ModMain.PassD3xDRoot = TestDb.Password
        ' Format "N" gives 32 hex digits with no dashes, so each call gets its own folder.
        carpeta = Path.Combine(Path.GetTempPath(), "trasl" & Guid.NewGuid().ToString("N")) & "/"
        ' The Cuentas folder must exist for a transfer to be saved; the failed-save test deletes
        ' exactly this folder.
        Directory.CreateDirectory(carpeta & ModMain.EmpFolder.Replace("\", "/") & "Cuentas")
        ModMain.RutaMain.Length = 0 : ModMain.RutaMain.Append(carpeta)
        ModMain.RutaLocal.Length = 0 : ModMain.RutaLocal.Append(carpeta)
        Global.Clinicas.My.MyProject.Forms.Main.LblFecaja.Text = Today.ToShortDateString()
    End Sub

    ''' <summary>Opens the screen as Main does and starts a transfer (1: to a branch) with its header.</summary>
    Private Shared Function Nuevo(ByVal ambito As Integer) As Traslados
        ' The default instance is replaced after Close disposes it, so each test that closes its
        ' form gets a new Traslados.
        Dim f = Global.Clinicas.My.MyProject.Forms.Traslados
        f.Show()
        ' DoEvents lets the Load and Shown handlers finish before any menu is clicked.
        Application.DoEvents()
        ' The branch menu brings up the Sucursales dialog, which Responder answers by picking
        ' Norte.
        If ambito = 1 Then f.TrasladoASucursalesToolStripMenuItem.PerformClick() Else f.TrasladoLocalToolStripMenuItem.PerformClick()
        f.txtemisor.Text = "Ana Perez"
        f.cmbmotivotr.Text = "Reponer deposito"
        f.txtreceptor.Text = "Luis Gomez"
        f.chkorden.Checked = False
        Return f
    End Function

    ''' <summary>Picks a product, origin, destination and quantity, and lists it as Enter does.</summary>
    Private Shared Sub Agregar(f As Traslados, codigo As String, origen As String, destino As String, cantidad As String)
        ' The calls follow the screen's own sequence: search, origin, Dedondeagarro, destination,
        ' quantity, Checkfully and then add. An origin set after Dedondeagarro would miss that
        ' step.
        f.TxtBuscartraslado.Text = codigo
        f.Buscar_ProdTraslados(codigo)
        f.cmborigena.Text = origen
        f.Dedondeagarro()
        f.cmbdestino.Text = destino
        f.Txtcant.Text = cantidad
        f.Checkfully()
        f.btnagrega.PerformClick()
    End Sub

    Private Shared Sub Disparar(c As Control, metodo As String, Optional ByVal arg As EventArgs = Nothing)
        ' The OnXxx methods are Protected, so NonPublic | Instance is needed. A misspelled name
        ' leaves GetMethod returning Nothing, and Invoke then throws. A missing argument becomes
        ' EventArgs.Empty.
        GetType(Control).GetMethod(metodo, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {If(arg, EventArgs.Empty)})
    End Sub

    Private Shared Function Valor(sql As String) As Double
        ' ExecuteScalar returns Nothing when there is no row, and CDbl turns that into 0; a NULL
        ' column comes back as DBNull, which CDbl rejects.
        Return CDbl(TestDb.Scalar(sql))
    End Function

    <Fact>
    Public Sub TrasladoLocalMueveLaExistenciaYQuedaEnElHistorico()
        Datos()
        Using d As New Dialogos(DialogResult.Yes, AddressOf Responder)
            Dim f = Nuevo(0)
            Agregar(f, "JER5", "Existencia Local", "Deposito 1", "3")
            Agregar(f, "GASA01", "Existencia Local", "Deposito 1", "4")
            Assert.Equal(2, f.DbTrasl.Rows.Count)
            f.cmdpr.PerformClick()

            ' JER5 goes 20 − 3 = 17 on hand and 5 + 3 = 8 in deposit 1; GASA01 goes 0 + 4 = 4 in
            ' deposit 1.
            Assert.Equal(17.0, Valor("select pexiste from productos where pcode='JER5'"))
            Assert.Equal(8.0, Valor("select pdeposito1 from productos where pcode='JER5'"))
            Assert.Equal(4.0, Valor("select pdeposito1 from productos where pcode='GASA01'"))
            Assert.Equal("TRLO", TestDb.Scalar("select trtipo from traslado where trasref=1"))
            ' trcant is the sum of the listed quantities, 3 + 4 = 7, kept on one history row with
            ' trasref 1.
            Assert.Equal(7.0, Valor("select trcant from traslado where trasref=1"))
            Assert.Equal(10.0, Valor("select trcosto from traslado where trasref=1"))
            ' Applying empties the list, and the history grid shows the one transfer.
            Assert.Equal(0, f.DbTrasl.Rows.Count)
            Assert.Equal(1, f.db1.Rows.Count)

            ' Reopened from the history, the support file gives the two rows back; and they print.
            f.Proceder(0)
            ' Both listed rows come back from the support file kept for trasref 1.
            Assert.Equal(2, f.DbResultadoTR.Rows.Count)
            f.Imprimirtodos(3, False)
            ' Two rows fit on a single printed page.
            Assert.Equal({1}, d.Paginas)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub TrasladoASucursalEntraEnElServidorDeLaSucursal()
        Datos()
        Using d As New Dialogos(DialogResult.Yes, AddressOf Responder)
            Dim f = Nuevo(1)
            ' The branch was stored as Norte, yet the screen shows it in upper case.
            Assert.Equal("NORTE", f.LxtNombresucursal.Text)
            Agregar(f, "JER5", "Existencia Local", "Deposito 2", "3")
            ' For a branch, the same place name on both sides is accepted because the places
            ' belong to different stores; the local test refuses it.
            Agregar(f, "GASA01", "Existencia Local", "Existencia Local", "2")
            f.cmdpr.PerformClick()

            Assert.Equal(17.0, Valor("select pexiste from productos where pcode='JER5'"))
            Assert.Equal(3.0, Valor("select ptrasladoenviado from productos where pcode='JER5'"))
            Assert.Equal(3.0, Valor("select pdeposito2 from " & Sucursal & ".productos where pcode='JER5'"))
            ' At the branch, 3 arrive in deposit 2 and are counted as received, matching the 3
            ' counted here as sent.
            Assert.Equal(3.0, Valor("select ptrasladorecibido from " & Sucursal & ".productos where pcode='JER5'"))
            Assert.Equal(1.0, Valor("select ts_d0 from " & Sucursal & ".trasladomain where ts_code='JER5' and ts_tipotras=1 and ts_ubiclocal=2 and ts_fail=0"))
            ' The branch has no GASA01: it left here, and the branch keeps what it could not take.
            Assert.Equal(8.0, Valor("select pexiste from productos where pcode='GASA01'"))
            ' ts_fail holds the 2 GASA01 the branch could not take, while here GASA01 still drops
            ' from 10 to 8.
            Assert.Equal(2.0, Valor("select ts_fail from " & Sucursal & ".trasladomain where ts_code='GASA01'"))
            Assert.Equal("TSUC", TestDb.Scalar("select trtipo from traslado"))
            ' The signature ends with "//" and the branch name in upper case; the row with
            ' 'Eva//SUR' below uses the same form, so the filter can tell branches apart.
            Assert.EndsWith("//NORTE", CStr(TestDb.Scalar("select trfirma from traslado")))

            ' The history of that branch alone, picked from the branches' list.
            TestDb.Exec("INSERT INTO traslado (trasref,tras_fecha,trtipo,trfirma) VALUES (9,CURDATE(),'TSUC','Eva//SUR')")
            f.CmbElcriterio.Text = "Sucursal específica"
            f.Dondefue()
            f.Button6.PerformClick()
            ' Only trasref 1 (Norte) is expected; trasref 9 belongs to SUR and must be filtered
            ' out.
            Assert.Equal({"1"}, f.db1.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(1).Value)))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub LaListaNoAdmiteMasDeLoQueHayNiRepetidosNiElMismoLugar()
        Datos()
        Using d As New Dialogos(DialogResult.Yes, AddressOf Responder)
            Dim f = Nuevo(0)
            ' 11 is one more than GASA01's 10 on hand, so the line is refused.
            Agregar(f, "GASA01", "Existencia Local", "Deposito 1", "11")
            Assert.Equal(0, f.DbTrasl.Rows.Count)
            Agregar(f, "JER5", "Existencia Local", "Existencia Local", "1")
            Assert.Equal(0, f.DbTrasl.Rows.Count)
            ' The other titles are filtered out, so exactly two "Datos incompletos" remain: one
            ' for too much stock and one for the same place.
            Assert.Equal({"Datos incompletos", "Datos incompletos"}, d.Titulos.Where(Function(t) t <> "Trasladar productos"))
            ' Exactly the 5 in deposit 1 is accepted; the next JER5 line is refused as a repeat,
            ' with the title "Traslados".
            Agregar(f, "JER5", "Deposito 1", "Existencia Local", "5")
            Agregar(f, "JER5", "Deposito 1", "Deposito 2", "1")
            Assert.Equal(1, f.DbTrasl.Rows.Count)
            Assert.Equal("Traslados", d.Titulos.Last())
            f.cmdcl.PerformClick()
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub SinLaExistenciaAlAplicarNoSeMueveNadaNiSeTomaNumero()
        Datos()
        Using d As New Dialogos(DialogResult.Yes, AddressOf Responder)
            Dim f = Nuevo(0)
            Agregar(f, "JER5", "Existencia Local", "Deposito 1", "3")
            Agregar(f, "GASA01", "Existencia Local", "Deposito 1", "4")
            ' Stock is lowered after listing, to 2 under the 4 listed, so the check must run again
            ' at apply time and refuse the whole transfer.
            TestDb.Exec("UPDATE productos SET pexiste=2 WHERE pcode='GASA01'")
            f.cmdpr.PerformClick()
            Assert.Contains("Existencias Incorrectas", d.Titulos)
            Assert.Equal(20.0, Valor("select pexiste from productos where pcode='JER5'"))
            Assert.Equal(0.0, Valor("select count(*) from traslado"))
            ' No number is taken: the counter stays where Datos reset it.
            Assert.Equal(0.0, Valor("select corre12 from correlos"))
            f.cmdcl.PerformClick()
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub SucursalQueNoRespondeYSinTrasladoManualNoMueveNada()
        Datos()
        ' A database name that does not exist makes the branch connection fail.
        TestDb.Exec("UPDATE sucursal SET suc_equipo='no_existe_suc'")
        Using d As New Dialogos(DialogResult.Yes, AddressOf Responder)
            Dim f = Nuevo(1)
            Agregar(f, "JER5", "Existencia Local", "Deposito 1", "3")
            f.cmdpr.PerformClick()
            ' The title has two spaces before the dash and must match exactly.
            Assert.Contains("Sucursal  - Sin Conexión", d.Titulos)
            Assert.Equal(20.0, Valor("select pexiste from productos where pcode='JER5'"))
            Assert.Equal(0.0, Valor("select count(*) from traslado"))
            f.cmdcl.PerformClick()
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub UnTrasladoGuardadoSeAbreConTodasSusFilas()
        Datos()
        Using d As New Dialogos(DialogResult.Yes, AddressOf Responder)
            Dim f = Nuevo(0)
            Agregar(f, "JER5", "Existencia Local", "Deposito 1", "3")
            Agregar(f, "GASA01", "Existencia Local", "Deposito 1", "4")
            ' Saving moves the list into a file under the Cuentas folder and clears the screen.
            f.cmdsaves.PerformClick()
            Assert.Equal(0, f.DbTrasl.Rows.Count)
            f.cmdopen.PerformClick()
            ' The rows come back in the order they were listed, and the header fields are restored
            ' too.
            Assert.Equal({"JER5", "GASA01"}, f.DbTrasl.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).Value)))
            Assert.Equal("Luis Gomez", f.txtreceptor.Text)
            f.cmdcl.PerformClick()
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub UnTrasladoQueNoSePudoGuardarQuedaEnPantalla()
        Datos()
        Using d As New Dialogos(DialogResult.Yes, AddressOf Responder)
            Dim f = Nuevo(0)
            Agregar(f, "JER5", "Existencia Local", "Deposito 1", "3")
            ' With the folder gone the save fails, so the list must stay on screen and no success
            ' title may appear.
            Directory.Delete(carpeta & ModMain.EmpFolder.Replace("\", "/") & "Cuentas", True)
            f.cmdsaves.PerformClick()
            Assert.Equal(1, f.DbTrasl.Rows.Count)
            Assert.DoesNotContain("Traslado Local Almacenado", d.Titulos)
            f.cmdcl.PerformClick()
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub UnArchivoTXTEnMayusculasSeImportaPorTabuladores()
        Datos()
        Using d As New Dialogos(DialogResult.Yes, AddressOf Responder)
            Dim f = Nuevo(0)
            ' The extension is upper case on purpose: .TXT must still be read as tab-separated.
            Dim archivo As String = carpeta & "LISTA.TXT"
            File.WriteAllText(archivo, "JER5" & vbTab & "3" & vbTab & "0" & vbTab & "1" & vbCrLf)
            ' AbrirArchivo is private, so it is invoked through reflection with the path as its
            ' only argument; its result must be True.
            Assert.True(CBool(GetType(Traslados).GetMethod("AbrirArchivo", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {archivo})))
            Assert.Equal({"JER5"}, f.DbTrasl.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).Value)))
            ' Column 2 holds the quantity taken from the second tab field.
            Assert.Equal(3.0, CDbl(f.DbTrasl.Item(2, 0).Value))
            f.cmdcl.PerformClick()
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub UnProductoConLotesSeTrasladaPorLote()
        Datos()
        ' ploteis=1 makes JER5 a lot product; its lots add up to 12 + 8 = 20, its stock on hand.
        TestDb.Exec("UPDATE productos SET ploteis=1 WHERE pcode='JER5'")
        TestDb.Exec("INSERT INTO lotes (lpcode,lpcombo,lpvence,lexiste) VALUES ('JER5','L1','2027-01-31',12),('JER5','L2','2027-06-30',8)")
        Using d As New Dialogos(DialogResult.Yes, AddressOf Responder)
            Dim f = Nuevo(0)
            Agregar(f, "JER5", "Existencia Local", "Deposito 1", "3")
            ' Column 12 of the list carries the lot code picked in the Lotes dialog.
            Assert.Equal("L2", f.DbTrasl.Item(12, 0).Value)
            f.cmdpr.PerformClick()
            Assert.Equal(5.0, Valor("select lexiste from lotes where lpcombo='L2'"))
            ' lexiste1 holds the lot's share in deposit 1: 3 move from L2 on hand to L2 in deposit
            ' 1, while L1 stays at 12.
            Assert.Equal(3.0, Valor("select lexiste1 from lotes where lpcombo='L2'"))
            Assert.Equal(12.0, Valor("select lexiste from lotes where lpcombo='L1'"))
            Assert.Equal(8.0, Valor("select pdeposito1 from productos where pcode='JER5'"))
            f.Close()
        End Using
    End Sub

    ''' <summary>Opens an editor, lists what contains the word and prepares an action on it.</summary>
    Private Shared Sub Filtrar(f As Form, filtro As ToolStripMenuItem, caja As ToolStripTextBox, palabra As String)
        f.Show()
        Application.DoEvents()
        filtro.PerformClick()
        caja.Text = palabra
        ' A ToolStripTextBox is not a Control, so Enter (char 13) is sent to its hosted TextBox.
        Disparar(caja.TextBox, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
    End Sub

    <Fact>
    Public Sub EditorDeProductosFiltraCambiaYGuarda()
        Datos()
        TestDb.Exec("DELETE FROM mlinea")
        TestDb.Exec("INSERT INTO mlinea (lcodigo,llinea,ltipolinea) VALUES (1,'MATERIAL MEDICO',0),(2,'LIMPIEZA',0)")
        ' ALC1 is in department 2, so the MATERIAL MEDICO filter lists only GASA01 and JER5.
        TestDb.Exec("UPDATE productos SET pdescuenta=0, pdepaid=IF(pcode='ALC1',2,1)")
        Using d As New Dialogos(DialogResult.Yes, AddressOf Responder)
            Dim f = Global.Clinicas.My.MyProject.Forms.accmore
            f.Show()
            Application.DoEvents()
            f.DepartamentoToolStripMenuItem.PerformClick()
            ' IsNewRow is skipped because the grid allows adding rows, which leaves a blank row at
            ' the end.
            Assert.Equal({"GASA01", "JER5"}, f.dbchargue.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells(1).Value)))
            f.DefinirUnPorcentajeDeDescuentoToolStripMenuItem.PerformClick()
            f.txtfilt1.Text = "120"
            f.tlcheck.PerformClick()
            ' 120 is refused at the check step, before any apply, as the title shows.
            Assert.Equal("Dato o tipo incorrecto", d.Titulos.Last())
            f.txtfilt1.Text = "15"
            f.tlcheck.PerformClick()
            f.tlapplic.PerformClick()
            Assert.Equal(15.0, Valor("select pdescuenta from productos where pcode='GASA01'"))
            Assert.Equal(15.0, Valor("select pdescuenta from productos where pcode='JER5'"))
            ' ALC1 was not in the filtered grid, so applying leaves its discount at 0.
            Assert.Equal(0.0, Valor("select pdescuenta from productos where pcode='ALC1'"))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub EditorDeProductosSubeElQuintoPrecioSobreElEmpaqueYNoBorraElCostoSinPrecio()
        Datos()
        TestDb.Exec("DELETE FROM mlinea")
        TestDb.Exec("INSERT INTO mlinea (lcodigo,llinea,ltipolinea) VALUES (1,'MATERIAL MEDICO',0)")
        ' GASA01 is left with no sale price and no margin, which is the case the cost step below
        ' must leave alone.
        TestDb.Exec("UPDATE productos SET pdepaid=1, pempaque=12, pporc5=10, pventa1=IF(pcode='GASA01',0,pventa1), pporc1=IF(pcode='GASA01',0,pporc1)")
        ModMain.yesIva = False
        Using d As New Dialogos(DialogResult.Yes, AddressOf Responder)
            Dim f = Global.Clinicas.My.MyProject.Forms.accmore
            f.Show()
            Application.DoEvents()
            f.DepartamentoToolStripMenuItem.PerformClick()
            f.MnuGanSobreGan.PerformClick()
            f.txtfilt1.Text = "5"
            f.tlcheck.PerformClick()
            f.tlapplic.PerformClick()
            ' 1,8 of cost a unit, 12 a package, 10 % plus 5 %.
            Assert.Equal(24.84, Valor("select pventa5 from productos where pcode='JER5'"))
            f.DepartamentoToolStripMenuItem.PerformClick()
            f.AjustarLosCostosPorRecoversióndividirEntreToolStripMenuItem.PerformClick()
            f.txtfilt1.Text = "2"
            f.tlcheck.PerformClick()
            f.tlapplic.PerformClick()
            ' The cost is divided by 2: 1.8 / 2 = 0.9.
            Assert.Equal(0.9, Valor("select pcostoreal from productos where pcode='JER5'"))
            ' GASA01 has no sale price, so its real cost stays at 1.
            Assert.Equal(1.0, Valor("select pcostoreal from productos where pcode='GASA01'"))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub EditorDeServiciosFiltraCambiaYGuarda()
        Datos()
        TestDb.Exec("DELETE FROM servicios")
        TestDb.Exec("INSERT INTO servicios (scode,sdescribe,sventa1,scomision) VALUES ('S1','CONSULTA GENERAL',20,0),('S2','CONSULTA PEDIATRICA',25,0),('S3','RAYOS X',40,0)")
        Using d As New Dialogos(DialogResult.Yes, AddressOf Responder)
            Dim f = Global.Clinicas.My.MyProject.Forms.accservi
            Filtrar(f, f.QueContengaLaPalabraToolStripMenuItem, f.txtfilt1, "consulta")
            ' The word is lower case, yet it matches the two CONSULTA services.
            Assert.Equal(2, f.dbchargue.Rows.Cast(Of DataGridViewRow)().Count(Function(r) Not r.IsNewRow))
            f.DefinirUnPorcentajeDeComisiónToolStripMenuItem.PerformClick()
            f.txtfilt1.Text = "10"
            f.tlcheck.PerformClick()
            f.tlapplic.PerformClick()
            Assert.Equal(10.0, Valor("select scomision from servicios where scode='S2'"))
            ' S3 was outside the filter, so its commission stays at 0.
            Assert.Equal(0.0, Valor("select scomision from servicios where scode='S3'"))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub LaGuiaDeTrasladoQueLlenaLaHojaAntesDeSuUltimaLineaLaLlevaALaSiguiente()
        Using g As New DataGridView With {.AllowUserToAddRows = False}, d As New Dialogos
            For c As Integer = 0 To 13 : g.Columns.Add("c" & c, "") : Next
            ' Eleven rows on a Carta sheet fill its body before the last line, so the guide
            ' carries over to a second page.
            For i As Integer = 1 To 11 : g.Rows.Add("P" & i, "GASA " & i, 1, 5, 5, 5, "", "", "", "", "", "", "", "") : Next
            Call New Facturacion().GuiaTraslados("1", "Carta", "", g, "CLINICA DEMO", "J-00000000-0", "Caracas", "Caracas", "0212-0000000", "", Today.ToShortDateString(),
                "Deposito 1 (Dpto. 1) ", "ANA PEREZ", "", "2 kg, Bultos 1", "TRASLADO", "", 0, True)
            Assert.Equal({2}, d.Paginas.ToArray())
        End Using
    End Sub
End Class
