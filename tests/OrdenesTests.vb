Imports System.IO
Imports System.Reflection

''' <summary>
''' Purchase orders (OrdenC and its list ListOc), goods reception against an order (RecepcInven),
''' which brings the received goods into stock, and the discounts editor of a purchase (DctosCpras).
''' </summary>
Public Class OrdenesTests

    ' What the discounts editor gets, and the orders listed (number|status).
    Private Descuentos() As String = {"0", "0", "0", "0"}
    ''' <summary>
    ''' xUnit builds a new instance of the class for each test, so these two fields start afresh
    ''' every test while Responder fills and reads them.
    ''' </summary>
    Private ReadOnly Listadas As New List(Of String)

    ''' <summary>Picks the first order of the list of orders, and gives the discounts editor Descuentos.</summary>
    Private Function Responder(f As Form) As Boolean
        ' Responder is handed each form that opens while a Dialogos scope is active. It answers
        ' the order list and the discounts editor, and returns False for any other form.
        Dim lista = TryCast(f, ListOc)
        If lista IsNot Nothing Then
            For Each r As DataGridViewRow In lista.dbhistoric.Rows
                ' Column 1 is the order number and column 5 its status, so two saved orders show
                ' as 1|1 and 2|1.
                Listadas.Add(r.Cells(1).Value & "|" & r.Cells(5).Value)
            Next
            ' Selecting the first cell and then sending Down and Enter picks the first listed
            ' order as the user would.
            lista.dbhistoric.CurrentCell = lista.dbhistoric(0, 0)
            Disparar(lista.dbhistoric, "OnKeyUp", New KeyEventArgs(Keys.Down))
            Disparar(lista.dbhistoric, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
            Return True
        End If
        Dim editor = TryCast(f, DctosCpras)
        If editor Is Nothing Then Return False
        ' Blank or non-numeric values go through as typed; the discounts test expects them read as
        ' 0.
        editor.txtdesa.Text = Descuentos(0) : editor.txtdesb.Text = Descuentos(1)
        editor.txtdesc.Text = Descuentos(2) : editor.txtdesd.Text = Descuentos(3)
        editor.Button1.PerformClick()
        Return True
    End Function

    Private Shared carpeta As String

    ''' <summary>Two suppliers, two products, a compound product and a service; no orders.</summary>
    Private Shared Sub Datos()
        TestDb.Open()
        ' The corre14 and corre20 counters go back to 0, so the first order saved is number 1.
        TestDb.Exec("DELETE FROM ordencyr; DELETE FROM productos; DELETE FROM servicios; DELETE FROM proveedores; UPDATE correlos SET corre14=0, corre20=0")
        TestDb.Exec("UPDATE conflocal SET cwhitoutsafe=1, ctipoordencompra='Estandar'")
        TestDb.Exec("INSERT INTO proveedores (sproid,srif,snombre,sdireccion,stelefono,scorreo) VALUES " &
                    "(1,'J-12345678-9','SUMINISTROS ALFA','CARACAS','0212-5551234','alfa@correo.example'),(2,'J-98765432-1','DROGUERIA BETA','VALENCIA','0241-5559876','')")
        ' GUA01 is taxed (piva 1) with 5 in stock; GAS02 is untaxed with none; KIT03 has pden 1
        ' and is the compound product the orders refuse.
        TestDb.Exec("INSERT INTO productos (pcode,pdescribe,pdepartamento,pcostoreal,pempaque,pmedida,pmedempaque,piva,pden,pexiste) VALUES " &
                    "('GUA01','GUANTES DE LATEX','INSUMOS',2.5,12,'UNI','CAJA',1,0,5),('GAS02','GASAS ESTERILES','INSUMOS',1.2,0,'UNI','',0,0,0)," &
                    "('KIT03','KIT DE CURAS','INSUMOS',10,0,'UNI','',1,1,0)")
        ' The service reuses the code GUA01, so the same code means the service once the order's
        ' product type is switched to Servicios.
        TestDb.Exec("INSERT INTO servicios (scode,sdescribe,sdepartamento,scostoreal,smedida,siva) VALUES ('GUA01','REVISION DE GUANTERAS','SERVICIOS',40,'UNI',1)")
        ModMain.decTot = 2
        ModMain.Iva1 = 16 : ModMain.Iva2 = 8 : ModMain.Iva3 = 31
        ModMain.Mone.Length = 0 : ModMain.Mone.Append("Bs")
        ModMain.Monex1.Length = 0 : ModMain.Monex1.Append("USD")
        ModMain.IVApais.Length = 0 : ModMain.IVApais.Append("IVA")
        ModMain.IDpais.Length = 0 : ModMain.IDpais.Append("RIF")
        ModMain.IsAgenteRetIva = False
        ModMain.WhitoutSafe = True : ModMain.Quien_es = "25"
        ModMain.UsuarioEnMemoriaTemporal = "admin"
        ' Each call gets its own temporary folder, so order and reception files from one test
        ' never show up in another. RutaMain points there, and Orden reads Base/OrBuy under it.
        carpeta = Path.Combine(Path.GetTempPath(), "ordenes" & Guid.NewGuid().ToString("N")) & "/"
        ' The company Data folder is created in advance, with its backslashes turned to the
        ' slashes carpeta uses, because the inventory log is read from there.
        Directory.CreateDirectory(carpeta & ModMain.EmpFolder.Replace("\", "/") & "Data")
        ModMain.RutaMain.Length = 0 : ModMain.RutaMain.Append(carpeta)
        Global.Clinicas.My.MyProject.Forms.Main.LblFecaja.Text = Today.ToShortDateString()
    End Sub

    ''' <summary>Raises an event of a control as the user's action would (a key, a click).</summary>
    Private Shared Sub Disparar(c As Control, metodo As String, Optional e As EventArgs = Nothing)
        ' Without arguments the handler receives EventArgs.Empty; keys and key presses are passed
        ' their own event data.
        GetType(Control).GetMethod(metodo, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {If(e, EventArgs.Empty)})
    End Sub

    Private Shared Sub Enter(c As Control)
        Disparar(c, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
    End Sub

    ''' <summary>Opens the purchase orders as Main does.</summary>
    Private Shared Function AbrirOrden() As OrdenC
        Dim f = Global.Clinicas.My.MyProject.Forms.OrdenC
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>Types the supplier's RIF and presses Enter.</summary>
    Private Shared Sub Proveedor(f As OrdenC, rif As String)
        ' Enter on the RIF box runs the supplier lookup.
        f.txtrifprov.Text = rif
        Enter(f.txtrifprov)
    End Sub

    ''' <summary>Types a code, its cost and quantity as the order's entry line does, Enter after each.</summary>
    Private Shared Sub Linea(f As OrdenC, codigo As String, costo As Double, cantidad As Integer)
        f.txtsearch.Text = codigo
        ' Enter on the code finds the item and fills the entry line, then Enter on the quantity
        ' adds the line to the grid at the cost typed.
        Enter(f.txtsearch)
        f.txtcosto.Text = CStr(costo)
        f.txtcant.Text = CStr(cantidad)
        Enter(f.txtcant)
    End Sub

    ''' <summary>A new order of supplier 1: 10 gloves at 2.50 and 20 gauzes at 1.20, saved.</summary>
    Private Shared Sub OrdenGuardada(f As OrdenC, Optional rif As String = "J123456789")
        f.tlnew.PerformClick()
        Proveedor(f, rif)
        Linea(f, "GUA01", 2.5, 10)
        Linea(f, "GAS02", 1.2, 20)
        ' 10 × 2.50 = 25 taxed at 16% gives 4; 20 × 1.20 = 24 untaxed; subtotal 49, total 53.
        f.tlsave.PerformClick()
    End Sub

    Private Shared Function Orden(numero As Integer) As String()
        ' Each saved order is a text file named by its number under Base/OrBuy.
        Return File.ReadAllLines(carpeta & "Base/OrBuy/" & numero & ".Ddo")
    End Function

    <Fact>
    Public Sub UnaOrdenDeCompraSeGuardaConSusLineasYTotales()
        Using d As New Dialogos(DialogResult.Yes, AddressOf Responder)
            Datos()
            Dim f = AbrirOrden()
            Try
                OrdenGuardada(f)
                Assert.Equal("1", f.lblordennro.Text)
                Assert.Equal("SUMINISTROS ALFA", f.txtprov.Text)
                Assert.Equal(2, f.db1.RowCount)
                Assert.Equal(49.0, CDbl(f.LBLSUBtotal.Text))
                Assert.Equal(4.0, CDbl(f.lblimpuestos.Text))
                Assert.Equal(53.0, CDbl(f.lbltotalventa.Text))
                ' Save is disabled after saving until tledit re-enables it.
                Assert.False(f.tlsave.Enabled)
                Assert.Equal("1|1|SUMINISTROS ALFA|1", CStr(TestDb.Scalar("SELECT CONCAT_WS('|',oidlist,oidprov,onombreprov,ostatus) FROM ordencyr WHERE otipo=0")))
                Dim lineas = Orden(1)
                ' The header line starts with * and the order number. Each item line starts with
                ' {, followed by quantity and code separated by tabs.
                Assert.StartsWith("*1^", lineas(0))
                Assert.Equal(2, lineas.Count(Function(l) l.StartsWith("{")))
                Assert.StartsWith("{10" & vbTab & "GUA01" & vbTab, lineas.First(Function(l) l.StartsWith("{")))
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub UnaOrdenGuardadaSeEditaYSeGuardaConElMismoNumero()
        Using d As New Dialogos(DialogResult.Yes, AddressOf Responder)
            Datos()
            Dim f = AbrirOrden()
            Try
                OrdenGuardada(f)
                f.tledit.PerformClick()
                Assert.True(f.tlsave.Enabled)
                ' The RIF typed as stored, with its dashes, finds the supplier.
                Proveedor(f, "J-12345678-9")
                Assert.DoesNotContain("Proveedor no encontrado", d.Titulos)
                Proveedor(f, "J987654321")
                f.db1.CurrentCell = f.db1(0, 1)
                ' Clicking row 1 (the gauzes) makes it current, and tldevol1 takes it out of the
                ' order.
                Disparar(f.db1, "OnClick")
                f.tldevol1.PerformClick()
                f.Cmbtipoproducto.Text = "Servicios"
                ' 25 of gloves plus the service 2 × 40 = 80 gives the subtotal of 105.
                Linea(f, "GUA01", 40, 2)
                f.tlsave.PerformClick()
                Assert.Equal("1", f.lblordennro.Text)
                Assert.Equal(1L, CLng(TestDb.Scalar("SELECT COUNT(*) FROM ordencyr")))
                Assert.Equal("DROGUERIA BETA", TestDb.Scalar("SELECT onombreprov FROM ordencyr WHERE oidlist=1"))
                ' The counter stays at 1, so saving an edited order keeps its number and does not
                ' use a new one.
                Assert.Equal(1, CInt(TestDb.Scalar("SELECT corre14 FROM correlos")))
                Dim lineas = Orden(1).Where(Function(l) l.StartsWith("{")).ToList()
                Assert.Equal(2, lineas.Count)
                Assert.DoesNotContain(lineas, Function(l) l.Contains("GAS02"))
                Assert.Contains(lineas, Function(l) l.Contains("REVISION DE GUANTERAS"))
                Assert.Equal(105.0, CDbl(f.LBLSUBtotal.Text))
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub LaListaDeOrdenesMuestraLasGuardadasYAbreLaElegida()
        Using d As New Dialogos(DialogResult.Yes, AddressOf Responder)
            Datos()
            Dim f = AbrirOrden()
            Try
                OrdenGuardada(f)
                OrdenGuardada(f, "J987654321")
                ' tlfind opens the order list; Responder records its rows and picks the first, and
                ' its data is loaded back onto the screen.
                f.tlfind.PerformClick()
                Assert.Equal({"1|1", "2|1"}, Listadas.ToArray())
                Assert.Equal("1", f.lblordennro.Text)
                Assert.Equal("SUMINISTROS ALFA", f.txtprov.Text)
                Assert.Equal(53.0, CDbl(f.lbltotalventa.Text))
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub LaListaFiltraLasOrdenesPorProveedor()
        Using d As New Dialogos(DialogResult.Yes, AddressOf Responder)
            Datos()
            Dim f = AbrirOrden()
            Try
                OrdenGuardada(f)
                OrdenGuardada(f, "J987654321")
            Finally
                f.Close()
            End Try
            Dim l = Global.Clinicas.My.MyProject.Forms.ListOc
            Try
                ' Preparic fills the list; the 0 is the value the test uses for purchase orders.
                l.Preparic(0)
                l.Show()
                Application.DoEvents()
                Assert.Equal(2, l.dbhistoric.RowCount)
                ' Both saved orders wait to be applied.
                l.PorAplicarToolStripMenuItem.PerformClick()
                Assert.Equal(2, l.dbhistoric.RowCount)
                ' The second row is clicked before the list is cut to one row.
                l.dbhistoric.CurrentCell = l.dbhistoric(0, 1)
                Disparar(l.dbhistoric, "OnClick")
                l.lblque.Text = "Por proveedor"
                l.txtbuscar.Text = "DROG"
                ' txtbuscar is a tool strip box, so the key press goes to the text box it hosts.
                Disparar(l.txtbuscar.Control, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
                Assert.Equal(1, l.dbhistoric.RowCount)
                Assert.Equal("2", l.dbhistoric(1, 0).Value)
                ' Order 2 is the DROGUERIA BETA one, still at status 1.
                Assert.Equal(1, CInt(l.dbhistoric(5, 0).Value))
                l.lblque.Text = "Por " & ModMain.IDpais.ToString & " proveedor"
                ' The RIF search takes the dashed form of the stored RIF.
                l.txtbuscar.Text = "J-1234"
                Disparar(l.txtbuscar.Control, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
                Assert.Equal(1, l.dbhistoric.RowCount)
                Assert.Equal("1", l.dbhistoric(1, 0).Value)
                ' Enter in the grid, as the order screen's list, opens the one order listed.
                l.Tag = "12"
                Enter(l.dbhistoric)
                Assert.Equal("SUMINISTROS ALFA", Global.Clinicas.My.MyProject.Forms.OrdenC.txtprov.Text)
            Finally
                l.Close()
                Global.Clinicas.My.MyProject.Forms.OrdenC.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub UnaOrdenSoloSeImprimeGuardadaYConElModeloDeLaEstacion()
        Using d As New Dialogos(DialogResult.Yes, AddressOf Responder)
            Datos()
            Dim f = AbrirOrden()
            Try
                f.tlnew.PerformClick()
                Proveedor(f, "J123456789")
                Linea(f, "GUA01", 2.5, 10)
                ' ToolStripButton6 prints. Before the order has a number it only shows the Orden
                ' sin número dialog.
                f.ToolStripButton6.PerformClick()
                Assert.Equal({"Orden sin número"}, d.Titulos.ToArray())
                f.tlsave.PerformClick()
                ' The order model was set to Estandar by Datos through conflocal, and the saved
                ' order is printed with it, showing one dialog.
                Assert.Equal("Estandar", ModMain.TipoOrdenCompra.ToString)
                d.Titulos.Clear()
                f.ToolStripButton6.PerformClick()
                Assert.Single(d.Titulos)
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub LasRetencionesSeTomanDelImpuestoYDeLaBaseConTopeDeCien()
        Using d As New Dialogos(DialogResult.Yes, AddressOf Responder)
            Datos()
            ' With the retention agent flag on, the withholding boxes take part in the order
            ' total.
            ModMain.IsAgenteRetIva = True
            Dim f = AbrirOrden()
            Try
                f.tlnew.PerformClick()
                Proveedor(f, "J123456789")
                ' 10 × 100 = 1000 taxed at 16% gives 160; 2 × 50 = 100 untaxed; subtotal 1100.
                Linea(f, "GUA01", 100, 10)
                Linea(f, "GAS02", 50, 2)
                f.txtivaret.Text = "75"
                f.txtislr.Text = "2"
                ' SumaOrden recomputes the totals after the percentages are typed; nothing else
                ' runs between these lines.
                f.SumaOrden()
                Assert.Equal(160.0, CDbl(f.lblimpuestos.Text))
                ' VAT withheld is 75% of the tax 160 = 120. Income tax withheld is 2% of the taxed
                ' base 1000 = 20. 1100 + 160 − 140 = 1120.
                Assert.Equal(120.0, CDbl(f.lblivaretbs.Text))
                Assert.Equal(20.0, CDbl(f.lblislrbs.Text))
                Assert.Equal(1100.0 + 160.0 - 140.0, CDbl(f.lbltotalventa.Text))
                f.txtivaret.Text = "150"
                f.SumaOrden()
                ' A VAT percentage over 100 is put back to 100, so the whole 160 of tax is
                ' withheld.
                Assert.Equal("100", f.txtivaret.Text)
                Assert.Equal(160.0, CDbl(f.lblivaretbs.Text))
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub NoSeRepiteUnCodigoNiEntraUnProductoCompuesto()
        Using d As New Dialogos(DialogResult.Yes, AddressOf Responder)
            Datos()
            Dim f = AbrirOrden()
            Try
                f.tlnew.PerformClick()
                Proveedor(f, "J123456789")
                Linea(f, "GUA01", 2.5, 10)
                ' The repeated code is refused with Producto Repetido, and the grid keeps one row
                ' with the first line's values.
                Linea(f, "GUA01", 3, 5)
                Assert.Equal(1, f.db1.RowCount)
                Assert.Contains("Producto Repetido", d.Titulos)
                ' comprobarCodigO reports that GUA01 is already in the grid.
                Assert.True(f.comprobarCodigO("GUA01", 1))
                ' The compound product is refused with Producto Inválido, and the concept box
                ' stays empty.
                Assert.False(f.BuscarPorProductosOC("KIT03"))
                Assert.Contains("Producto Inválido", d.Titulos)
                Assert.Equal("", f.txtconcepto.Text)
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    ''' <summary>Picks SUMINISTROS ALFA (the second row, by name) in the supplier list, as a click on it does, and chooses it.</summary>
    Private Shared Function Elegir(f As Form) As Boolean
        Dim lista = TryCast(f, proveedor)
        If lista Is Nothing Then Return False
        ' Rows(1) is SUMINISTROS ALFA, the second by name after DROGUERIA BETA. Its Id is searched
        ' with 0 before it is chosen.
        lista.FindProvee(lista.db1.Rows(1).Cells("Id").Value.ToString, 0)
        lista.btnelegir.PerformClick()
        Return True
    End Function

    <Fact>
    Public Sub ElProveedorElegidoEnLaListaLlenaLasOrdenesYLaRecepcion()
        Using d As New Dialogos(DialogResult.Yes, AddressOf Elegir)
            Datos()
            Dim f = AbrirOrden()
            Dim s = Global.Clinicas.My.MyProject.Forms.OrderServices
            Dim r = Global.Clinicas.My.MyProject.Forms.RecepcInven
            Try
                f.tlnew.PerformClick()
                ' Button10 opens the supplier list on each of the three screens. Elegir answers
                ' it, and the chosen supplier fills the screen that opened it.
                f.Button10.PerformClick()
                Assert.Equal("SUMINISTROS ALFA", f.txtprov.Text)
                Assert.Equal("1", f.txtidprov.Text)
                s.Show()
                s.tlnew.PerformClick()
                ' The services order must be set to work with a supplier before the list fills its
                ' supplier boxes.
                s.cmbsujeto.Text = "Proveedor"
                s.Button10.PerformClick()
                Assert.Equal("SUMINISTROS ALFA", s.txtprov.Text)
                Assert.Equal("J-12345678-9", s.txtrifprov.Text)
                r.Show()
                r.SinOrdenDeCompraToolStripMenuItem.PerformClick()
                r.Button10.PerformClick()
                Assert.Equal("SUMINISTROS ALFA", r.txtprov.Text)
            Finally
                r.Close()
                s.Close()
                f.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ElRatonSobreElCodigoYLaCantidadMuestraSuAyuda()
        Datos()
        Dim f = AbrirOrden()
        Try
            ' MouseHover is raised on each box before its tooltip is read, which the test expects
            ' to set the help text.
            Disparar(f.txtsearch, "OnMouseHover")
            Disparar(f.txtcant, "OnMouseHover")
            Assert.Equal("Escriba el Código y presione Enter para Buscar", f.tpl1.GetToolTip(f.txtsearch))
            Assert.Equal("Indique la cantidad y presione Enter para agregar", f.tpl1.GetToolTip(f.txtcant))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub SinProveedorOSinLineasLaOrdenNoSeGuarda()
        Using d As New Dialogos(DialogResult.Yes, AddressOf Responder)
            Datos()
            Dim f = AbrirOrden()
            Try
                f.tlnew.PerformClick()
                Linea(f, "GUA01", 2.5, 10)
                ' An order with lines but no supplier is refused before any number is given.
                f.tlsave.PerformClick()
                Assert.Contains("El proveedor no existe", d.Titulos)
                ' With the lines cleared and the supplier found, saving is refused as incomplete.
                f.tlquitartodo.PerformClick()
                Proveedor(f, "J123456789")
                f.tlsave.PerformClick()
                Assert.Contains("Datos incompletos", d.Titulos)
                Assert.Equal("0", f.lblordennro.Text)
                Assert.Equal(0L, CLng(TestDb.Scalar("SELECT COUNT(*) FROM ordencyr")))
                ' Neither refusal uses up an order number: the label reads 0 and the counter stays
                ' at 0.
                Assert.Equal(0, CInt(TestDb.Scalar("SELECT corre14 FROM correlos")))
            Finally
                f.Close()
            End Try
        End Using
    End Sub

    ''' <summary>Opens the goods reception as Main does and starts one against the first order of the list.</summary>
    Private Shared Function Recepcion() As RecepcInven
        Dim r = Global.Clinicas.My.MyProject.Forms.RecepcInven
        r.Show()
        Application.DoEvents()
        ' Starting a reception with an order opens the order list, which Responder answers by
        ' picking the first order.
        r.ConOrdenDeCompraToolStripMenuItem.PerformClick()
        Return r
    End Function

    ''' <summary>Scans a code of the order, picks where it goes and types the quantity received.</summary>
    Private Shared Sub Recibir(r As RecepcInven, codigo As String, cantidad As Integer, Optional destino As String = "Existencia Local")
        r.txtsearch.Text = codigo
        Enter(r.txtsearch)
        ' The destination chosen for the line decides which stock column takes the received
        ' quantity.
        r.Cmborigena.Text = destino
        r.txtcant.Text = CStr(cantidad)
        Enter(r.txtcant)
    End Sub

    Private Shared Function Existencia(codigo As String, columna As String) As Double
        ' The column name is passed in, so one helper reads pexiste or pdeposito2.
        Return CDbl(TestDb.Scalar("SELECT " & columna & " FROM productos WHERE pcode='" & codigo & "'"))
    End Function

    <Fact>
    Public Sub UnaRecepcionContraLaOrdenSubeLasExistencias()
        Using d As New Dialogos(DialogResult.Yes, AddressOf Responder)
            Datos()
            Dim f = AbrirOrden()
            OrdenGuardada(f)
            f.Close()
            Dim r = Recepcion()
            Try
                Assert.Equal("1", r.lblordencompra.Text)
                Assert.Equal(2, r.db1.RowCount)
                Recibir(r, "GUA01", 10)
                Recibir(r, "GAS02", 20, "Deposito 2")
                r.txtnumfac.Text = "F-1001"
                r.tlsave.PerformClick()
                Assert.Equal("1", r.lblrecepnro.Text)
                Assert.True(File.Exists(carpeta & "Base/RecpMer/1.Ddo"))
                ' Saving the reception alone leaves stock at 5.
                Assert.Equal(5.0, Existencia("GUA01", "pexiste"))
                r.AplicarExistenciasAlInventarioToolStripMenuItem.PerformClick()
                ' Applying adds what was received to where each line went: gloves 5 + 10 = 15 in
                ' pexiste, gauzes 20 in pdeposito2 and none in pexiste.
                Assert.Equal(15.0, Existencia("GUA01", "pexiste"))
                Assert.Equal(20.0, Existencia("GAS02", "pdeposito2"))
                Assert.Equal(0.0, Existencia("GAS02", "pexiste"))
                ' The applied reception ends at status 4.
                Assert.Equal(4, CInt(TestDb.Scalar("SELECT ostatus FROM ordencyr WHERE otipo=1 AND oidlist=1")))
            Finally
                r.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub UnaRecepcionConDeMasAnotaLoRecibidoEnElRegistroDeInventario()
        Using d As New Dialogos(DialogResult.Yes, AddressOf Responder)
            Datos()
            Dim f = AbrirOrden()
            OrdenGuardada(f)
            f.Close()
            Dim r = Recepcion()
            Try
                Recibir(r, "GUA01", 12)
                Recibir(r, "GAS02", 20)
                r.txtnumfac.Text = "F-1002"
                r.tlsave.PerformClick()
                r.AplicarExistenciasAlInventarioToolStripMenuItem.PerformClick()
                ' Receiving more than was ordered is allowed: 5 + 12 = 17.
                Assert.Equal(17.0, Existencia("GUA01", "pexiste"))
                ' 12 gloves came in where 10 were ordered: the log holds 12 and their cost, 12 x 2.50.
                Dim linea = File.ReadAllLines(carpeta & ModMain.EmpFolder.Replace("\", "/") & "Data/E_A_I" & Today.ToString("MMyyyy") & ".res").Single(Function(x) x.Split(vbTab)(1) = "GUA01").Split(vbTab)
                ' Field 3 holds the quantity received and field 6 its cost, 12 × 2.50 = 30.
                Assert.Equal(12.0, CDbl(linea(3)))
                Assert.Equal(30.0, CDbl(linea(6)))
            Finally
                r.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub LaRecepcionSoloAceptaCodigosDeLaOrdenQueEstanEnElInventario()
        Using d As New Dialogos(DialogResult.Yes, AddressOf Responder)
            Datos()
            Dim f = AbrirOrden()
            OrdenGuardada(f)
            f.Close()
            ' GAS02 stays on the order but no longer exists in stock, while ALC05 exists in stock
            ' but not on the order, so each check can fail on its own.
            TestDb.Exec("DELETE FROM productos WHERE pcode='GAS02'")
            TestDb.Exec("INSERT INTO productos (pcode,pdescribe,pmedida) VALUES ('ALC05','ALCOHOL','UNI')")
            Dim r = Recepcion()
            Try
                r.txtsearch.Text = "ALC05"
                ' Majoni is the code lookup behind Enter. It enables the quantity box only when
                ' the code is both on the order and in stock.
                r.Majoni()
                Assert.False(r.txtcant.Enabled)
                Assert.Contains("Debe existir el producto en la Orden de compra", d.Titulos)
                r.txtsearch.Text = "GAS02"
                r.Majoni()
                Assert.False(r.txtcant.Enabled)
                Assert.Contains("Debe existir el producto en el Inventario", d.Titulos)
                ' The code matches regardless of case.
                r.txtsearch.Text = "gua01"
                r.Majoni()
                Assert.True(r.txtcant.Enabled)
            Finally
                r.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub UnaRecepcionIncompletaSeTerminaSinTocarLasExistenciasYSeReabreEnSuMoneda()
        Using d As New Dialogos(DialogResult.Yes, AddressOf Responder)
            Datos()
            Dim f = AbrirOrden()
            OrdenGuardada(f)
            f.Close()
            Dim r = Recepcion()
            Try
                Recibir(r, "GUA01", 10)
                ' Only 5 of the 20 gauzes ordered came in, so the reception is incomplete.
                Recibir(r, "GAS02", 5)
                r.txtnumfac.Text = "F-2002"
                r.tlsave.PerformClick()
                d.Titulos.Clear()
                r.AplicarExistenciasAlInventarioToolStripMenuItem.PerformClick()
                ' Applying an incomplete reception only shows Proceso incompleto and does not
                ' touch stock.
                Assert.Equal({"Proceso incompleto"}, d.Titulos.ToArray())
                ' This item finishes the reception without applying it once the question is
                ' answered Yes. The order is left at status 1 and stock at 5.
                r.YPrepararParaCargaPorComprasToolStripMenuItem.PerformClick()
                Assert.Contains("Terminar proceso sin aplicar de todos modos", d.Titulos)
                Assert.Equal(1, CInt(TestDb.Scalar("SELECT ostatus FROM ordencyr WHERE otipo=1 AND oidlist=1")))
                Assert.Equal(5.0, Existencia("GUA01", "pexiste"))
                r.TabControl1.SelectTab(1)
                ' A second reception, for BETA, is added so the supplier filter has a row to leave
                ' out.
                TestDb.Exec("INSERT INTO ordencyr (otipo,oidlist,odate,oidprov,onombreprov,ostatus) VALUES (1,2,CURDATE(),2,'DROGUERIA BETA',2)")
                ' Nbuscar fills the history grid from the database.
                r.Nbuscar()
                ' The second reception is clicked before the list is cut to the first one.
                r.dbhistoric.CurrentCell = r.dbhistoric(0, 1)
                Disparar(r.dbhistoric, "OnClick")
                r.lblque.Text = "Por proveedor" : r.txtbuscar.Text = "SUMI"
                r.Nbuscar()
                Assert.Equal(1, r.dbhistoric.RowCount)
                ' Enter reopens the chosen reception with its currency, invoice number and
                ' received quantities.
                Enter(r.dbhistoric)
                Assert.Equal("Bs", r.LblMonedaOrden.Text)
                Assert.Equal("F-2002", r.txtnumfac.Text)
                ' Column 14 of the gauze row holds the 5 received.
                Assert.Equal(5.0, CDbl(r.db1(14, 1).Value))
            Finally
                r.Close()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub ElEditorDeDescuentosLlevaLosCuatroDescuentosALaCompra()
        Using d As New Dialogos(DialogResult.Yes, AddressOf Responder)
            Datos()
            Dim c = Global.Clinicas.My.MyProject.Forms.Compraspro
            c.Show()
            Application.DoEvents()
            Try
                c.tlnueva.PerformClick()
                ' A purchase needs a supplier, numbers and a product on its entry line before the
                ' discounts editor can be opened.
                Assert.True(c.BuscarProveedor("1", 1))
                c.txtnumfac.Text = "F-3003"
                c.txtcontrol.Text = "00-3003"
                c.btnfinpaso1.PerformClick()
                Assert.True(c.Buscar_producto_enCompras("GUA01", 0))
                c.txtcosto.Text = "100"
                ' Responder types these values into the editor. The non-number and the empty one
                ' come back as 0.
                Descuentos = {"10", "5", "x", ""}
                c.btndescascade.PerformClick()
                Assert.Equal({"10", "5", "0", "0"}, {c.lbldesa.Text, c.lbldesb.Text, c.lbldesc.Text, c.lbldesd.Text})
                ' The summary label joins the four discounts with + signs.
                Assert.Equal("Dcto. 10+5+0+0", c.lblmtpledcto.Text)
            Finally
                c.Close()
            End Try
        End Using
    End Sub

    ''' <summary>n lines as the order and the reception grids hold them: one unit of 1.00 at 16 %.</summary>
    Private Shared Function Lineas(n As Integer) As DataGridView
        ' AllowUserToAddRows is off so the grid holds exactly n rows and no extra new-row line.
        Dim g As New DataGridView With {.AllowUserToAddRows = False}
        For c As Integer = 0 To 10 : g.Columns.Add("c" & c, "") : Next
        ' Eleven cells per row: quantity, code, description, and so on down to the rate 16 in the
        ' last.
        For i As Integer = 1 To n : g.Rows.Add("1", "C" & i, "ARTICULO " & i, "1", "", "1", "1", "UNI", "", "", "16") : Next
        Return g
    End Function

    <Fact>
    Public Sub LaOrdenYLaRecepcionImprimenLaUltimaLineaTrasUnaHojaLlena()
        Dim hoy As String = Today.ToShortDateString()
        ' One printer for each order model, Estandar and Ticket, both working on the same grid.
        Dim orden = Function(modelo As String) New Func(Of DataGridView, Boolean)(Function(g) New Facturacion().OrdendeCompra("1", modelo, "", g, 10, 11.6, 0, 0, 0, 0, False, "SUMINISTROS ALFA", "J123456789",
            "CARACAS", "0212", hoy, hoy, "", "", "", "", 11.6, "10", 0, 10, 0, 0, 0, 0, 1.6, 0, 0, "Bs", 1, 0, 0, "", True))
        Dim recepcion As Func(Of DataGridView, Boolean) = Function(g) New Facturacion().RecepciiondeMercancia("1", "", g, 0, 0, 0, 0, 0, 0, False, "SUMINISTROS ALFA", "J123456789",
            "Factura", "F-1001", hoy, hoy, "", "10:00", "", "", 0, "10", 0, 0, 0, 0, 0, 0, 0, 0, 0, "Bs", 1, 0, 0, "", True)
        Using d As New Dialogos
            Datos()
            ' Prints n lines with the given printer and returns the single page count the Dialogos
            ' scope recorded for that print.
            Dim Hojas = Function(vista As Func(Of DataGridView, Boolean), n As Integer)
                            d.Paginas.Clear()
                            vista(Lineas(n))
                            Return d.Paginas.Single()
                        End Function
            For Each vista In {orden("Estandar"), orden("Ticket"), recepcion}
                ' The fewest lines that take two sheets are one more than a full sheet holds, so
                ' twice a full sheet fits on two sheets.
                Dim bajo As Integer = 1, alto As Integer = 300
                ' Binary search for the fewest lines that take two sheets, between 1 and 300.
                ' Example: if a sheet holds 20 lines, bajo ends at 21.
                While bajo < alto
                    Dim m As Integer = (bajo + alto) \ 2
                    If Hojas(vista, m) >= 2 Then alto = m Else bajo = m + 1
                End While
                ' Twice a full sheet must print on exactly two sheets, so the last line is printed
                ' on the second sheet and no empty third sheet is added.
                Assert.Equal(2, Hojas(vista, 2 * (bajo - 1)))
            Next
        End Using
    End Sub
End Class
