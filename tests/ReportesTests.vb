Imports System.IO

''' <summary>
''' The reports: the sales report (RventasNew), the historic reports (Reportes and the
''' ReportsAll it draws in Lreports), notifications (Espreports), guarantee letters
''' (CartasListados) and the product search in branches (SucFilialConsult).
''' </summary>
Public Class ReportesTests

    ''' <summary>
    ''' Captured once when the class is first used, so every test and every date it builds agree on
    ''' the same day.
    ''' </summary>
    Private Shared ReadOnly Hoy As Date = Today
    ''' <summary>
    ''' Reassigned by each Preparar to a new folder, so files written by one test never show up in
    ''' another.
    ''' </summary>
    Private Shared carpeta As String

    ''' <summary>The test database and a fresh data folder, with the settings the start reads.</summary>
    Private Shared Sub Preparar()
        ' Every test calls this first; each test then clears and fills only the tables it reads.
        TestDb.Open()
        ' An Iva1 of 16 matches the fiva1 values in Ventas, which are 16 on a base of 100.
        ModMain.decTot = 2 : ModMain.Iva1 = 16
        ' These StringBuilder settings are emptied before appending, because the tests share them
        ' and would otherwise accumulate text.
        ModMain.Mone.Length = 0 : ModMain.Mone.Append("Bs")
        ModMain.Monex1.Length = 0 : ModMain.Monex1.Append("USD")
        ' A GUID without dashes keeps the folder unique; the trailing "/" lets later paths be
        ' built by plain concatenation.
        carpeta = Path.Combine(Path.GetTempPath(), "rep" & Guid.NewGuid().ToString("N")) & "/"
        For Each sub1 In {"Data", "Servicios"}
            ' Backslashes in EmpFolder become "/" so the path joins with the forward slash that
            ' carpeta ends with.
            Directory.CreateDirectory(carpeta & ModMain.EmpFolder.Replace("\", "/") & sub1)
        Next
        ' The Update folder is where the notification and mail tests look for the HTML files they
        ' read back.
        Directory.CreateDirectory(carpeta & "Update")
        ' Both the main and local roots point to the same temporary folder.
        ModMain.RutaMain.Length = 0 : ModMain.RutaMain.Append(carpeta)
        ModMain.RutaLocal.Length = 0 : ModMain.RutaLocal.Append(carpeta)
        ' The default Main form's label gets the same short date string that the tests pass as
        ' report ranges.
        Global.Clinicas.My.MyProject.Forms.Main.LblFecaja.Text = Hoy.ToShortDateString()
    End Sub

    ''' <summary>Three documents of today (two invoices and a credit note) and one of yesterday.</summary>
    Private Shared Sub Ventas()
        ' Today's base totals are 100, 200 and -50, and their costs are 60, 120 and 30. Seller ids
        ' are 7, 8 and 7, and every row carries a rate of 10. Yesterday's 0004 is there to prove
        ' the one-day range leaves it out.
        TestDb.Exec("DELETE FROM ventas")
        Dim d As String = Hoy.ToString("yyyy-MM-dd"), a As String = Hoy.AddDays(-1).ToString("yyyy-MM-dd")
        TestDb.Exec("INSERT INTO ventas (fpedid,fnumero,fdate,fhora,ftipo,fcondicion,ftotal,fbase1,fiva1,fcostot,fclienten,fclienterif,fuser,fequipo,fidvende,fameri) VALUES " &
                    "(1,'0001','" & d & "','08:00','FCT','CONTADO',116,100,16,60,'ANA','V1','ADMIN','CAJA1',7,10)," &
                    "(2,'0002','" & d & "','09:00','FCT','CREDITO',232,200,32,120,'LUIS','V2','ADMIN','CAJA1',8,10)," &
                    "(3,'0003','" & d & "','10:00','NCD','CONTADO',-58,-50,-8,30,'ANA','V1','ADMIN','CAJA1',7,10)," &
                    "(4,'0004','" & a & "','10:00','FCT','CONTADO',1160,1000,160,600,'EVA','V3','ADMIN','CAJA1',7,10)")
    End Sub

    ''' <summary>
    ''' Returns the first row whose cell in column col, read as a string, equals valor, or -1 when
    ''' none does. The tests use it so they do not depend on row order.
    ''' </summary>
    Private Shared Function Fila(ByVal grid As DataGridView, ByVal col As Integer, ByVal valor As String) As Integer
        For i = 0 To grid.RowCount - 1
            If CStr(grid.Item(col, i).Value) = valor Then Return i
        Next
        Return -1
    End Function

    <Fact>
    Public Sub ReporteDeDocumentos_MuestraLosDelDiaConSusTotales()
        Preparar() : Ventas()
        Dim f = Global.Clinicas.My.MyProject.Forms.RventasNew
        f.SetDatosIniciales("", "", Hoy.ToShortDateString(), Hoy.ToShortDateString(), "Reporte de Documentos", "", "", ModMain.Mone.ToString, 1)
        ' Only today's three documents are listed; yesterday's 0004 is left out.
        Assert.Equal(3, f.Db1.RowCount)
        Assert.Equal("3", f.lte1.Text)
        ' The credit note subtracts: 100 + 200 - 50.
        Assert.Equal(ModMain.My_Formati(250, 2, 1), f.lte3.Text)
        ' Its cost subtracts too, whatever its sign (notes are written positive): 60 + 120 - 30.
        Assert.Equal(ModMain.My_Formati(150, 2, 1), f.LblCampo13.Text)
        ' 100 is the base total less the cost total: 250 - 150.
        Assert.Equal(ModMain.My_Formati(100, 2, 1), f.LblCampo20.Text)
    End Sub

    <Fact>
    Public Sub ReporteDeDocumentos_EnOtraMonedaDivideEntreLaTasa()
        Preparar() : Ventas()
        Dim f = Global.Clinicas.My.MyProject.Forms.RventasNew
        ' In USD every amount is divided by the row's rate of 10, so 0002's total of 232 shows as
        ' 23.2.
        Assert.True(f.CargarRepDocs("Todos", "", Hoy.ToShortDateString(), Hoy.ToShortDateString(), "HOY", "Todos", False, False, "USD", 0))
        Assert.Equal(ModMain.My_Formati(23.2, 2, 1), f.Db1.Item(8, Fila(f.Db1, 3, "0002")).Value)
    End Sub

    <Fact>
    Public Sub ReporteDeDocumentos_PorVendedorFiltraPorSuId()
        Preparar() : Ventas()
        Dim f = Global.Clinicas.My.MyProject.Forms.RventasNew
        ' The criterion is carried by the label text and the Tag. Seller 8 appears only on LUIS's
        ' invoice 0002.
        f.lblCriterio.Text = "Vendedor" : f.TxtCriterio.Tag = 8
        Assert.True(f.CargarRepDocs("Todos", "", Hoy.ToShortDateString(), Hoy.ToShortDateString(), "HOY", "Vendedor", False, False, ModMain.Mone.ToString, 0))
        Assert.Equal(1, f.Db1.RowCount)
        Assert.Equal("0002", f.Db1.Item(3, 0).Value)
        ' RventasNew is the default instance shared by all tests, so the criterion is put back for
        ' the next test.
        f.lblCriterio.Text = "Todos"
    End Sub

    <Fact>
    Public Sub ReporteDeDocumentos_PorMontoConDecimalesFiltraElTotal()
        Preparar() : Ventas()
        Dim f = Global.Clinicas.My.MyProject.Forms.RventasNew
        ' ToString uses the current culture, so the decimal separator is the one a user would
        ' type.
        f.TxtCriterio.Text = (200.5).ToString()
        Assert.True(f.CargarRepDocs("Todos", "", Hoy.ToShortDateString(), Hoy.ToShortDateString(), "HOY", "Monto Determinado", False, False, ModMain.Mone.ToString, 0))
        Assert.Equal(1, f.Db1.RowCount)
        Assert.Equal("0002", f.Db1.Item(3, 0).Value)
        ' The criterion text is cleared because the form instance outlives this test.
        f.TxtCriterio.Text = ""
    End Sub

    <Fact>
    Public Sub ReporteDeDocumentos_MarcaElDocumentoAlterado()
        Preparar() : Ventas()
        ' Each row stores the SHA-256 of "fpedid_ftotal" in fdetallepago. Changing ftotal
        ' afterwards on order 2 makes its stored hash stop matching.
        TestDb.Exec("UPDATE ventas SET fempty3=256, fdetallepago=SHA2(CONCAT(fpedid,'_',ftotal),256)")
        TestDb.Exec("UPDATE ventas SET ftotal=1 WHERE fpedid=2")
        Dim f = Global.Clinicas.My.MyProject.Forms.RventasNew
        Using d As New Dialogos
            ' The Dialogos scope records the titles of the dialogs raised while loading. The test
            ' expects the intrusion title among them.
            Assert.True(f.CargarRepDocs("Todos", "", Hoy.ToShortDateString(), Hoy.ToShortDateString(), "HOY", "Todos", False, False, ModMain.Mone.ToString, 0))
            Assert.Contains("Intrusión reconocida en la Base de Datos", d.Titulos)
        End Using
        ' Column 36 holds the check result: 0001 still matches its hash, while 0002 does not.
        Assert.Equal("OK", f.Db1.Item(36, Fila(f.Db1, 3, "0001")).Value)
        Assert.Equal("Alterado", f.Db1.Item(36, Fila(f.Db1, 3, "0002")).Value)
    End Sub

    <Fact>
    Public Sub ReporteDeDocumentos_VentasACreditoMuestranSuVencimiento()
        Preparar() : Ventas()
        ' Only the credit invoice, order 2, gets a due date; the report is expected to show it as
        ' stored.
        TestDb.Exec("UPDATE ventas SET fvencimiento='01/01/2099' WHERE fpedid=2")
        Dim f = Global.Clinicas.My.MyProject.Forms.RventasNew
        f.SetDatosIniciales("", "", Hoy.ToShortDateString(), Hoy.ToShortDateString(), "Reporte de Documentos", "", "", ModMain.Mone.ToString, 1)
        ' The menu fills the shared Lreports grid rather than RventasNew's own grid.
        f.InformeDeVentasACreditoPorCobrarToolStripMenuItem.PerformClick()
        Dim g = Global.Clinicas.My.MyProject.Forms.Lreports.dbh
        Assert.Equal(1, g.RowCount)
        Assert.Equal("01/01/2099", CStr(g.Item(6, 0).Value))
        ' The count is of the credit documents listed, not of the day's three documents.
        Assert.Equal("1", Global.Clinicas.My.MyProject.Forms.Lreports.lblp1.Text)
    End Sub

    <Fact>
    Public Sub ReporteDeDocumentos_SeImprimeEnVistaPrevia()
        Preparar() : Ventas()
        ' The Resumen's means received: invoice 1 in two means; its change, the note's refund and
        ' yesterday's invoice stay out.
        Dim d1 As String = "'" & Hoy.ToString("yyyy-MM-dd") & "'"
        ' In these rows sdebehaber 1 marks money going out, like the 4 of change and the 58
        ' refunded on the note. Order 4 is paid today but belongs to yesterday's invoice.
        TestDb.Exec("DELETE FROM ispagos")
        TestDb.Exec("INSERT INTO ispagos (sidped,stipodoc,sdeta,smoneda,smontoa,smontob,sdatepay,sdebehaber) VALUES " &
                    "(1,0,'EFECTIVO BS',0,100,100," & d1 & ",0),(1,0,'TARJETA DEBITO',0,20,20," & d1 & ",0),(1,0,'EFECTIVO BS',0,4,4," & d1 & ",1)," &
                    "(3,1,'EFECTIVO BS',0,58,58," & d1 & ",1),(4,0,'EFECTIVO BS',0,1160,1160," & d1 & ",0)")
        Dim f = Global.Clinicas.My.MyProject.Forms.RventasNew
        f.SetDatosIniciales("", "", Hoy.ToShortDateString(), Hoy.ToShortDateString(), "Reporte de Documentos", "", "", ModMain.Mone.ToString, 1)
        Using d As New Dialogos
            ' Each of the two print paths is expected to produce exactly one page, recorded in
            ' d.Paginas.
            f.ImprimirAlla(0, False)
            f.ImprimirAqui(2, False)
            Assert.Equal({1, 1}, d.Paginas)
        End Using
        ' The method is private, so it is reached through reflection. Its result lists each means
        ' as "name|amount" followed by "/D@/".
        Dim medios = GetType(RventasNew).GetMethod("Print_GetRepMediosPagosTotSTR", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {"Bs"})
        Assert.Equal("EFECTIVO BS|" & ModMain.My_Formati(100, 2, 1) & "/D@/TARJETA DEBITO|" & ModMain.My_Formati(20, 2, 1) & "/D@/", medios)
    End Sub

    <Fact>
    Public Sub ProductosVendidosResumidos_MuestranLaExistenciaActual()
        Preparar() : Ventas()
        ' Stock is 8 at cost 5 for A1 and 3 at cost 8 for B2. Today's sold lines are 2 of A1 on
        ' order 1 and 1 of B2 on order 2.
        TestDb.Exec("DELETE FROM productos") : TestDb.Exec("DELETE FROM docventas")
        TestDb.Exec("INSERT INTO productos (pcode,pdescribe,pmedida,pexiste,pcosto,pventa1) VALUES ('A1','GASA','UNIDAD',8,5,50),('B2','JERINGA','UNIDAD',3,8,50)")
        TestDb.Exec("INSERT INTO docventas (dv_idpedido,dv_code,dv_qty,dv_details,dv_priceunit,dv_costo,dv_cce,dv_dateseals,dv_freenow) VALUES " &
                    "(1,'A1',2,'GASA',50,5,0,'" & Hoy.ToString("yyyy-MM-dd") & "',0),(2,'B2',1,'JERINGA',50,8,0,'" & Hoy.ToString("yyyy-MM-dd") & "',0)")
        Dim f = Global.Clinicas.My.MyProject.Forms.RventasNew
        f.SetDatosIniciales("", "", Hoy.ToShortDateString(), Hoy.ToShortDateString(), "Reporte de Documentos", "", "", ModMain.Mone.ToString, 1)
        Dim g = Global.Clinicas.My.MyProject.Forms.Lreports.dbh
        ' The same figures must hold whichever grouping the menu applies: all, by department or by
        ' brand.
        For Each menu In {f.TodoToolStripMenuItem, f.DepartamentosToolStripMenuItem, f.MarcasToolStripMenuItem}
            menu.PerformClick()
            ' Column 6 is the current stock of A1 (8), not the 2 units sold. Column 7 is B2's
            ' stock cost: 3 x 8 = 24.
            Assert.Equal(8.0, CDbl(g.Item(6, Fila(g, 0, "A1")).Value))
            Assert.Equal(24.0, CDbl(g.Item(7, Fila(g, 0, "B2")).Value))
            ' The current cost total sums the stock costs: 8 x 5 + 3 x 8.
            Assert.Equal(64.0, CDbl(Global.Clinicas.My.MyProject.Forms.Lreports.lblp5.Text))
        Next
    End Sub

    <Fact>
    Public Sub ReporteFinanciero_LoQueSaleRestaDelTotalDeSuMedio()
        Preparar()
        TestDb.Exec("DELETE FROM ispagos")
        Dim d As String = Hoy.ToString("yyyy-MM-dd")
        ' Two sales taken in cash and a refund given out in cash (sdebehaber).
        TestDb.Exec("INSERT INTO ispagos (sidped,stipopago,smontoa,smontob,sdatepay,sdebehaber) VALUES " &
                    "(1,1,45.8,45.8,'" & d & "',0),(2,1,39.7,39.7,'" & d & "',0),(3,1,11.6,11.6,'" & d & "',1)")
        Dim f = Global.Clinicas.My.MyProject.Forms.Rfinanciero
        f.SetDatosIniciales("", "", Hoy.ToShortDateString(), Hoy.ToShortDateString(), "Reporte Financiero", 0, 0, 0, False, False)
        ' All three movements are listed, including the refund, even though it subtracts from the
        ' total.
        Assert.Equal(3, f.Dbcaja.RowCount)
        Assert.Equal(73.9, CDbl(f.DbTotalMedios.Item(2, 0).Value), 2)
        Assert.Equal(73.9, CDbl(f.DbTotalMedios.Item(3, 0).Value), 2)
        ' The default instance is disposed so the next test that uses Rfinanciero gets a fresh
        ' form.
        f.Dispose()
    End Sub

    <Fact>
    Public Sub ReporteDeDocumentos_FinancieroPorDocumentosCubreSusFechas()
        Preparar()
        TestDb.Exec("DELETE FROM ispagos")
        ' One payment falls yesterday and one today; only a range that covers both days lists two
        ' rows.
        TestDb.Exec("INSERT INTO ispagos (sidped,stipopago,smontoa,smontob,sdatepay,sdebehaber) VALUES " &
                    "(1,1,45.8,45.8,'" & Hoy.AddDays(-1).ToString("yyyy-MM-dd") & "',0),(2,1,39.7,39.7,'" & Hoy.ToString("yyyy-MM-dd") & "',0)")
        Dim f = Global.Clinicas.My.MyProject.Forms.RventasNew
        ' The range is taken from the report's two date pickers.
        f.Date1.Value = Hoy.AddDays(-1) : f.Date2.Value = Hoy
        Dim fechas As String = "", filas As Integer = -1
        ' The callback sees each form shown during the click. When that form is Rfinanciero, it
        ' records the period label and the row count; it returns False in every case.
        Using d As New Dialogos(, Function(x)
                                      Dim r = TryCast(x, Rfinanciero)
                                      If r IsNot Nothing Then fechas = r.lblfechas.Text : filas = r.Dbcaja.RowCount
                                      Return False
                                  End Function)
            ' This button opens the financial report for the documents' dates.
            f.ToolStripButton2.PerformClick()
        End Using
        ' The form opened by the click is disposed so it does not leak into later tests.
        Global.Clinicas.My.MyProject.Forms.Rfinanciero.Dispose()
        Assert.Equal(Hoy.AddDays(-1).ToShortDateString() & " - " & Hoy.ToShortDateString(), fechas)
        Assert.Equal(2, filas)
    End Sub

    ''' <summary>Opens one report of the historic list as the user does: the period, the category, the report.</summary>
    Private Shared Function AbrirReporte(ByVal rango As String, ByVal categoria As Integer, ByVal codigo As Integer, ByVal fecha As Date) As Reportes
        ' The default Reportes form is reused across calls; CargarParametros is run before the
        ' range and list are set.
        Dim r = Global.Clinicas.My.MyProject.Forms.Reportes
        r.CargarParametros()
        r.cmbramgo.Text = rango
        r.date1.Value = fecha : r.date2.Value = fecha
        ' The list is filled for the given period and category before an item can be picked from
        ' it.
        r.AReportes_List(rango, categoria)
        ' Single throws unless exactly one list item carries the code in its second column, so a
        ' wrong code fails here.
        Dim item = r.LvReportes.Items.Cast(Of ListViewItem)().Single(Function(x) x.SubItems(1).Text = CStr(codigo))
        ' The chosen item's second and fourth columns are copied into the two labels before
        ' SegundaMuestra runs.
        r.lblprivilegio.Text = item.SubItems(1).Text : r.lblloubica.Text = item.SubItems(3).Text
        ' The shared grid is cleared so rows left by an earlier report cannot satisfy this one's
        ' assertions.
        Global.Clinicas.My.MyProject.Forms.Lreports.dbh.Rows.Clear()
        r.SegundaMuestra()
        Return r
    End Function

    <Fact>
    Public Sub Historicos_ReporteXZDelDiaCuentaLasOperaciones()
        Preparar() : Ventas()
        AbrirReporte("Día", 5, 75, Hoy)
        Dim g = Global.Clinicas.My.MyProject.Forms.Lreports.dbh
        Dim i As Integer = Fila(g, 0, "Total de Operaciones")
        Assert.True(i >= 0)
        ' The three documents of today are counted; yesterday's 0004 is not.
        Assert.Equal("3", CStr(g.Item(1, i).Value))
    End Sub

    <Fact>
    Public Sub Historicos_InventarioDelMesListaLosProductos()
        Preparar()
        TestDb.Exec("DELETE FROM productos")
        TestDb.Exec("INSERT INTO productos (pcode,pdescribe,pdepartamento,pmedida,pexiste,pentradasx,psalidasx,pajustadox,pcosto,pventa1) VALUES " &
                    "('A1','GASA','MATERIAL','UNIDAD',8,10,2,0,1,2),('B2','JERINGA','MATERIAL','UNIDAD',5,5,0,0,1,2)")
        AbrirReporte("Mes", 1, 1, Hoy)
        Dim g = Global.Clinicas.My.MyProject.Forms.Lreports.dbh
        Assert.Equal(2, g.RowCount)
        ' Column 10 of A1 shows its 10 units of entries.
        Assert.Equal("10", CStr(g.Item(10, Fila(g, 0, "A1")).Value))
    End Sub

    <Fact>
    Public Sub Historicos_ItemsEnDocumentosDelMesConClienteYVendedor()
        Preparar() : Ventas()
        TestDb.Exec("DELETE FROM docventas")
        ' Order 2 also holds a line flagged in dv_freenow (a credit note's) ahead of its own.
        TestDb.Exec("INSERT INTO docventas (dv_idpedido,dv_code,dv_qty,dv_details,dv_priceunit,dv_taxid,dv_taxvalue,dv_dateseals,dv_freenow) VALUES " &
                    "(1,'A1',2,'GASA',50,1,16,'" & Hoy.ToString("yyyy-MM-dd") & "',0),(2,'C3',1,'CURA',10,1,16,'" & Hoy.ToString("yyyy-MM-dd") & "',1)," &
                    "(2,'B2',4,'JERINGA',50,1,16,'" & Hoy.ToString("yyyy-MM-dd") & "',0)")
        ' Order 2 gets a seller name and a rate of 10 so the later columns can be checked on B2's
        ' row.
        TestDb.Exec("UPDATE ventas SET fvende='PEDRO', fche=10 WHERE fpedid=2")
        AbrirReporte("Mes", 5, 106, Hoy)
        Dim g = Global.Clinicas.My.MyProject.Forms.Lreports.dbh
        Dim i As Integer = Fila(g, 0, "B2")
        ' Columns 19 to 21 carry the client's name, the client's id and the seller of the line's
        ' document.
        Assert.Equal("LUIS", CStr(g.Item(19, i).Value))
        Assert.Equal("V2", CStr(g.Item(20, i).Value))
        Assert.Equal("PEDRO", CStr(g.Item(21, i).Value))
        ' B2's row shows its own quantity of 4; the flagged C3 line ahead of it is not what Fila
        ' finds.
        Assert.Equal("4", CStr(g.Item(3, i).Value))
        ' In the second alternate currency the price goes by its own rate (40), not the dollar's (10).
        ModMain.Monex2.Length = 0 : ModMain.Monex2.Append("EUR") : ModMain.Vmonexb2 = 40
        ' Called directly with dd-MM-yyyy dates; the empty third argument is passed as it stands.
        Assert.True(New ReportsAll().Rep_ReportedeProductosAndServicesVendidosInDoc(Hoy.ToString("dd-MM-yyyy"), Hoy.ToString("dd-MM-yyyy"), "", "EUR"))
        ' 50 / 40 = 1.25, where the dollar rate of 10 would give 5.
        Assert.Equal(ModMain.My_Formati(1.25, 2, 1), CStr(g.Item(4, Fila(g, 0, "B2")).Value))
    End Sub

    <Fact>
    Public Sub Historicos_MasVendidosEnOtraMonedaVanPorSuTasa()
        Preparar()
        TestDb.Exec("DELETE FROM docventas")
        TestDb.Exec("INSERT INTO docventas (dv_idpedido,dv_code,dv_qty,dv_details,dv_priceunit,dv_tasac1,dv_dateseals) VALUES (1,'A1',2,'GASA',50,10,'" & Hoy.ToString("yyyy-MM-dd") & "')")
        ModMain.Monex2.Length = 0 : ModMain.Monex2.Append("EUR") : ModMain.Vmonexb2 = 40
        ' Dates are passed as CStr(Hoy), so they follow the current culture's date format.
        Assert.True(New ReportsAll().Inf_ProductosMasVendidosInDoc(CStr(Hoy), CStr(Hoy), 0, "EUR"))
        ' 2 x 50 at the euro's rate of 40, not at the line's dollar rate of 10.
        Assert.Equal(ModMain.My_Formati(2.5, 2, 1), CStr(Global.Clinicas.My.MyProject.Forms.Lreports.dbh.Item(6, 0).Value))
    End Sub

    <Fact>
    Public Sub Historicos_DescuentosPorProductosSumanLosDeCadaDocumento()
        Preparar() : Ventas()
        TestDb.Exec("DELETE FROM docventas")
        TestDb.Exec("INSERT INTO docventas (dv_idpedido,dv_code,dv_qty,dv_details,dv_priceunit,dv_dctos,dv_dateseals,dv_freenow) VALUES " &
                    "(2,'B2',2,'JERINGA',50,10,'" & Hoy.ToString("yyyy-MM-dd") & "',0),(2,'A1',1,'GASA',100,0,'" & Hoy.ToString("yyyy-MM-dd") & "',0)")
        AbrirReporte("Día", 5, 97, Hoy)
        Dim g = Global.Clinicas.My.MyProject.Forms.Lreports.dbh
        ' Only B2 carries a discount (10), so document 2's row shows 10 in column 7.
        Assert.Equal(ModMain.My_Formati(10, 2, 1), CStr(g.Item(7, Fila(g, 1, "2")).Value))
        ' Document 1 has no lines with a discount, and it gets no row at all.
        Assert.Equal(-1, Fila(g, 1, "1"))
    End Sub

    <Fact>
    Public Sub Historicos_VendidosEnRangoAgrupanPorClasificacionYNombranElTipo()
        Preparar() : Ventas()
        TestDb.Exec("DELETE FROM docventas")
        ' d ends with ",0)", so each tuple closes with the sale date and dv_freenow 0.
        Dim d As String = "'" & Hoy.ToString("yyyy-MM-dd") & "',0)"
        TestDb.Exec("INSERT INTO docventas (dv_idpedido,dv_code,dv_qty,dv_details,dv_priceunit,dv_cce,dv_utcode,dv_dateseals,dv_freenow) VALUES " &
                    "(1,'A1',2,'GASA',50,0,'C1'," & d & ",(2,'A1',3,'GASA',50,0,'C1'," & d & ",(2,'S1',1,'CURA',20,1,''," & d)
        AbrirReporte("Rango", 1, 55, Hoy)
        Dim g = Global.Clinicas.My.MyProject.Forms.Lreports.dbh
        ' Both A1 lines, 2 + 3, merge into one row of 5. The CURA line, with dv_cce 1, is not in
        ' this report.
        Assert.Equal(1, g.RowCount)
        Assert.Equal(5.0, CDbl(g.Item(5, 0).Value))
        ' A second report from the same period, in another category, lists the CURA line and names
        ' its type.
        AbrirReporte("Rango", 2, 34, Hoy)
        Assert.Equal("Servicio", CStr(g.Item(10, Fila(g, 0, "S1")).Value))
    End Sub

    <Fact>
    Public Sub Historicos_SaldosGerencialesDelMesCuentanElExentoYElUltimoDia()
        Preparar()
        ' A past month: one sale with an exempt part, and the inventory of two days, each with the
        ' movements of the month so far.
        Dim m As Date = New Date(Hoy.Year, Hoy.Month, 1).AddMonths(-1)
        TestDb.Exec("DELETE FROM ventas") : TestDb.Exec("DELETE FROM iestainvent")
        TestDb.Exec("INSERT INTO ventas (fpedid,fnumero,fdate,ftipo,fcondicion,fexento,fbase1,fclienten) VALUES (1,'0001','" & m.AddDays(4).ToString("yyyy-MM-dd") & "','FCT','CONTADO',10,100,'ANA')")
        TestDb.Exec("INSERT INTO iestainvent (idate,istarinv,iininv,ifinalinv) VALUES ('" & m.ToString("yyyy-MM-dd") & "',500,100,550),('" & m.AddDays(9).ToString("yyyy-MM-dd") & "',500,300,700)")
        ' The report is opened on day 10, the later of the two inventory rows.
        AbrirReporte("Mes", 5, 62, m.AddDays(9))
        Dim g = Global.Clinicas.My.MyProject.Forms.Lreports.dbh
        ' Gross sales count the exempt part too: 100 base + 10 exempt = 110.
        Assert.Equal(ModMain.My_Formati(110, 2, 1), CStr(g.Item(1, Fila(g, 0, "Total Ventas Brutas")).Value))
        ' Purchases, adjustments and the final inventory come from the last day's row (300 and
        ' 700), not from day 1's (100 and 550).
        Assert.Equal(ModMain.My_Formati(300, 2, 1), CStr(g.Item(1, Fila(g, 0, "Costo de Ingresos por Compras y Ajustes")).Value))
        Assert.Equal(ModMain.My_Formati(700, 2, 1), CStr(g.Item(1, Fila(g, 0, "Costo de Inventario Final")).Value))
    End Sub

    <Fact>
    Public Sub Historicos_TallasYColoresDetallanCadaProducto()
        Preparar()
        TestDb.Exec("DELETE FROM productos") : TestDb.Exec("DELETE FROM tycolorfull") : TestDb.Exec("DELETE FROM tyctallavinc")
        ' Only A1 has size and colour rows, 3 in size 1 and 2 in size 2; B2 has none and no stock.
        TestDb.Exec("INSERT INTO productos (pcode,pdescribe,pmedida,pexiste,pdeposito1,ptallais,pcosto,pventa1) VALUES ('A1','BATA','UNIDAD',3,2,1,5,9),('B2','GORRO','UNIDAD',0,0,1,5,9)")
        TestDb.Exec("INSERT INTO tycolorfull (tcfcod,tcftalla,tfccolor,tfexiste) VALUES ('A1',1,0,3),('A1',2,0,2)")
        TestDb.Exec("INSERT INTO tyctallavinc (taid,tatipo) VALUES (1,'M'),(2,'L')")
        AbrirReporte("Día", 1, 54, Hoy)
        Dim g = Global.Clinicas.My.MyProject.Forms.Lreports.dbh
        Assert.Equal(3, g.RowCount)
        Assert.Equal(ModMain.My_Formati(5, 2, 1), CStr(g.Item(5, Fila(g, 0, "A1")).Value))
        ' Three rows are expected, and the third shows size 2's name, L.
        Assert.Equal("L", CStr(g.Item(2, 2).Value))
    End Sub

    <Fact>
    Public Sub Historicos_MasVendidosDelMesConElCostoDeLoCreadoEnInventario()
        Preparar()
        TestDb.Exec("DELETE FROM productos")
        ' The product is created through the inventory form, with its save confirmation answered
        ' OK, so its cost of 8 is stored the way that form stores it.
        Dim inv As New invent
        inv.Show()
        inv.txtcodigo.Text = "A1" : inv.txtdescribe.Text = "GASA" : inv.txtcosto.Text = "8" : inv.txtprecio.Text = "15"
        Using d As New Dialogos(DialogResult.OK)
            inv.btnguardar.PerformClick()
        End Using
        inv.Close()
        ' What a sale of 3 leaves on the product (ventas.ListoII).
        TestDb.Exec("UPDATE productos SET pexiste=pexiste-3, psalidasx=3, ptotalsalidas=45, phoy=3, ptotalhoy=45")
        AbrirReporte("Mes", 1, 23, Hoy)
        Dim g = Global.Clinicas.My.MyProject.Forms.Lreports.dbh
        ' Column 10 shows the cost of what was sold: 3 x 8 = 24.
        Assert.Equal(ModMain.My_Formati(24, 2, 1), CStr(g.Item(10, Fila(g, 0, "A1")).Value))
    End Sub

    <Fact>
    Public Sub Historicos_InformeGerencialDeCostoSumaTodosLosDepositos()
        Preparar()
        TestDb.Exec("DELETE FROM productos")
        TestDb.Exec("INSERT INTO productos (pcode,pdescribe,pmedida,pexiste,pdeposito4,pcosto,pventa1) VALUES ('A1','GASA','UNI',8,5,2,3)")
        AbrirReporte("Día", 5, 76, Hoy)
        ' This report writes its lines to rgiAllItempo.Res under the company's Data folder, and
        ' the test reads that file instead of the grid.
        Dim lineas = File.ReadAllLines(carpeta & ModMain.EmpFolder.Replace("\", "/") & "Data/rgiAllItempo.Res")
        ' 8 here and 5 in deposit 4: 13 units in all, at a cost of 2 each.
        Assert.Contains("UNIDAD|8|5|0|0|0|0|0|13", lineas)
        ' The cost line starts with the unit and 13 x 2 = 26.
        Assert.Contains(lineas, Function(l) l.StartsWith("UNIDAD|" & ModMain.My_Formati(26, 2, 1) & "|"))
    End Sub

    <Fact>
    Public Sub Historicos_DineroPorOperadorMuestraCadaPagoMovilBajoSuMoneda()
        Preparar()
        ' One movement: 7 in the undefined column, then 11, 22 and 33 in the three Pago Movil ones.
        Dim campos As New List(Of String) From {"+", Hoy.ToShortDateString(), "CAJA 1", "ADMIN", "Venta"}
        For k = 5 To 23 : campos.Add("0") : Next
        ' The four values land at fields 24 to 27.
        campos.AddRange({"7", "11", "22", "33"})
        ' The file name carries the day as dd-MM-yyyy, and the line starts with "*".
        File.WriteAllText(carpeta & ModMain.EmpFolder.Replace("\", "/") & "Servicios/rpfullallxf10_" & Hoy.ToString("dd-MM-yyyy") & ".Res", "*" & String.Join("|", campos) & vbCrLf)
        AbrirReporte("Día", 6, 80, Hoy)
        Dim l = Global.Clinicas.My.MyProject.Forms.Lreports
        ' The three labels show 11, 22 and 33; the 7 of the field before them appears in none of
        ' them.
        Assert.Equal(ModMain.My_Formati(11, 2, 1), l.lblp20.Text)
        Assert.Equal(ModMain.My_Formati(22, 2, 1), l.lblp21.Text)
        Assert.Equal(ModMain.My_Formati(33, 2, 1), l.lblp22.Text)
    End Sub

    <Fact>
    Public Sub Historicos_ReporteDeOtroDiaQueNoExisteAvisa()
        Preparar()
        Using d As New Dialogos
            ' Three days ago has no data, so the report is expected to raise the "no response"
            ' dialog instead of filling the grid.
            AbrirReporte("Día", 1, 50, Hoy.AddDays(-3))
            Assert.Contains("Sin Respuesta del Reporte", d.Titulos)
        End Using
    End Sub

    <Fact>
    Public Sub Notificaciones_ListanLosProductosAgotados()
        Preparar()
        TestDb.Exec("DELETE FROM productos")
        ' Against a pagotado of 5, A1's stock of 1 counts as sold out, while B2's 50 does not.
        TestDb.Exec("INSERT INTO productos (pcode,pdescribe,pdepartamento,pmedida,pexiste,pagotado,pden) VALUES " &
                    "('A1','GASA','MATERIAL','UNIDAD',1,5,0),('B2','JERINGA','MATERIAL','UNIDAD',50,5,0)")
        Dim n As New Espreports
        n.RepNoticiasfind()
        ' Single requires exactly one tdnw*.htm file in Update, which holds because the folder is
        ' new for each test.
        Dim html As String = File.ReadAllText(Directory.GetFiles(carpeta & "Update", "tdnw*.htm").Single())
        Assert.Contains("Existen 1 Productos que alcanzaron la existencia agotada", html)
        Assert.Contains("GASA", html)
        Assert.DoesNotContain("JERINGA", html)
    End Sub

    <Fact>
    Public Sub Correo_VistaPreviaNombraCadaTotalYCadaColumnaDeLotes()
        Preparar() : Ventas()
        TestDb.Exec("DELETE FROM ispagos") : TestDb.Exec("DELETE FROM productos") : TestDb.Exec("DELETE FROM lotes")
        TestDb.Exec("INSERT INTO ispagos (sidped,stipopago,smontoa,smontob,sdatepay,sdebehaber) VALUES (1,1,116,116,'" & Hoy.ToString("yyyy-MM-dd") & "',0)")
        ' The lot expired yesterday, so it qualifies as an expired lot.
        TestDb.Exec("INSERT INTO productos (pcode,pdescribe,pdepartamento,pmedida,pexiste) VALUES ('A1','GASA','MATERIAL','UNIDAD',5)")
        TestDb.Exec("INSERT INTO lotes (lpcode,lpcombo,lpvence,lexiste,lpprecio) VALUES ('A1','L-7','" & Hoy.AddDays(-1).ToString("yyyy-MM-dd") & "',5,10)")
        ' The day's movements and the expired products and lots (positions 1 and 5 of the setting).
        ModMain.ParamEmailSends.Length = 0 : ModMain.ParamEmailSends.Append("10001")
        Dim n As New Espreports
        n.PrepararElCorreoaEnviar(False)
        ' The setting is emptied right away so no other test prepares a mail.
        ModMain.ParamEmailSends.Length = 0
        ' The preview, written by PrepararElCorreoaEnviar(False), is read back from TestMail.htm.
        Dim html As String = File.ReadAllText(carpeta & "Update/TestMail.htm")
        Assert.Contains(">Ventas+Ingresos-Devol ", html)
        ' The lots table has one cell under each header.
        Dim lotes As String = html.Substring(html.IndexOf("LOTES de productos"))
        lotes = lotes.Substring(0, lotes.IndexOf("</table>"))
        Assert.Contains("L-7", lotes)
        ' With a single lot, the number of <td> cells must equal the number of <th> headers.
        Assert.Equal(Text.RegularExpressions.Regex.Matches(lotes, "<th").Count, Text.RegularExpressions.Regex.Matches(lotes, "<td").Count)
    End Sub

    <Fact>
    Public Sub CartasAval_ListaLasDelMesYBuscaPorNumero()
        Preparar()
        TestDb.Exec("DELETE FROM acartas")
        Dim d As String = Hoy.ToString("yyyy-MM-dd")
        ' CA-100 and CB-200 are dated today. CA-300 is dated a year ago, so it is outside the
        ' listed period.
        TestDb.Exec("INSERT INTO acartas (aval,aidpaciente,afecha,vfecha,ainterviene,aseguro) VALUES " &
                    "('CA-100',1,'" & d & "','" & d & "','CIRUGIA','SEGUROS A'),('CB-200',2,'" & d & "','" & d & "','CONSULTA','SEGUROS B')," &
                    "('CA-300',3,'" & Hoy.AddYears(-1).ToString("yyyy-MM-dd") & "','" & d & "','CONSULTA','SEGUROS B')")
        Dim c = Global.Clinicas.My.MyProject.Forms.CartasListados
        c.PrepararEntorno(0, 0)
        ' Showing the form and pumping messages lets its load code run before the grid is read.
        c.Show()
        Application.DoEvents()
        Assert.Equal(2, c.Db1.RowCount)
        c.TxtBuscar.Text = "CA"
        c.Tlfind.PerformClick()
        ' The search for "CA" keeps CA-100 only; CA-300 stays out because of its date.
        Assert.Equal(1, c.Db1.RowCount)
        Assert.Equal("CA-100", c.Db1.Item(2, 0).Value)
        c.Close()
    End Sub

    <Fact>
    Public Sub Sucursales_MuestranLaExistenciaDelProducto()
        Preparar()
        TestDb.Exec("DELETE FROM productos") : TestDb.Exec("DELETE FROM sucursal")
        TestDb.Exec("INSERT INTO productos (pcode,pdescribe,pexiste,pventa1,pmoneydif) VALUES ('A1','GASA',7,2.5,0)")
        ' Both branches point to the test server. The second names a database that does not exist,
        ' so only SEDE ESTE can answer.
        TestDb.Exec("INSERT INTO sucursal (idsuc,suc_name,suc_ip,suc_equipo,suc_observa) VALUES (1,'SEDE ESTE','" & TestDb.Server & "','" & TestDb.Database & "','')," &
                    "(2,'SEDE OESTE','" & TestDb.Server & "','NO_EXISTE','')")
        ' Branch lookup is on and filial lookup is off for this consult.
        ModMain.SucurYes = 1 : ModMain.FilialEYes = 0
        Dim s As New SucFilialConsult
        ' The product code is passed through the label's Tag before the form is shown.
        s.LblProductoConsulta.Tag = "A1"
        s.Show()
        Application.DoEvents()
        ' Exactly one row is expected: the product's name, its stock of 7 and the branch that
        ' answered.
        Assert.Equal(1, s.Db1.RowCount)
        Assert.Equal("GASA", s.Db1.Item(1, 0).Value)
        Assert.Equal("7", s.Db1.Item(2, 0).Value)
        Assert.Equal("SEDE ESTE", s.Db1.Item(5, 0).Value)
        s.Close()
    End Sub

End Class
