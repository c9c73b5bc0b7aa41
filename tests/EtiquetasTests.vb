Imports System.IO

''' <summary>
''' The label designer (Etiquet): picking products and services from the database, the working
''' list kept between sessions, the lists that purchases leave, label layouts and the pages
''' that a preview lays out.
''' </summary>
Public Class EtiquetasTests

    ''' <summary>
    ''' Data folder of the current test, set by Abrir on a fresh start and left as it is by
    ''' Abrir(False), so a reopened designer reads the list and layout that the closed one left
    ''' there.
    ''' </summary>
    Private Shared carpeta As String

    ''' <summary>Opens the designer as Main does, on a fresh data folder.</summary>
    Private Shared Function Abrir(Optional ByVal nuevaCarpeta As Boolean = True, Optional ByVal datos As String = "") As Etiquet
        TestDb.Open()
        If nuevaCarpeta Then
            ' A new GUID-named folder under the temp path on each fresh start, so no test sees
            ' another's saved list or layout; the trailing slash is needed because paths below are
            ' built by plain concatenation.
            carpeta = Path.Combine(Path.GetTempPath(), "etiq" & Guid.NewGuid().ToString("N")) & "/"
            ' The company's Servicios folder is where NoGuardaUnDisenoSinPlantillaNiTamano looks
            ' for CDB files; backslashes in EmpFolder are turned into forward slashes to match the
            ' rest of the path.
            Directory.CreateDirectory(carpeta & ModMain.EmpFolder.Replace("\", "/") & "Servicios")
        End If
        ' As the start leaves them on a fresh database: prices kept in the base currency, and
        ' amounts that follow this machine's separator (the start-up's regional check).
        ModMain.decTot = 2 : ModMain.PvpEnOtraMOneda = False
        ' These globals are cleared and refilled in place rather than replaced.
        ModMain.Mone.Length = 0 : ModMain.Mone.Append("Bs")
        ModMain.Monex1.Length = 0 : ModMain.Monex1.Append("USD")
        ' eDec is True only when this machine's decimal separator is the dot.
        ModMain.eDec = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator = "."
        ModMain.RutaLocal.Length = 0 : ModMain.RutaLocal.Append(carpeta)
        ' With the default empty datos both routes point at the same folder;
        ' ElInicioPreparaLaCarpetaDondeSeGuardaElDiseno passes "Datos/" to keep the data apart
        ' from RutaLocal.
        ModMain.RutaMain.Length = 0 : ModMain.RutaMain.Append(carpeta & datos)
        Global.Clinicas.My.MyProject.Forms.Main.LblFecaja.Text = Today.ToShortDateString()
        Dim f As New Etiquet
        f.Show()
        ' Lets the shown form run its pending messages before the test touches its controls.
        Application.DoEvents()
        Return f
    End Function

    Private Shared Sub Productos()
        TestDb.Open()
        TestDb.Exec("DELETE FROM productos")
        ' Four products: GASA01 and the barcode item have stock, SINEX has none, and BAJA has
        ' stock but pden set to 1; TraeTodosLosProductosConExistencia expects only the first two.
        TestDb.Exec("INSERT INTO productos (pcode,preferencia,pdescribe,pventa1,pventa2,piva,pexiste,pden) VALUES " &
                    "('7750001000013','R-01','JERINGA 5ML',2.5,2.25,1,10,0),('GASA01','R-02','GASA ESTERIL',1.25,1,0,4,0)," &
                    "('SINEX','R-03','GUANTES',3,3,0,0,0),('BAJA','R-04','ALCOHOL',4,4,0,9,1)")
    End Sub

    ''' <summary>
    ''' Fails the test at once if the code is not found, so a later row count cannot hide a failed
    ''' lookup.
    ''' </summary>
    Private Shared Sub Agregar(f As Etiquet, codigo As String, cantidad As Integer)
        f.txtcode.Text = codigo
        Assert.True(f.BuscaEnProductos(codigo))
        f.txtcant.Text = cantidad.ToString()
        f.Button1.PerformClick()
    End Sub

    ''' <summary>
    ''' Each call saves the layout, which shows the "Almacenar configuración" message that later
    ''' tests count among the titles.
    ''' </summary>
    Private Shared Sub Plantilla(f As Etiquet, nombre As String)
        f.cmbcombo.Text = nombre
        f.Adjustetiquet()
        f.cmdsalvar.PerformClick()
    End Sub

    <Fact>
    Public Sub AgregaProductosDelInventarioAlListado()
        Productos()
        Dim f = Abrir()
        ' Yes answers any confirmation the additions ask for; the empty title list then shows that
        ' no message box came up at all.
        Using d As New Dialogos(DialogResult.Yes)
            f.txtcode.Text = "GASA01"
            Assert.True(f.BuscaEnProductos("GASA01"))
            Assert.Equal("GASA ESTERIL", f.txtdescribe.Text)
            Assert.Equal("R-02", f.txtref.Text)
            ' GASA01's pventa1 of 1.25, formatted with decTot decimals, and its piva of 0 gives
            ' tax name 0.
            Assert.Equal(ModMain.My_Formati(1.25, ModMain.decTot, 1), f.txtprecio.Text)
            Assert.Equal(ModMain.DevTaxNameSTR(0), f.cmbiva.Text)
            f.txtcant.Text = "3"
            f.Button1.PerformClick()
            Agregar(f, "7750001000013", 2)
            Assert.Empty(d.Titulos)
        End Using
        Assert.Equal(2, f.Db1.Rows.Count)
        Assert.Equal("JERINGA 5ML", f.Db1.Item(1, 1).Value)
        Assert.Equal(ModMain.DevTaxNameSTR(1), f.Db1.Item(6, 1).Value)
        ' The total is 3 GASA01 plus 2 of the barcode item, 5 in all.
        Assert.Equal("5", f.lbltotalA.Text)
        Assert.Equal("", f.txtcode.Text)
        ' Rows deleted in the grid, the last one too, leave the total with them.
        f.Db1.Rows.RemoveAt(1) : f.Db1.Rows.RemoveAt(0)
        Assert.Equal("0", f.lbltotalA.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub UnCodigoQueNoExisteNoSeAgrega()
        Productos()
        Dim f = Abrir()
        ' A failed lookup must clear fields left by an earlier one.
        f.txtdescribe.Text = "RESTO"
        Assert.False(f.BuscaEnProductos("NOEXISTE"))
        Assert.Equal("", f.txtdescribe.Text)
        Using d As New Dialogos(DialogResult.Yes)
            ' Once with empty fields and once with the price "abc", both refused with an "Agregar
            ' Productos" message and no row added.
            f.Button1.PerformClick()
            f.txtcode.Text = "X1" : f.txtdescribe.Text = "LIBRE" : f.txtprecio.Text = "abc"
            f.Button1.PerformClick()
            Assert.Equal({"Agregar Productos", "Agregar Productos"}, d.Titulos)
        End Using
        Assert.Equal(0, f.Db1.Rows.Count)
        f.Close()
    End Sub

    <Fact>
    Public Sub BuscaServiciosCuandoLaBarraLoIndica()
        TestDb.Open()
        TestDb.Exec("DELETE FROM servicios")
        TestDb.Exec("INSERT INTO servicios (scode,sdescribe,sventa1,siva) VALUES ('CONS01','CONSULTA GENERAL',30,1)")
        Dim f = Abrir()
        ' Switches the lookup to the servicios table; services carry no reference, so txtref stays
        ' empty, and siva 1 gives tax name 1.
        f.ToolStripMenuItem2.PerformClick()
        Assert.True(f.BuscaEnProductos("CONS01"))
        Assert.Equal("CONSULTA GENERAL", f.txtdescribe.Text)
        Assert.Equal("", f.txtref.Text)
        Assert.Equal(ModMain.DevTaxNameSTR(1), f.cmbiva.Text)
        f.ToolStripMenuItem1.PerformClick()
        ' Back on products, the service code is not found.
        Assert.False(f.BuscaEnProductos("CONS01"))
        f.Close()
    End Sub

    <Fact>
    Public Sub ActualizaLosPreciosDelListadoContraElInventario()
        Productos()
        Dim f = Abrir()
        Using d As New Dialogos(DialogResult.Yes)
            Agregar(f, "GASA01", 1)
            ' A row whose code is not in inventory, so its price cannot be updated.
            f.Db1.Rows.Add("PERDIDO", "SIN FICHA", "9.00", 1, "", Today, ModMain.DevTaxNameSTR(0))
            TestDb.Exec("UPDATE productos SET pventa1 = 1.75 WHERE pcode = 'GASA01'")
            f.ToolStripButton3.PerformClick()
            ' The titles must match the messages exactly as the form shows them, spelling
            ' included.
            Assert.Equal({"Validar precios", "Actualización de precios", "Añgunos precios no se pudieron actualizar"}, d.Titulos)
        End Using
        Assert.Equal(ModMain.My_Formati(1.75, ModMain.decTot, 1), f.Db1.Item(2, 0).Value)
        Assert.Equal("9.00", f.Db1.Item(2, 1).Value)
        ' The row that could not be updated keeps its 9.00 and is marked in light pink.
        Assert.Equal(Color.LightPink, f.Db1.Rows(1).DefaultCellStyle.BackColor)
        ' A row without a price, as a short line of a label file leaves it, keeps it empty when the
        ' prices are updated and when the currency is picked.
        Using d As New Dialogos(DialogResult.Yes)
            f.Db1.Rows.Add("GASA01", "GASA ESTERIL", "", 1, "", Today, ModMain.DevTaxNameSTR(0))
            f.ToolStripButton3.PerformClick()
            f.tlmonea.PerformClick()
        End Using
        ' Row 2, with an empty price, is still empty after both the price update and the currency
        ' pick.
        Assert.Equal("", f.Db1.Item(2, 2).Value)
        f.Close()
    End Sub

    <Fact>
    Public Sub TraeTodosLosProductosConExistencia()
        Productos()
        Dim f = Abrir()
        f.ListadoDeTodosLosProductosConExistenciaToolStripMenuItem.PerformClick()
        Dim codigos = f.Db1.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).Value)).ToList()
        Assert.Equal({"GASA01", "7750001000013"}, codigos)
        Assert.Equal("2", f.lbltotalA.Text)
        f.Close()
    End Sub

    <Fact>
    Public Sub ElListadoEnCursoVuelveAlAbrir()
        Productos()
        Dim f = Abrir()
        Agregar(f, "GASA01", 4)
        Agregar(f, "7750001000013", 1)
        f.Close()
        Dim g = Abrir(False)
        Assert.Equal(2, g.Db1.Rows.Count)
        Assert.Equal("GASA01", g.Db1.Item(0, 0).Value)
        ' Columns read here: 0 code, 3 quantity, 4 reference; "R-01" belongs to the barcode item
        ' in row 1.
        Assert.Equal("4", CStr(g.Db1.Item(3, 0).Value))
        Assert.Equal("R-01", g.Db1.Item(4, 1).Value)
        g.Close()
    End Sub

    <Fact>
    Public Sub AbreLasEtiquetasQueDejaUnaCompra()
        ' A label with no tax takes the exempt name when the company is no taxpayer.
        ModMain.IsContribuyente = False
        Dim f = Abrir()
        ' Each call adds a tab-separated line (code, description, price, copies, reference, date,
        ' tax) to the list named by the last argument, which the designer then offers as that name
        ' plus ".prc".
        ModMain.EtiquetaGuarda(Today.ToShortDateString(), "GASA01" & vbTab & "GASA ESTERIL" & vbTab & "1.25" & vbTab & "12" & vbTab & "REF: *1-55*" & vbTab & Today.ToShortDateString() & vbTab & "", "Compra 1 55")
        ModMain.EtiquetaGuarda(Today.ToShortDateString(), "SINEX" & vbTab & "GUANTES" & vbTab & "3" & vbTab & "6" & vbTab & "REF: *1-55*" & vbTab & Today.ToShortDateString() & vbTab & ModMain.DevTaxNameSTR(1), "Compra 1 55")
        ' A line with only the code, in a list of its own.
        ModMain.EtiquetaGuarda(Today.ToShortDateString(), "BAJA", "Compra 2 56")
        f.Close()
        Dim g = Abrir(False)
        Assert.Contains("Compra 1 55.prc", g.list1.Items.Cast(Of String)())
        ' Selecting a list entry loads its lines into the grid.
        g.list1.SelectedItem = "Compra 1 55.prc"
        Assert.Equal(2, g.Db1.Rows.Count)
        Assert.Equal("GUANTES", g.Db1.Item(1, 1).Value)
        ' The first line had an empty tax field, so it takes tax name 0 because IsContribuyente is
        ' False.
        Assert.Equal(ModMain.DevTaxNameSTR(0), g.Db1.Item(6, 0).Value)
        ' A line with a code alone loads too, its other fields empty.
        Using d As New Dialogos(DialogResult.OK)
            g.list1.SelectedItem = "Compra 2 56.prc"
            Assert.Empty(d.Titulos)
        End Using
        Assert.Equal("BAJA", g.Db1.Item(0, 0).Value)
        g.Close()
    End Sub

    <Fact>
    Public Sub GuardaYRecuperaElDisenoDeLaEtiqueta()
        Dim f = Abrir()
        Using d As New Dialogos(DialogResult.Yes)
            f.cmbpre.Text = "Personalizada"
            f.ComboBox1.Text = "Qr"
            f.chkfecha.CheckState = CheckState.Unchecked
            f.txtli3.Text = "Referencia"
            f.txtw.Text = "4" : f.txth.Text = "2"
            f.cmbcombo.Text = "Termica Personalizada"
            f.cmdsalvar.PerformClick()
            Assert.Equal({"Almacenar configuración"}, d.Titulos)
        End Using
        f.Close()
        Dim g = Abrir(False)
        Assert.Equal("Termica Personalizada", g.lblplantilla.Text)
        Assert.Equal("Qr", g.ComboBox1.Text)
        Assert.Equal(CheckState.Unchecked, g.chkfecha.CheckState)
        Assert.Equal("Referencia", g.txtli3.Text)
        Assert.Equal(4.0, CDbl(g.txtw.Text))
        ' lblw holds the width in pixels at 96 per inch, 96 / 2.54 = 37.795 per centimetre; 4 cm
        ' gives 151.18, so 151.
        Assert.Equal(CInt(4 * 37.795275591), CInt(g.lblw.Text))
        g.Close()
    End Sub

    <Fact>
    Public Sub ElInicioPreparaLaCarpetaDondeSeGuardaElDiseno()
        ' As the settings file leaves them: the data folder apart from the program's own.
        carpeta = Path.Combine(Path.GetTempPath(), "etiq" & Guid.NewGuid().ToString("N")) & "/"
        ' Abrir(False) below creates no folder, so the save can only succeed where
        ' VerificarPermisosdeRutasyRed has prepared the way.
        Directory.CreateDirectory(carpeta & "Center")
        Directory.CreateDirectory(carpeta & "Datos")
        ModMain.RutaLocal.Length = 0 : ModMain.RutaLocal.Append(carpeta)
        ModMain.RutaMain.Length = 0 : ModMain.RutaMain.Append(carpeta & "Datos/")
        Assert.True(ModMain.VerificarPermisosdeRutasyRed())
        Dim f = Abrir(False, "Datos/")
        Using d As New Dialogos(DialogResult.Yes)
            Plantilla(f, "Carta VI 1 Etiq. Hoja con Imagen (21 x 26 Cm)")
            Assert.Equal({"Almacenar configuración"}, d.Titulos)
        End Using
        f.Close()
    End Sub

    <Fact>
    Public Sub NoGuardaUnDisenoSinPlantillaNiTamano()
        Dim f = Abrir()
        Using d As New Dialogos(DialogResult.Yes)
            f.cmbcombo.Text = ""
            f.cmdsalvar.PerformClick()
            f.cmbcombo.Text = "Termica Personalizada"
            f.txtw.Text = "0"
            f.cmdsalvar.PerformClick()
            ' The empty template is refused first, then the zero width.
            Assert.Equal({"Datos incompletos", "Tamaño de etiqueta incorrecto"}, d.Titulos)
        End Using
        ' Neither refused save may leave a CDB file behind.
        Assert.Empty(Directory.GetFiles(carpeta & ModMain.EmpFolder.Replace("\", "/") & "Servicios", "CDB*"))
        f.Close()
    End Sub

    <Fact>
    Public Sub LaVistaPreviaReparteLasEtiquetasEnHojas()
        Productos()
        Dim f = Abrir()
        Using d As New Dialogos(DialogResult.Yes)
            Plantilla(f, "Carta I 30 Etiq. Hoja (5 x 2.5 cm)")
            Agregar(f, "GASA01", 28)
            Agregar(f, "7750001000013", 5)
            For Each codigo In {"Code39", "Ean13", "Qr", "Code128"}
                f.ComboBox1.Text = codigo
                f.VistaPreviaToolStripMenuItem.PerformClick()
            Next
            Plantilla(f, "Termica 1 Rollo (5,5 cm x 3 cm)")
            f.VistaPreviaToolStripMenuItem.PerformClick()
            ' 33 labels (28 plus 5) on a 30-per-sheet layout fill 2 pages for each of the four
            ' code types; the thermal roll gives one page per label, 33.
            Assert.Equal({2, 2, 2, 2, 33}, d.Paginas)
            Assert.DoesNotContain("Error", d.Titulos)
        End Using
        f.Close()
    End Sub

    <Fact>
    Public Sub CartaVIYTicketMultiPrecioImprimenLoRecienAgregado()
        Productos()
        Dim f = Abrir()
        Dim conIva As Boolean = ModMain.yesIva
        Using d As New Dialogos(DialogResult.Yes)
            Agregar(f, "GASA01", 1)
            Agregar(f, "7750001000013", 2)
            Plantilla(f, "Carta VI 1 Etiq. Hoja con Imagen (21 x 26 Cm)")
            f.VistaPreviaToolStripMenuItem.PerformClick()
            Plantilla(f, "Ticket por Rollo (57 mm) Multi Precio")
            ' Prices kept without tax (Setup's "Precios de Venta con Iva incluido" off) get it added.
            For Each ivaIncluido In {False, True}
                ModMain.yesIva = ivaIncluido
                f.VistaPreviaToolStripMenuItem.PerformClick()
            Next
            ModMain.yesIva = conIva
            ' Three labels, one page each, for the sheet layout and for the multi-price ticket
            ' with and without tax included.
            Assert.Equal({3, 3, 3}, d.Paginas)
            Assert.Equal({"Almacenar configuración", "Almacenar configuración"}, d.Titulos)
            ' A price line chosen before the description and the code leaves them their own lines.
            For Each orden In {({"Precio", "Descripción", "Codigo"}), ({"Codigo", "Descripción", "Precio"})}
                f.txtli1.Text = orden(0) : f.txtli2.Text = orden(1) : f.txtli3.Text = orden(2)
                f.VistaPreviaToolStripMenuItem.PerformClick()
            Next
            ' Images 0 to 8 come from the first three previews; the two order previews give 9 to
            ' 11 and 12 to 14, so their first pages are compared.
            Assert.Equal(FacturacionTests.Renglones(d.Imagenes(12)), FacturacionTests.Renglones(d.Imagenes(9)))
        End Using
        f.Close()
    End Sub

    <Fact>
    Public Sub UnaFilaSinCopiasNoSeImprimeYLasDemasSi()
        Productos()
        Dim f = Abrir()
        ' The row that each layout reaches once the job is printed.
        Dim linea = GetType(Etiquet).GetField("linea", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        ' Each layout prints the list and ends past its second row.
        Dim Recorrer = Sub()
                           For Each nombre In {"Carta I 30 Etiq. Hoja (5 x 2.5 cm)", "Carta II 50 Etiq. Hoja (3.7 x 2.5 cm)", "Carta III 18 Etiq. Hoja (6,7 x 4.2 cm)",
                                               "Carta IV 4 Etiq. Hoja (10,6 x 13 Cm)", "Carta V 2 Etiq. Hoja (21 x 13 Cm)", "Carta VI 1 Etiq. Hoja con Imagen (21 x 26 Cm)",
                                               "Ticket por Rollo (57 mm)", "Ticket por Rollo (57 mm) Multi Precio", "Termica Personalizada Doble (2 x Linea)", "Termica 1 Rollo (5,5 cm x 3 cm)"}
                               Plantilla(f, nombre)
                               f.VistaPreviaToolStripMenuItem.PerformClick()
                               ' The list has two rows, so every layout must end with linea at 2;
                               ' the layout name is the failure message.
                               Assert.True(2 = CInt(linea.GetValue(f)), nombre)
                           Next
                       End Sub
        Using d As New Dialogos(DialogResult.Yes)
            ' A row with zero copies, which must not stop the next row from printing.
            Agregar(f, "GASA01", 0)
            Agregar(f, "7750001000013", 2)
            Recorrer()
            ' The form is closed inside the Using block so that any message the close raises is
            ' still answered.
            f.Close()
            ' A purchase of one and a half units, on a machine whose decimal separator is the dot,
            ' leaves a copy count that is no whole number.
            ModMain.EtiquetaGuarda(Today.ToShortDateString(), "GASA01" & vbTab & "GASA ESTERIL" & vbTab & "1.25" & vbTab & "1.5", "Compra 1 57")
            ModMain.EtiquetaGuarda(Today.ToShortDateString(), "7750001000013" & vbTab & "JERINGA 5ML" & vbTab & "2.5" & vbTab & "2", "Compra 1 57")
            ' Recorrer captures the variable f, not its value, so the second pass works on this
            ' new form.
            f = Abrir(False)
            f.list1.SelectedItem = "Compra 1 57.prc"
            Recorrer()
        End Using
        f.Close()
    End Sub

    <Fact>
    Public Sub SinPlantillaNoHayVistaPrevia()
        Productos()
        Dim f = Abrir()
        Using d As New Dialogos(DialogResult.Yes)
            Agregar(f, "GASA01", 1)
            f.lblplantilla.Text = ""
            f.VistaPreviaToolStripMenuItem.PerformClick()
            ' Without a template the preview asks for one and lays out no pages.
            Assert.Equal({"Configurar Etiqueta"}, d.Titulos)
            Assert.Empty(d.Paginas)
        End Using
        f.Close()
    End Sub

End Class
