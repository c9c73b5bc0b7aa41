Imports System.IO

Namespace Global.Clinicas.Tests

    ''' <summary>
    ''' Purchases of products (Compraspro): the supplier's document and its lines, saving, applying
    ''' to stock, costs and prices (at once or at the end of the day), opening a saved purchase,
    ''' deleting it, returning goods with a credit note, printing, and the stock of products and
    ''' lots that applying moves.
    ''' </summary>
    Public Class ComprasTests

        ''' <summary>Answers the box asking the units of a package with 12.</summary>
        Private Shared Function Unidades(f As Form) As Boolean
            ' Any other form gets False and is left untouched, so this handler only answers the
            ' package box.
            Dim caja = TryCast(f, empaque)
            If caja Is Nothing Then Return False
            caja.txtexistencia.Text = "12"
            caja.btnaceptar.PerformClick()
            Return True
        End Function

        ''' <summary>
        ''' Set again by each call to Abrir to a new folder under the temp path, so .dat files
        ''' written by one test cannot be found by another.
        ''' </summary>
        Private Shared carpeta As String

        ''' <summary>Opens the purchases screen as Main does, on a supplier and two products.</summary>
        Private Shared Function Abrir() As Compraspro
            ' Each test starts from the same data: one supplier with id 1 and two products. JER5
            ' has cost 6, sale price 9 (a 50% margin), a tax flag of 1, stock 10 and a package of
            ' 1. GASA has cost 2, sale price 4, no tax, stock 5 and a package of 12. The worked
            ' numbers in the tests below come from these rows.
            TestDb.Open()
            TestDb.Exec("DELETE FROM productos; DELETE FROM lotes; DELETE FROM lista_compras; DELETE FROM lbcompras; DELETE FROM deudasupplierlist; DELETE FROM proveedores; UPDATE correlos SET corre6=0")
            TestDb.Exec("INSERT INTO proveedores (sproid,srif,snombre,sdireccion,stelefono,scorreo) VALUES (1,'J-30111222-3','DROGUERIA CENTRAL','CARACAS','0212-5550000','ventas@central.example')")
            TestDb.Exec("INSERT INTO productos (pcode,preferencia,pdescribe,pcosto,pcostoreal,pventa1,pporc1,piva,pexiste,pden,pmedida,pempaque) VALUES " &
                        "('JER5','R-01','JERINGA 5ML',6,6,9,50,1,10,0,'UNIDAD',1),('GASA','R-02','GASA ESTERIL',2,2,4,100,0,5,0,'UNIDAD',12)")
            ' These globals are set here because the screen reads them: two decimals for totals,
            ' tax rates 16, 8 and 31, the Bs currency, no permission prompt (WhitoutSafe) and
            ' level "25".
            ModMain.decTot = 2
            ModMain.Iva1 = 16 : ModMain.Iva2 = 8 : ModMain.Iva3 = 31
            ModMain.Mone.Length = 0 : ModMain.Mone.Append("Bs")
            ModMain.Monex1.Length = 0 : ModMain.Monex2.Length = 0
            ModMain.IVApais.Length = 0 : ModMain.IVApais.Append("IVA")
            ModMain.IDpais.Length = 0 : ModMain.IDpais.Append("RIF")
            ModMain.yesIva = False : ModMain.IsContribuyente = True
            ModMain.WhitoutSafe = True : ModMain.Quien_es = "25"
            ModMain.UsuarioEnMemoriaTemporal = "admin"
            ' The trailing "/" is needed because later paths are joined to this one by plain
            ' concatenation.
            carpeta = Path.Combine(Path.GetTempPath(), "compras" & Guid.NewGuid().ToString("N")) & "/"
            ' The purchase screen writes a .dat file for each open purchase inside this Servicios
            ' folder. The tests check that the file appears and that it goes away again.
            Directory.CreateDirectory(carpeta & ModMain.EmpFolder.Replace("\", "/") & "Servicios")
            ModMain.RutaMain.Length = 0 : ModMain.RutaMain.Append(carpeta)
            ' The working date is taken from Main's label and set to today, so the dates the
            ' screen derives match Today in the asserts.
            Global.Clinicas.My.MyProject.Forms.Main.LblFecaja.Text = Today.ToShortDateString()
            Dim f = Global.Clinicas.My.MyProject.Forms.Compraspro
            f.Show()
            ' Lets the messages queued by Show run before the test starts driving the form.
            Application.DoEvents()
            Return f
        End Function

        ''' <summary>Starts a new purchase and fills its document as step 1 of the screen.</summary>
        Private Shared Sub Documento(f As Compraspro, factura As String, control As String, Optional tipo As String = "Factura", Optional afectado As String = "", Optional condicion As Integer = 0)
            ' Step 1 uses the order the screen needs: new purchase, supplier lookup by id 1,
            ' payment condition and matching debt type, then document fields. btnfinpaso1 moves to
            ' tab 1 only when the document passes its checks. Otherwise the form stays on tab 0.
            f.tlnueva.PerformClick()
            Assert.True(f.BuscarProveedor("1", 1))
            ' condicion 0 is used for the cash tests and 1 for the credit test. The same index
            ' selects both combo texts.
            f.cmbcondicion.Text = f.LoDevConditionSTR(condicion)
            f.cmbdeudadefine.Text = f.DevolverDeudadefineSTR(CShort(condicion))
            f.cmbtipodoc.Text = tipo
            f.txtna.Text = afectado
            f.txtnumfac.Text = factura
            f.txtcontrol.Text = control
            f.btnfinpaso1.PerformClick()
        End Sub

        ''' <summary>Looks a product up, types its cost and quantity and adds it, as step 2 does.</summary>
        Private Shared Sub Agregar(f As Compraspro, codigo As String, costo As Integer, cantidad As Integer)
            ' The steps follow the screen's own order. The search loads the product, then cost and
            ' quantity are typed, then the formula and sale prices are computed before the line is
            ' added. Adding before computing would use the values loaded by the search.
            f.txtsearch.Text = codigo
            Assert.True(f.Buscar_producto_enCompras(codigo, 0))
            f.txtcosto.Text = costo.ToString()
            f.txtexistencia.Text = cantidad.ToString()
            f.AplicarFormula()
            f.CalculoPreciosVenta()
            f.PulsarBotondeAgregar()
        End Sub

        ''' <summary>
        ''' Codes are fixed test literals joined straight into the SQL.
        ''' </summary>
        Private Shared Function Existencia(codigo As String) As Double
            Return CDbl(TestDb.Scalar("SELECT pexiste FROM productos WHERE pcode='" & codigo & "'"))
        End Function

        ''' <summary>
        ''' Cash purchase: 20 JER5 at 7 is 140, taxed 16% for 22.4. 4 GASA at 3 is 12, untaxed. That
        ''' makes 174.4. Saving writes the .dat file but JER5 stays at 10 until the purchase is
        ''' applied. Applying then gives JER5 10+20=30, GASA 5+4=9, cost 7 and price 7×1.5=10.5. It
        ''' also writes the supplier name, sets buy_conforma to 1 and creates no supplier debt.
        ''' </summary>
        <Fact>
        Public Sub UnaCompraAplicadaSubeLasExistenciasYActualizaCostosYPrecios()
            Using d As New Dialogos(DialogResult.Yes, AddressOf Unidades)
                Dim f = Abrir()
                Try
                    Documento(f, "F100", "00-100")
                    Assert.Equal(1, f.TabC2.SelectedIndex)
                    Agregar(f, "JER5", 7, 20)
                    Agregar(f, "GASA", 3, 4)
                    Assert.Equal(2, f.db3.RowCount)
                    ' The purchase number is the key into lista_compras (buy_codigo), into
                    ' lbcompras (lbref) and for the .dat file name.
                    Dim compra As String = f.lblcompran.Text
                    Assert.Equal(174.4, CDbl(f.lbltotalcompra.Text), 2)
                    Assert.True(File.Exists(carpeta & "Base/Servicios/" & compra & ".dat"))
                    Assert.Equal(10.0, Existencia("JER5"))

                    f.AplicarDeInmediatoAlInventarioToolStripMenuItem.PerformClick()
                    Assert.Contains("Compras", d.Titulos)
                    Assert.Equal(30.0, Existencia("JER5"))
                    Assert.Equal(9.0, Existencia("GASA"))
                    Assert.Equal(7.0, CDbl(TestDb.Scalar("SELECT pcosto FROM productos WHERE pcode='JER5'")))
                    Assert.Equal(10.5, CDbl(TestDb.Scalar("SELECT pventa1 FROM productos WHERE pcode='JER5'")), 2)
                    Assert.Equal("DROGUERIA CENTRAL", TestDb.Scalar("SELECT pproveedor FROM productos WHERE pcode='GASA'"))
                    Assert.Equal(1L, CLng(TestDb.Scalar("SELECT buy_conforma FROM lista_compras WHERE buy_codigo=" & compra)))
                    Assert.Equal(174.4, CDbl(TestDb.Scalar("SELECT buy_total FROM lista_compras WHERE buy_codigo=" & compra)), 2)
                    Assert.Equal(22.4, CDbl(TestDb.Scalar("SELECT lbiva1 FROM lbcompras WHERE lbref=" & compra)), 2)
                    Assert.Equal(0L, CLng(TestDb.Scalar("SELECT count(*) FROM deudasupplierlist")))
                Finally
                    f.Close()
                End Try
            End Using
        End Sub

        ''' <summary>
        ''' Credit purchase (condition 1): applying opens PagoProveedores. The handler reads the
        ''' Saldo of the current row, 174.4, the same total as the cash case, and pays it. Any other
        ''' form falls through to Unidades. The debt row points to supplier 1 and document F700.
        ''' </summary>
        <Fact>
        Public Sub UnaCompraACreditoQuedaPorPagarAlProveedorYSePagaDesdePagoAProveedores()
            ' Written by the handler lambda so the test can assert it after the dialog has closed.
            Dim saldo As Double = 0
            Dim pagar = Function(v As Form)
                            Dim p = TryCast(v, PagoProveedores)
                            If p Is Nothing Then Return Unidades(v)
                            saldo = CDbl(p.db1.CurrentRow.Cells("Saldo").Value)
                            p.btnpagar.PerformClick()
                            Return True
                        End Function
            Using d As New Dialogos(DialogResult.Yes, pagar)
                Dim f = Abrir()
                Try
                    Documento(f, "F700", "00-700", condicion:=1)
                    Agregar(f, "JER5", 7, 20)
                    Agregar(f, "GASA", 3, 4)
                    Dim compra As String = f.lblcompran.Text
                    f.AplicarDeInmediatoAlInventarioToolStripMenuItem.PerformClick()
                    Assert.Contains("Cuentas por pagar en proceso", d.Titulos)
                    Assert.Equal(174.4, saldo, 2)
                    Assert.Equal(1L, CLng(TestDb.Scalar("SELECT lidcliente FROM deudasupplierlist WHERE lidreferencia=" & compra)))
                    Assert.Equal("F700", TestDb.Scalar("SELECT ldocnumber FROM deudasupplierlist WHERE lidreferencia=" & compra))
                    Assert.Equal(174.4, CDbl(TestDb.Scalar("SELECT ltotalpagado FROM deudasupplierlist WHERE lidreferencia=" & compra)), 2)
                Finally
                    f.Close()
                End Try
            End Using
        End Sub

        ''' <summary>
        ''' Saving clears the screen without moving stock, and MontarCompraVisual loads the purchase
        ''' back. Lines come back in the order they were added (GASA in row 1). Removing the current
        ''' row drops JER5, which leaves 4×3=12 with no tax. After applying, only GASA moves (5→9).
        ''' Deleting the applied purchase takes GASA back to 5 and removes its rows in both tables
        ''' and its .dat file.
        ''' </summary>
        <Fact>
        Public Sub UnaCompraGuardadaSeAbreSeEditaYAlBorrarlaAplicadaDevuelveLasExistencias()
            Using d As New Dialogos(DialogResult.Yes, AddressOf Unidades)
                Dim f = Abrir()
                Try
                    Documento(f, "F200", "00-200")
                    Agregar(f, "JER5", 7, 20)
                    Agregar(f, "GASA", 3, 4)
                    Dim compra As String = f.lblcompran.Text
                    f.tlsalvar.PerformClick()
                    Assert.True(String.IsNullOrEmpty(f.lblcompran.Text))
                    Assert.Equal(0, f.db3.RowCount)
                    Assert.Equal(10.0, Existencia("JER5"))

                    Assert.True(f.MontarCompraVisual(compra))
                    Assert.Equal(2, f.db3.RowCount)
                    Assert.Equal("GASA", f.db3.Item(2, 1).Value)
                    Assert.Equal("Sin Aplicar", f.lblestaaplicada.Text)
                    f.tledit.PerformClick()
                    f.tlremoveitem.PerformClick()
                    f.tlsalvar.PerformClick()
                    Assert.True(f.MontarCompraVisual(compra))
                    Assert.Equal(1, f.db3.RowCount)
                    Assert.Equal(12.0, CDbl(TestDb.Scalar("SELECT buy_total FROM lista_compras WHERE buy_codigo=" & compra)), 2)
                    f.AplicarDeInmediatoAlInventarioToolStripMenuItem.PerformClick()
                    Assert.Equal(10.0, Existencia("JER5"))
                    Assert.Equal(9.0, Existencia("GASA"))

                    Assert.True(f.MontarCompraVisual(compra))
                    Assert.Equal("Aplicada", f.lblestaaplicada.Text)
                    f.EliminarCompraAplicadaYQuitarLosProductosDelInventarioToolStripMenuItem.PerformClick()
                    Assert.Equal(5.0, Existencia("GASA"))
                    Assert.Equal(0L, CLng(TestDb.Scalar("SELECT count(*) FROM lista_compras")))
                    Assert.Equal(0L, CLng(TestDb.Scalar("SELECT count(*) FROM lbcompras")))
                    Assert.False(File.Exists(carpeta & "Base/Servicios/" & compra & ".dat"))
                Finally
                    f.Close()
                End Try
            End Using
        End Sub

        ''' <summary>
        ''' Credit note of type index 1 against F100: 4 JER5 at 6 take stock from 10 to 6, and the
        ''' cost stays at 6. The book row has lbtipo 1 and a negative total of -(24 + 16% of 24) =
        ''' -27.84. A new purchase puts the document type back to index 0.
        ''' </summary>
        <Fact>
        Public Sub UnaNotaDeCreditoDevuelveMercanciaYQuedaEnNegativoEnElLibro()
            Using d As New Dialogos(DialogResult.Yes, AddressOf Unidades)
                Dim f = Abrir()
                Try
                    Documento(f, "NC1", "00-300", ModMain.TipoDocCompraGastosSTR(1), "F100")
                    Agregar(f, "JER5", 6, 4)
                    Dim nota As String = f.lblcompran.Text
                    f.AplicarDeInmediatoAlInventarioToolStripMenuItem.PerformClick()
                    Assert.Equal(6.0, Existencia("JER5"))
                    Assert.Equal(6.0, CDbl(TestDb.Scalar("SELECT pcosto FROM productos WHERE pcode='JER5'")))
                    Assert.Equal(1L, CLng(TestDb.Scalar("SELECT lbtipo FROM lbcompras WHERE lbref=" & nota)))
                    Assert.Equal(-27.84, CDbl(TestDb.Scalar("SELECT lbtotal FROM lbcompras WHERE lbref=" & nota)), 2)
                    Assert.Equal("F100", TestDb.Scalar("SELECT lbnafec FROM lbcompras WHERE lbref=" & nota))
                    f.tlnueva.PerformClick()
                    Assert.Equal(ModMain.TipoDocCompraGastosSTR(0), f.cmbtipodoc.Text)
                Finally
                    f.Close()
                End Try
            End Using
        End Sub

        ''' <summary>
        ''' Buying GASA by the box makes lblderiva show its package of 12. The grid shows 3, the sum
        ''' of 1 box in stock and 2 in deposit 1. Applying at the end of the day only sets
        ''' buy_conforma to 2 and leaves stock at 5. LeerComprasPorAplicarCompletas then applies the
        ''' one pending purchase in units. Stock becomes 5+12=17, deposit 1 becomes 2×12=24 and cost
        ''' becomes 24/12=2. Lot "l-9" is stored as "L-9" with 12 and 24, and buy_conforma goes back
        ''' to 1.
        ''' </summary>
        <Fact>
        Public Sub LaCompraPorCajasConLoteEntraEnUnidadesYLaAplicadaAlFinalDelDiaEsperaAlCierre()
            Using d As New Dialogos(DialogResult.Yes, AddressOf Unidades)
                Dim f = Abrir()
                Try
                    Documento(f, "F400", "00-400")
                    f.txtsearch.Text = "GASA"
                    Assert.True(f.Buscar_producto_enCompras("GASA", 0))
                    f.cmbunidas.Text = "CAJA"
                    Assert.Equal("12", f.lblderiva.Text)
                    f.txtcosto.Text = "24"
                    f.txtexistencia.Text = "1"
                    f.txtdeposito1.Text = "2"
                    f.txtlote.Text = "l-9"
                    f.AplicarFormula()
                    f.CalculoPreciosVenta()
                    f.PulsarBotondeAgregar()
                    Assert.Equal(3.0, CDbl(f.db3.Item(1, 0).Value))
                    Dim compra As String = f.lblcompran.Text

                    f.AplicarAutomaticamenteAlFinalizarElDíaToolStripMenuItem.PerformClick()
                    Assert.Equal(2L, CLng(TestDb.Scalar("SELECT buy_conforma FROM lista_compras WHERE buy_codigo=" & compra)))
                    Assert.Equal(5.0, Existencia("GASA"))

                    Assert.Equal(1, f.LeerComprasPorAplicarCompletas())
                    Assert.Equal(582, f.TableLayoutPanel6.Height)
                    Assert.Equal(17.0, Existencia("GASA"))
                    Assert.Equal(24.0, CDbl(TestDb.Scalar("SELECT pdeposito1 FROM productos WHERE pcode='GASA'")))
                    Assert.Equal(2.0, CDbl(TestDb.Scalar("SELECT pcosto FROM productos WHERE pcode='GASA'")))
                    Assert.Equal(12.0, CDbl(TestDb.Scalar("SELECT lexiste FROM lotes WHERE lpcode='GASA' AND lpcombo='L-9'")))
                    Assert.Equal(24.0, CDbl(TestDb.Scalar("SELECT lexiste1 FROM lotes WHERE lpcode='GASA' AND lpcombo='L-9'")))
                    Assert.Equal(1L, CLng(TestDb.Scalar("SELECT buy_conforma FROM lista_compras WHERE buy_codigo=" & compra)))
                Finally
                    f.Close()
                End Try
            End Using
        End Sub

        ''' <summary>
        ''' Prints the open lines, saves, then prints the purchase history. Each of the two print
        ''' jobs is expected to have one page. The saved purchase is the only history row, and its
        ''' columns 0 and 21 hold the same value.
        ''' </summary>
        <Fact>
        Public Sub LasLineasYElHistoricoDeComprasSeImprimen()
            Using d As New Dialogos(DialogResult.Yes, AddressOf Unidades)
                Dim f = Abrir()
                Try
                    Documento(f, "F600", "00-600")
                    Agregar(f, "JER5", 7, 20)
                    Agregar(f, "GASA", 3, 4)
                    f.imprimirtodos(1, False)
                    f.tlsalvar.PerformClick()
                    Assert.Equal(1, f.Dbcompra.RowCount)
                    Assert.Equal(f.Dbcompra.Item(0, 0).Value, f.Dbcompra.Item(21, 0).Value)
                    f.imprimirtodos(0, False)
                    Assert.Equal(2, d.Paginas.Count)
                    Assert.True(d.Paginas.All(Function(n) n = 1))
                Finally
                    f.Close()
                End Try
            End Using
        End Sub

        ''' <summary>
        ''' Import purchase with FOB 1000 and duty 100. With tax name 0 both the import cost and the
        ''' total show 100, so the duty is counted once. Choosing tax name 1 makes the label show
        ''' the 16 rate from Iva1.
        ''' </summary>
        <Fact>
        Public Sub LaImportacionSumaSuCostoUnaVezYMuestraElImpuestoElegido()
            Using d As New Dialogos(DialogResult.Yes, AddressOf Unidades)
                Dim f = Abrir()
                Try
                    Documento(f, "F800", "00-800")
                    f.cmbambito.Text = "De Importación"
                    f.txtfobi.Text = "1000"
                    f.txtderi.Text = "100"
                    f.cmbivaImporta1.Text = ModMain.DevTaxNameSTR(0)
                    f.sumarImporta()
                    Assert.Equal(100.0, CDbl(f.lbltTcostoimport.Text), 2)
                    Assert.Equal(100.0, CDbl(f.lbltotalr.Text), 2)
                    f.cmbivaImporta1.Text = ModMain.DevTaxNameSTR(1)
                    f.sumarImporta()
                    Assert.StartsWith("IVA a 16", f.Label102.Text)
                    f.tlcancel.PerformClick()
                Finally
                    f.Close()
                End Try
            End Using
        End Sub

        ''' <summary>
        ''' Step 1 stays on tab 0 with an empty invoice number or an empty control number.
        ''' Backdating the emission date leaves the application date at today. Adding with no
        ''' product, or with quantity 0, adds no line, and an unknown code is not found. Nothing
        ''' reaches lista_compras until a real line is saved. Starting a second purchase with the
        ''' same F500 and 00-500 stays on tab 0 and warns of a possible duplicate.
        ''' </summary>
        <Fact>
        Public Sub LosErroresDelDocumentoYDeLasLineasNoGuardanNada()
            Using d As New Dialogos(DialogResult.Yes, AddressOf Unidades)
                Dim f = Abrir()
                Try
                    Documento(f, "", "00-500")
                    Assert.Equal(0, f.TabC2.SelectedIndex)
                    f.txtdateemite.Value = Today.AddYears(-1)
                    Assert.Equal(Today, f.txtdateaplica.Value.Date)
                    f.txtdateemite.Value = Today
                    f.txtnumfac.Text = "F500"
                    f.txtcontrol.Text = ""
                    f.btnfinpaso1.PerformClick()
                    Assert.Equal(0, f.TabC2.SelectedIndex)
                    f.txtcontrol.Text = "00-500"
                    f.btnfinpaso1.PerformClick()
                    Assert.Equal(1, f.TabC2.SelectedIndex)

                    ' Pressed before any product has been loaded.
                    f.PulsarBotondeAgregar()
                    Agregar(f, "JER5", 7, 0)
                    Assert.Equal(0, f.db3.RowCount)
                    Assert.False(f.Buscar_producto_enCompras("NOEXISTE", 0))
                    Assert.Equal(0L, CLng(TestDb.Scalar("SELECT count(*) FROM lista_compras")))

                    Agregar(f, "JER5", 7, 1)
                    f.tlsalvar.PerformClick()
                    Documento(f, "F500", "00-500")
                    Assert.Equal(0, f.TabC2.SelectedIndex)
                    Assert.Equal(1L, CLng(TestDb.Scalar("SELECT count(*) FROM lista_compras")))
                    Assert.Contains("Existe una posible dualidad con esta compra", d.Titulos)
                    f.tlcancel.PerformClick()
                Finally
                    f.Close()
                End Try
            End Using
        End Sub

    End Class

End Namespace
