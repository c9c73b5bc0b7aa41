Imports MySql.Data.MySqlClient
Partial Public Class Main
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components is Nothing when the designer created no components, so it is disposed only
        ' when present and only when called with disposing True; the base Dispose runs in both
        ' cases.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer

    Private Sub BalanceAdministrativoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BalanceAdministrativoToolStripMenuItem.Click
        ' Legaliza is checked before Seguro, so when it returns False no permission prompt
        ' appears; the form opens only if HrespA is True after Seguro(102, "").
        If Not Legaliza() Then Exit Sub
        Seguro(102, "")
        If Not HrespA Then Exit Sub
        ' MdiParent is set before Show so the module opens inside this window; most handlers below
        ' follow the same pattern.
        BalanceEmpresa.MdiParent = Me : BalanceEmpresa.Show()
    End Sub

    Private Sub NotificacionesYAlertasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NotificacionesYAlertasToolStripMenuItem.Click
        ' No Seguro check runs before this report.
        Dim Consult As Espreports
        Consult = New Espreports
        Consult.RepNoticiasfind()
    End Sub

    Private Sub mnuinfo_Click(sender As Object, e As EventArgs) Handles mnuinfo.Click
        ' Here a branch or remote session is refused outright, while the petty cash handler below
        ' lets either pass when its path check returns True.
        If soy_sucursal Then
            MsgBox("¡Función deshabilitada en sucursales!", MsgBoxStyle.Critical, "Función Deshabilitada en Sucrusales")
            Exit Sub
        End If
        If WhereIam Then
            MsgBox("¡Función deshabilitada para Empresa Remota!", MsgBoxStyle.Critical, "No permitido para: " + Ser_localHost)
            Exit Sub
        End If
        ' Labels are refreshed only after both guards have passed; permission 22 then decides
        ' whether CajaInfp opens.
        UpdateHeres()
        Seguro(22, "")
        If Not HrespA Then Exit Sub
        CajaInfp.MdiParent = Me : CajaInfp.Show()
    End Sub

    Private Sub CajaChicaValoresAcumuladosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CajaChicaValoresAcumuladosToolStripMenuItem.Click
        ' Unlike the handler above, UpdateHeres runs before the branch and remote guards, so
        ' labels are refreshed even when the module is refused.
        UpdateHeres()
        If soy_sucursal Then
            ' In a branch the module is refused only when CheckRutaMainInSucursales returns False;
            ' when both soy_sucursal and WhereIam are set, both path checks must pass.
            If Not CheckRutaMainInSucursales() Then
                MsgBox("¡Función deshabilitada en sucursales!", MsgBoxStyle.Critical, "Función Deshabilitada en Sucrusales")
                Exit Sub
            End If
        End If
        If WhereIam Then
            If Not CheckRutaMaininRemote() Then
                MsgBox("¡Función deshabilitada para Empresa Remota!", MsgBoxStyle.Critical, "No permitido para: " + Ser_localHost)
                Exit Sub
            End If
        End If
        Seguro(110, "Ingresar a Valores acumulados - Caja Chica")
        If Not HrespA Then Exit Sub
        CajaChica.MdiParent = Me : CajaChica.Show()
    End Sub

    Private Sub MnuModext1_Click(sender As Object, e As EventArgs) Handles MnuModext1.Click
        ' When ParkCrlMdl is False the parking module stays closed with no message.
        If Not ParkCrlMdl Then Exit Sub
        ' The message and Exit Sub sit inside the If block, so they run only while
        ' exigeClienteVentas is set.
        If exigeClienteVentas Then : MsgBox("¡Debe desactivar la función de Exigir cliente antes de ingresar productos en venta, para poder usar este módulo!", MsgBoxStyle.Exclamation, "Función incompatible con módulo") : Exit Sub : End If
        ' Operators on shift are verified last among the guards; no Seguro permission check runs
        ' for this module.
        If Not VerificarOperadoresEnTurno() Then Exit Sub
        ' The caption is set on every call before the modal dialog opens.
        ParkMdlFrm.Text = "Cobro de Estacionamiento" : ParkMdlFrm.ShowDialog()
    End Sub

    Private Sub DefinirTasaDeCambioDeMonedasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DefinirTasaDeCambioDeMonedasToolStripMenuItem.Click
        ' Monex1 must give non-empty text for the dialog to open; otherwise only the warning shows
        ' and no permission is asked.
        If Monex1.ToString <> "" Then
            Seguro(103, "Redefinir valor de cambio de monedas")
            If Not HrespA Then Exit Sub
            ' SeriedeAcciLocales(0) runs before ShowDialog, so the dialog is prepared before it
            ' becomes modal.
            MoneyAllsType.SeriedeAcciLocales(0) : MoneyAllsType.ShowDialog()
        Else
            MsgBox("¡No estan definidas las monedas para establecer el cambio!", MsgBoxStyle.Exclamation, "Faltan los datos de las monedas")
        End If
    End Sub

    Private Sub mnuajustarinv_Click(sender As Object, e As EventArgs) Handles mnuajustarinv.Click
        ' Inventory adjustments need permission 11 and nothing else.
        Seguro(11, "Ajuste de Productos")
        If Not HrespA Then Exit Sub
        AjustesAll.MdiParent = Me : AjustesAll.Show()
    End Sub

    Private Sub DocumentosPorFacturarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DocumentosPorFacturarToolStripMenuItem.Click
        ' Order of guards: operators on shift, then PermiteNTE (a silent exit when False), then
        ' permission 17.
        If Not VerificarOperadoresEnTurno() Then Exit Sub
        If Not PermiteNTE Then Exit Sub
        Seguro(17, "Documentos por facturar")
        If Not HrespA Then Exit Sub
        PorFacturar.MdiParent = Me : PorFacturar.Show()
    End Sub

    Private Sub OrdenesDeServicioToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OrdenesDeServicioToolStripMenuItem.Click
        ' No permission check runs before service orders open.
        OrderServices.MdiParent = Me : OrderServices.Show()
    End Sub

    ''' <summary>
    ''' Help needs no guard or permission.
    ''' </summary>
    Private Sub mnuauxilio_Click(sender As Object, e As EventArgs) Handles mnuauxilio.Click
        Showhelp1("ineedhelp", "")
    End Sub

    Private Sub RecepciónDeMercancíaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RecepciónDeMercancíaToolStripMenuItem.Click
        ' The open-form check comes first, so a second copy is refused without asking for
        ' permission 114.
        If Not FormIsOpenYet("RecepcInven") Then
            Seguro(114, "Ingresar a Recepción de Mercancia")
            If Not HrespA Then Exit Sub
            RecepcInven.MdiParent = Me : RecepcInven.Show()
        Else
            MsgBox("¡Ya esta abierto el módulo de Recepción de Mercancia!", MsgBoxStyle.Exclamation, "Recepción de Mercancia")
        End If
    End Sub

    Private Sub DepartamentosYMarcasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DepartamentosYMarcasToolStripMenuItem.Click
        If Not FormIsOpenYet("Departamentos") Then
            Seguro(108, "Ingresar a Departamentos, lineas y marcas")
            If Not HrespA Then Exit Sub
            ' Assigning 0 to Text stores "0"; IniciaLocal(0) sets the form up before it is shown
            ' modally.
            Departamentos.lblllamada.Text = 0 : Departamentos.IniciaLocal(0) : Departamentos.ShowDialog()
        Else
            MsgBox("¡Ya esta abierto el módulo de departamentos!", MsgBoxStyle.Exclamation, "Departamentos")
        End If
    End Sub

    Private Sub AnalisisDeComprasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AnalisisDeComprasToolStripMenuItem.Click
        ' Purchase analysis and price-list comparison both use permission 10.
        Seguro(10, "Recomendaciones en compras")
        If Not HrespA Then Exit Sub
        ' Without a supplier the analysis starts with id 0 and action 0, and the frequency labels
        ' get defaults: Text holds the caption and Tag the number, e.g. dispatch "3 días" with Tag
        ' 3 and visits "7 días" with Tag 7.
        ComprasAnalist.LblIdProveedor.Text = 0
        ComprasAnalist.LblAccion.Text = 0
        ComprasAnalist.Lblnameprovee.Text = "PROVEEDOR NO ESPECIFICO" : ComprasAnalist.Lblfrecdesp.Text = 3 & " días" : ComprasAnalist.Lblfrecdesp.Tag = 3 : ComprasAnalist.LblFrecVisit.Text = 7 & " días" : ComprasAnalist.LblFrecVisit.Tag = 7
        ComprasAnalist.MdiParent = Me : ComprasAnalist.Show()
    End Sub

    Private Sub CompararListasDePreciosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CompararListasDePreciosToolStripMenuItem.Click
        Seguro(10, "Comparación de listas de precios para compras")
        If Not HrespA Then Exit Sub
        ComparaPriceList.MdiParent = Me : ComparaPriceList.Show()
    End Sub

    Private Sub FormularioDeProveedorToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FormularioDeProveedorToolStripMenuItem.Click
        ' Only an already-open supplier form stops this one; no permission is checked.
        If FormIsOpenYet("FrmProveedor") Then
            MsgBox("Ya esta abierto el modulo de Formulario de Proveedores", MsgBoxStyle.Exclamation, "Módulo ya abierto") : Exit Sub
        End If
        FrmProveedor.MdiParent = Me : FrmProveedor.Show()
    End Sub

    Private Sub tlexit_Click(sender As Object, e As EventArgs) Handles tlexit.Click
        ' Toolbar buttons reuse menu items through PerformClick, so each goes through its menu
        ' handler's guards and permission checks.
        mnusalir.PerformClick()
    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        PedidosToolStripMenuItem.PerformClick()
    End Sub


    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        mnubuscaproductos.PerformClick()
    End Sub
    Private Sub Tlb1_Click(sender As Object, e As EventArgs) Handles Tlb1.Click
        mnuvender.PerformClick()
    End Sub
    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        mnucotiza.PerformClick()
    End Sub

    Private Sub RecepciónDeTrasladosToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles RecepciónDeTrasladosToolStripMenuItem.Click
        ' Receiving transfers and sending them share permission 14.
        Seguro(14, "Recepción de traslados desde sucursales")
        If Not HrespA Then Exit Sub
        TrasladosRecibidos.MdiParent = Me : TrasladosRecibidos.Show()
    End Sub

    Private Sub TrasladarProductosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TrasladarProductosToolStripMenuItem.Click
        Seguro(14, "Traslado de productos")
        If Not HrespA Then Exit Sub
        Traslados.MdiParent = Me : Traslados.Show()
    End Sub

    ''' <summary>
    ''' Legaliza is checked first, as for the administrative balance, then permission 49, and the
    ''' form opens modally rather than as an MDI child.
    ''' </summary>
    Private Sub mnuListarFilial_Click(sender As Object, e As EventArgs) Handles mnuListarFilial.Click
        If Not Legaliza() Then Exit Sub
        Seguro(49, "Ingresando a empresas filiales")
        If Not HrespA Then Exit Sub
        ' The pending-change caption is reset before each modal opening.
        EmpresasFilialesMain.lblcambioprocess.Text = "Ningún cambio por implementar" : EmpresasFilialesMain.ShowDialog()
    End Sub

    Private Sub BtnFinSucursal_Click(sender As Object, e As EventArgs) Handles BtnFinSucursal.Click
        ' Only an explicit No keeps the branch connection; the dialog offers just Yes and No.
        Dim ChoiceReinicio As Short = MsgBox("¿Desea finalizar la conexión con la Sucursal?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Finalizar conexión actual")
        If ChoiceReinicio = MsgBoxResult.No Then Exit Sub
        ' ReinicioEmpresa runs only when LeerInicio returns True, but the branch label, the button
        ' and soy_sucursal are reset in either case; UpdateHeres runs while soy_sucursal is still
        ' True, and IniciaFlagData after it is cleared.
        If LeerInicio() Then ReinicioEmpresa()
        LBLSUC.Text = "" : BtnFinSucursal.Visible = False
        UpdateHeres()
        soy_sucursal = False
        IniciaFlagData()
    End Sub

    Private Sub ReporteDeDocumentosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReporteDeDocumentosToolStripMenuItem.Click
        Seguro(17, "Reporte de Documentos")
        If Not HrespA Then Exit Sub
        ' Both report windows open on the program date, LblFecaja, as start and end, not the
        ' computer date.
        RventasNew.SetDatosIniciales("", "", LblFecaja.Text, LblFecaja.Text, "Reporte de Documentos", "", "", Mone.ToString, 1)
        RventasNew.MdiParent = Me : RventasNew.Show()
    End Sub

    Private Sub ReporteFinancieroToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReporteFinancieroToolStripMenuItem.Click
        Seguro(17, "Reporte Financiero")
        If Not HrespA Then Exit Sub
        Rfinanciero.SetDatosIniciales("", "", LblFecaja.Text, LblFecaja.Text, "Reporte Financiero", 0, 0, 0, False, False) : Rfinanciero.MdiParent = Me : Rfinanciero.Show()
    End Sub

    Private Sub AuditoriaSeniatToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AuditoriaSeniatToolStripMenuItem.Click
        Dim passd, cvar As String
        Dim FechaCaja As Date
        Seguro(37, "Auditoría por Deberes Formales")
        If Not HrespA Then Exit Sub
        passd = InputBox("¡Introduzca su clave de Auditoria!", "Función de Soporte") : FechaCaja = CDate(LblFecaja.Text)
        cvar = "fiscal"
        ' The expected key is a prefix picked from MyCodeCountry followed by the year of the
        ' program date, so it changes when the program year changes.
        If MyCodeCountry = 170 Then
            cvar = "dian"
        ElseIf MyCodeCountry = CodigosPaises.Vzla Then
            cvar = "seniat"
        End If
        cvar = cvar & FechaCaja.Year
        ' A cancelled or wrong key exits with no message.
        If passd <> cvar Then Exit Sub
        AuditoriaFiscal.MdiParent = Me : AuditoriaFiscal.Show()
    End Sub

    Private Sub CartasAvalRegistradasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CartasAvalRegistradasToolStripMenuItem.Click
        ' Letters of guarantee and histories (below) open after PrepararEntorno(0, 0) with no
        ' permission check.
        CartasListados.PrepararEntorno(0, 0)
        CartasListados.MdiParent = Me : CartasListados.Show()
    End Sub

    Private Sub mnuRetIvaRecibe_Click(sender As Object, e As EventArgs) Handles mnuRetIvaRecibe.Click
        ' Both VAT retention modules share permission 63; the ISLR and municipal retention modules
        ' below all share permission 92.
        Seguro(63, "Retenciones de Impuestos Recibidas")
        If Not HrespA Then Exit Sub
        RetenidoIVA.MdiParent = Me : RetenidoIVA.Show()
    End Sub

    Private Sub mnuRetIvaEmite_Click(sender As Object, e As EventArgs) Handles mnuRetIvaEmite.Click
        Seguro(63, "Retenciones de Impuestos Emitidas")
        If Not HrespA Then Exit Sub
        RetencionesIVA.MdiParent = Me : RetencionesIVA.Show()
    End Sub

    Private Sub mnuRetISLRRecibe_Click(sender As Object, e As EventArgs) Handles mnuRetISLRRecibe.Click
        Seguro(92, "Retenciones de ISLR recibidas")
        If Not HrespA Then Exit Sub
        RetenidoISLR.MdiParent = Me : RetenidoISLR.Show()
    End Sub

    Private Sub mnuRetISLREmite_Click(sender As Object, e As EventArgs) Handles mnuRetISLREmite.Click
        Seguro(92, "Retenciones de ISLR Emitidas")
        If Not HrespA Then Exit Sub
        RetencionesISLR.MdiParent = Me : RetencionesISLR.Show()
    End Sub

    Private Sub EmisiónToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EmisiónToolStripMenuItem.Click
        Seguro(92, "Retenciones Municipales Emitidas")
        If Not HrespA Then Exit Sub
        RetMcpalEmite.MdiParent = Me : RetMcpalEmite.Show()
    End Sub

    Private Sub ToolStripMenuItem1_Click_1(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        Seguro(92, "Retenciones Municipales Recibidas")
        If Not HrespA Then Exit Sub
        RetMcpal.MdiParent = Me : RetMcpal.Show()
    End Sub

    Private Sub BuscarMedicosYProfesioToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BuscarMedicosYProfesioToolStripMenuItem.Click
        ' A visible instance is closed first and MdiParent cleared, because WinForms refuses
        ' ShowDialog on a form that is already visible or is an MDI child.
        If ListaClientes.Visible Then ListaClientes.Close()
        ListaClientes.MdiParent = Nothing
        ListaClientes.Text = "Listado de Medicos y Profesionales"
        ListaClientes.chkopcion.Text = "Listado de Medicos y Profesionales" : ListaClientes.TextBox1.Focus() : ListaClientes.ShowDialog()
    End Sub

    Private Sub FichaDeProfesionalesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FichaDeProfesionalesToolStripMenuItem.Click
        ' Professionals and specialties open with no permission check.
        MediciosyProf.MdiParent = Me : MediciosyProf.Show()
    End Sub

    Private Sub EspecialidadesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EspecialidadesToolStripMenuItem.Click
        Especility.MdiParent = Me : Especility.Show()
    End Sub

    Private Sub mnuCososFijos_Click(sender As Object, e As EventArgs) Handles mnuCososFijos.Click
        Seguro(91, "Ingresar a Costos Fijos")
        If Not HrespA Then Exit Sub
        CostosFijos.MdiParent = Me : CostosFijos.Show()
    End Sub

    Private Sub mnuconteoManualVendidoDiario_Click(sender As Object, e As EventArgs) Handles mnuconteoManualVendidoDiario.Click
        ' Manual count uses permission 102, the same number as the administrative balance.
        Seguro(102, "Conteo Manual de inventarios sobre ventas diarias")
        If Not HrespA Then Exit Sub
        ' Manual counting is prepared for the program date as both bounds, with mode 0.
        ContarInventManual.SetDatosIniciales(0, "Comprobación Manual de Productos Vendidos en el día", LblFecaja.Text, LblFecaja.Text)
        ContarInventManual.MdiParent = Me : ContarInventManual.Show()
    End Sub

    Private Sub EnviarSMSMasivoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EnviarSMSMasivoToolStripMenuItem.Click
        Seguro(121, "Acceso a Envío Masivo de SMS")
        If Not HrespA Then Exit Sub
        ' The warning appears on every opening, after permission 121 passes and before the form
        ' shows.
        MsgBox("¡El envío de mensajería masiva por SMS de forma inapropiada puede generar Sanciones Penales!", MsgBoxStyle.Exclamation, "Regulación sobre el uso de SMS de forma masiva")
        SmsProfile.MdiParent = Me : SmsProfile.Show()
    End Sub

    Private Sub RetencionesPorRecibirDelClienteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RetencionesPorRecibirDelClienteToolStripMenuItem.Click
        ' Retentions pending from clients open with no permission check.
        RetencionesByGet.MdiParent = Me : RetencionesByGet.Show()
    End Sub

    Private Sub HistoriasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles HistoriasToolStripMenuItem.Click
        Historias.PrepararEntorno(0, 0) : Historias.MdiParent = Me : Historias.Show()
    End Sub

    Private Sub ProveedoresToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ProveedoresToolStripMenuItem.Click
        ' Supplier records and supplier payments both need permission 7.
        Seguro(7, "Ingreso a ficha de proveedores")
        If Not HrespA Then Exit Sub
        proveedor.MdiParent = Me : proveedor.Show()
    End Sub

    Private Sub PagoAProveedoresToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PagoAProveedoresToolStripMenuItem.Click
        ' Same order as receiving merchandise: an open instance is refused before permission 7 is
        ' asked.
        If FormIsOpenYet("PagoProveedores") Then
            MsgBox("El Módulo de pago a proveedores se encuentra abierto desde otra función", MsgBoxStyle.Exclamation, "Módulo abierto desde otra función") : Exit Sub
        End If
        Seguro(7, "Ingreso a Pago de proveedores")
        If Not HrespA Then Exit Sub
        PagoProveedores.MdiParent = Me : PagoProveedores.Show()
    End Sub

    Private Sub LibrosDeVentaCompraYResumenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LibrosDeVentaCompraYResumenToolStripMenuItem.Click
        Seguro(38, "Libro de Ventas Compras y Resumen")
        If Not HrespA Then Exit Sub
        ' The book starts at the program date with "Mes" as the period; CDate parses
        ' LblFecaja.Text with the current culture.
        Libros.date1.Value = CDate(LblFecaja.Text) : Libros.cmbmoving.Text = "Mes"
        Libros.MdiParent = Me : Libros.Show()
    End Sub

    Private Sub LibroDeEntradasSalidasYAjustesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LibroDeEntradasSalidasYAjustesToolStripMenuItem.Click
        Seguro(37, "Históricos Reportes")
        If Not HrespA Then Exit Sub
        ' Mode 1 with the program date as both bounds and "Mes" as period; the details menu opens
        ' the same Reportes form without this setup.
        Reportes.PrepararEntorno(1, LblFecaja.Text, LblFecaja.Text, "Mes")
        Reportes.MdiParent = Me : Reportes.Show()
    End Sub

    Private Sub CheckListDeDeberesFormalesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CheckListDeDeberesFormalesToolStripMenuItem.Click
        ' Permission 37 also guards the fiscal audit and the historical reports.
        Seguro(37, "Check List de Deberes Formales")
        If Not HrespA Then Exit Sub
        CheckListDF.MdiParent = Me : CheckListDF.Show()
    End Sub
End Class
