' Drives the sales-report form's menus, filters and toolbar. Filter, currency and option handlers
' only change labels such as lblCriterio, TxtCriterio, Lblmoneda and LblTipoDocs and raise the
' ContenidofueCambiado flag. TlConsultar_Click validates those inputs and calls CargarRepDocs to
' reload the data behind Db1. Nearly every export, print and report handler first calls
' VerificarConten, which reruns that query when the flag is set, so the output matches the visible
' parameters. Report handlers then build data through Otr_ helpers or ReportsAll and show the
' shared Lreports form as an MDI child of Main, with a report code in its Label1.
Imports MySql.Data.MySqlClient

Partial Public Class RventasNew
    Inherits System.Windows.Forms.Form

    Public Sub ListarOperadores()
        ' The connection string is built from the global server, database, credential and timeout
        ' settings on every call.
        Dim DbReportes As New MySqlConnectionStringBuilder With {
            .Server = Ser_localHost,
            .Database = DBGlobal,
            .UserID = UserDordaBexRoot,
            .Password = PassDordaBexRoot,
            .ConnectionTimeout = TimeOutMainSql
        }

        CmbUsuario.Items.Clear()
        CmbUsuario.Items.Add("Todos")

        Try
            Using CN As New MySqlConnection(DbReportes.ToString)
                CN.Open()
                Dim SqlData As String = "select user from usuarios order by user asc"
                Dim SqlCM As New MySqlCommand(SqlData, CN)
                Using DX = SqlCM.ExecuteReader()
                    While DX.Read
                        CmbUsuario.Items.Add(DX.GetString("user"))
                    End While
                    CN.Close()
                End Using
            End Using
        Catch ex As Exception
            ' Connection and query errors are reported to the user instead of being rethrown, so
            ' form loading can continue with a partial list.
            MsgBox("¡Imposible cargar la lista de usuarios!" + vbNewLine + ex.Message, vbExclamation + vbOKOnly, "Error de Datos")
        End Try

    End Sub


    ''' <summary>
    ''' Entering this tab stores 1 in Dondeestoy and then reruns the consultation, so the grid is
    ''' refreshed when the tab changes.
    ''' </summary>
    Private Sub TabPage5_Enter(sender As Object, e As EventArgs)
        Dondeestoy = 1
        TlConsultar.PerformClick()
    End Sub

    ''' <summary>
    ''' Same as the other tab handler, but stores 0 in Dondeestoy before re-querying.
    ''' </summary>
    Private Sub TabPage4_Enter(sender As Object, e As EventArgs)
        Dondeestoy = 0
        TlConsultar.PerformClick()
    End Sub

    '--------------------------------------
    'EXPORTAR RESULTADOS DEL REPORTE
    Private Sub ExportarElContenidoDeCadaDocumentoEnUnArchivoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportarElContenidoDeCadaDocumentoEnUnArchivoToolStripMenuItem.Click
        ' VerificarConten may rerun the query and change Db1, so the empty-grid check has to come
        ' after it.
        VerificarConten()
        If Db1.Rows.Count = 0 Then Exit Sub

        Dim SaveFile As New SaveFileDialog
        Dim iDate As Date = Date1.Value
        Dim fDate As Date = Date2.Value
        ' Asks for confirmation because this export can be slow. Any answer other than No
        ' continues.
        Dim rpX As Short = MsgBox("¡Este reporte puede tardar dependiendo del rango solicitado!" + vbNewLine +
                                  "¿Desea preparar este reporte de todas formas?", MsgBoxStyle.Question + vbYesNo, "Reporte Especial")

        If rpX = MsgBoxResult.No Then Exit Sub

        SaveFile.Title = "Exportar Contenido de todos los documentos en un archivo"
        SaveFile.Filter = "Archivo de Excel (*.csv) |*.csv| Archivo de texto delimitado por tabulaciones (*.txt) |*.txt"

        Try

            If SaveFile.ShowDialog = DialogResult.OK Then

                ' ExportarH1 receives the grid, a title that includes the current option label,
                ' the chosen file and a footer noting that the tax named by IVApais is not in unit
                ' prices or subtotals. A False result shows the failure message, and exceptions
                ' reach the Catch below.
                If ExportarH1(Db1,
                                "Contenido de los documentos - " + "(" + lblOpcione.Text + ") ",
                                         SaveFile.FileName, vbNewLine + "**   El " + IVApais.ToString + " No está incluido en los PRECIOS UNITARIOS Y Sub TOTALES") Then

                    MsgBox("¡Exportado satisfactoriamente!", vbInformation + vbOKOnly, "Exportar")
                Else
                    MsgBox("¡Imposible exportar información!", vbExclamation + vbOKOnly, "Exportar")
                End If


            End If

        Catch ex As Exception
            MsgBox("¡Imposible exportar información!" + vbNewLine + ex.Message, vbExclamation + vbOKOnly, "Exportar")
        End Try

    End Sub


    '--------------------------------------
    'EXPORTAR RESULTADOS DEL REPORTE
    Private Sub LoQueEstoyViendoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LoQueEstoyViendoToolStripMenuItem.Click
        ' Refreshes stale parameters first; nothing is exported when the refreshed grid has no
        ' rows.
        VerificarConten()
        If Db1.Rows.Count = 0 Then Exit Sub

        Dim SaveFile As New SaveFileDialog
        SaveFile.Title = "Exportar Reporte "
        SaveFile.Filter = "Archivo de Excel (*.csv) |*.csv| Archivo de texto delimitado por tabulaciones (*.txt) |*.txt"


        Try

            If SaveFile.ShowDialog = DialogResult.OK Then
                ' Exports the grid as it is shown, titled with lblOpcione, with no extra footer
                ' text. vbTab is passed as the delimiter argument whichever filter entry the user
                ' picks.
                If ExportarReporteS(Db1, lblOpcione.Text, SaveFile.FileName, "", vbTab, False) Then
                    MsgBox("¡Exportado satisfactoriamente!", vbInformation + vbOKOnly, "Exportar")
                Else
                    MsgBox("¡Imposible exportar información!", vbExclamation + vbOKOnly, "Exportar")
                End If

            End If

        Catch ex As Exception
            MsgBox("¡Imposible exportar información!" + vbNewLine + ex.Message, vbExclamation + vbOKOnly, "Exportar")
        End Try

    End Sub

    ''' <summary>
    ''' Exports each document in the grid to its own file inside a folder the user picks.
    ''' </summary>
    Private Sub mnuexport_indiv_Click(sender As Object, e As EventArgs) Handles mnuexport_indiv.Click
        VerificarConten()
        If Db1.Rows.Count = 0 Then Exit Sub

        Dim fbusca As New FolderBrowserDialog
        fbusca.RootFolder = Environment.SpecialFolder.MyComputer
        fbusca.Reset()
        ' The dialog result is not checked. A cancel leaves SelectedPath empty, and the VB
        ' comparison with Nothing treats an empty string as Nothing, so the handler exits.
        fbusca.ShowDialog()
        If fbusca.SelectedPath = Nothing Then Exit Sub

        Dim carpeta As String = fbusca.SelectedPath

        ' Adds a trailing backslash so file names can be appended directly. For example,
        ' "C:\Reportes" becomes "C:\Reportes\", while a drive root such as "D:\" is left as it is.
        If carpeta <> Nothing And Microsoft.VisualBasic.Right(carpeta, 1) <> "\" Then carpeta += "\"
        If carpeta <> Nothing Then ExportarDocumentosIndividuales(carpeta)

    End Sub

    Private Sub Tlvrealtime_Click(sender As Object, e As EventArgs) Handles tlvrealtime.Click
        ' Real-time mode is allowed only when the movement period reads "HOY". Otherwise the timer
        ' stays as it was and only a warning is shown.
        If CmbMoving.Text <> "HOY" Then
            MsgBox("¡La vista de Reporte en tiempo real solo esta permitida para Hoy!", vbExclamation + vbOKOnly, "Vista de Reporte en Tiempo Real")
        Else
            tlver.Text = tlvrealtime.Text
            ' Turning on tmrefresh starts the periodic refresh. tlver shows the chosen mode's
            ' text.
            tmrefresh.Enabled = True
        End If

    End Sub

    Private Sub Tlverstat_Click(sender As Object, e As EventArgs) Handles tlverstat.Click
        ' Static mode stops the refresh timer and marks the option label in yellow.
        tlver.Text = tlverstat.Text
        tmrefresh.Enabled = False
        lblOpcione.ForeColor = Color.Yellow
    End Sub

    Private Sub tlimpreso_Click_(sender As Object, e As EventArgs) Handles tlimpreso.Click
        ' lblmodea is later compared with "Impreso" by the print handlers to choose between
        ' printing and previewing.
        lblmodea.Text = tlimpreso.Text
    End Sub

    Private Sub tlpreview_Click(sender As Object, e As EventArgs) Handles tlpreview.Click
        lblmodea.Text = tlpreview.Text
    End Sub

    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        lblCriterio.Text = "Todos"
        TxtCriterio.Enabled = False
        TxtCriterio.Text = ""
        TlFiltros.Enabled = False
        ContenidofueCambiado = True
    End Sub

    Private Sub PorEquipoToolStripMenuItem_Click(sender As Object, e As EventArgs)
        ' Enables the picker button so the terminal list can fill the criterion. TxtCriterio's
        ' enabled state is left unchanged.
        lblCriterio.Text = "Equipo"
        TxtCriterio.Text = ""
        TlFiltros.Enabled = True
        ContenidofueCambiado = True
    End Sub

    Private Sub ToolStripMenuItem4_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem4.Click
        ' The client criterion accepts typed input or the picker, and focus moves to the box for
        ' immediate entry.
        lblCriterio.Text = "Cliente"
        TxtCriterio.Enabled = True
        TxtCriterio.Text = ""
        TlFiltros.Enabled = True
        ContenidofueCambiado = True
        TxtCriterio.Focus()
    End Sub

    Private Sub ToolStripMenuItem5_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem5.Click
        ' The document-number criterion is typed only. TlFiltros is not touched, so it keeps
        ' whatever state the previous criterion left.
        lblCriterio.Text = "Documento #"
        TxtCriterio.Text = ""
        TxtCriterio.Enabled = True
        ContenidofueCambiado = True
        TxtCriterio.Focus()
    End Sub

    Private Sub PorVendedorToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PorVendedorToolStripMenuItem.Click
        ' The seller criterion is filled through the picker button. TxtCriterio is cleared, but
        ' its enabled state is left unchanged.
        lblCriterio.Text = "Vendedor"
        TxtCriterio.Text = ""
        ContenidofueCambiado = True
        TlFiltros.Enabled = True
    End Sub

    Private Sub FacturasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FacturasToolStripMenuItem.Click
        ' Each document-type menu item writes a fixed type code into TxtCriterio, and TlConsultar
        ' rejects the query when that code is empty. Here the code is "FCT".
        lblCriterio.Text = "Documento Tipo"
        TxtCriterio.Text = "FCT"
        ContenidofueCambiado = True
    End Sub

    Private Sub NotasDeCréditoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NotasDeCréditoToolStripMenuItem.Click
        lblCriterio.Text = "Documento Tipo"
        TxtCriterio.Text = "NCD"
        ContenidofueCambiado = True
    End Sub

    Private Sub NotasDeDébitoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NotasDeDébitoToolStripMenuItem.Click
        lblCriterio.Text = "Documento Tipo"
        TxtCriterio.Text = "NDB"
        ContenidofueCambiado = True
    End Sub

    Private Sub CobrosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CobrosToolStripMenuItem.Click
        lblCriterio.Text = "Documento Tipo"
        TxtCriterio.Text = "COB"
        ContenidofueCambiado = True
    End Sub

    Private Sub AbonosDeApartadosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AbonosDeApartadosToolStripMenuItem.Click
        ' Uses the same "COB" code as the Cobros item, so both menu items produce the same query.
        lblCriterio.Text = "Documento Tipo"
        TxtCriterio.Text = "COB"
        ContenidofueCambiado = True
    End Sub

    Private Sub SalidasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalidasToolStripMenuItem.Click
        lblCriterio.Text = "Documento Tipo"
        TxtCriterio.Text = "ADM"
        ContenidofueCambiado = True
    End Sub

    Private Sub NotasDeEntregaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NotasDeEntregaToolStripMenuItem.Click
        lblCriterio.Text = "Documento Tipo"
        TxtCriterio.Text = "NTE"
        ContenidofueCambiado = True
    End Sub

    Private Sub TlFiltros_Click(sender As Object, e As EventArgs) Handles TlFiltros.Click
        ' Opens the picker that matches the current criterion. Any other criterion does nothing.
        Select Case lblCriterio.Text
            Case "Cliente"

                ' The client list opens modeless, and its option text says the results are added
                ' to this form.
                ListaClientes.chkopcion.Text = "Agregar Resultados a rventasnew"
                ListaClientes.TextBox1.Focus()
                ListaClientes.Show()

            Case "Equipo"
                ' PrepararListados fills listasimple from the terminal list. On False the form is
                ' disposed instead of shown, and a message appears.
                If listasimple.PrepararListados(ListTerminalCajas) Then
                    listasimple.ShowDialog()
                Else
                    listasimple.Dispose()
                    MsgBox("¡No existen Vendedores disponibles!", vbExclamation + vbOKOnly, "Error de Datos")

                End If

            Case "Vendedor"
                ' Same flow as the terminal picker, but it is filled from ListVendedores.
                If listasimple.PrepararListados(ListVendedores) Then
                    listasimple.ShowDialog()
                Else
                    listasimple.Dispose()
                    MsgBox("¡No existen Vendedores disponibles!", vbExclamation + vbOKOnly, "Error de Datos")

                End If
        End Select


    End Sub

    Private Sub TlConsultar_Click(sender As Object, e As EventArgs) Handles TlConsultar.Click
        ' The flag is cleared before validation, so a rejected query still leaves it False.
        ' VerificarConten will not prompt again until another parameter changes.
        ContenidofueCambiado = False
        ' Each text criterion needs a value; an empty one stops the query and returns focus to the
        ' box.
        If lblCriterio.Text = "Cliente" And TxtCriterio.Text = "" Then
            MsgBox("¡Especifique el " + IDpais.ToString + " del Cliente!", vbExclamation + vbOKOnly, "Falta Criterio de Busqueda")
            TxtCriterio.Focus()
            Exit Sub
        End If

        If lblCriterio.Text = "Documento #" And TxtCriterio.Text = "" Then
            MsgBox("¡Especifique el Numero de Documento a Buscar!", vbExclamation + vbOKOnly, "Falta Criterio de Busqueda")
            TxtCriterio.Focus()
            Exit Sub
        End If

        If lblCriterio.Text = "Documento Tipo" And TxtCriterio.Text = "" Then
            MsgBox("¡Especifique el Tipo de documento a Buscar!", vbExclamation + vbOKOnly, "Tipos: FCT, NCD, NDB, COB, SAL, PAG")
            TxtCriterio.Focus()
            Exit Sub
        End If

        If lblCriterio.Text = "Vendedor" And TxtCriterio.Text = "" Then
            MsgBox("¡Especifique el Nombre del Vendedor a Buscar!", vbExclamation + vbOKOnly, "Falta Criterio de Busqueda")
            TxtCriterio.Focus()
            Exit Sub
        End If

        ' The amount must be numeric and positive. For example, "abc" becomes 0 and is rejected,
        ' while "150.5" passes. The value is only validated here and is not passed on.
        If lblCriterio.Text = "Monto Determinado" Then
            Dim BuscarDBlMontoDeterminado As Double = 0
            If IsNumeric(TxtCriterio.Text) Then BuscarDBlMontoDeterminado = CDbl(TxtCriterio.Text)
            If BuscarDBlMontoDeterminado <= 0 Then
                MsgBox("¡Especifique un monto Limite Válido para consultar!", vbExclamation + vbOKOnly, "Monto Limite incorrecto")
                TxtCriterio.Focus()
                Exit Sub
            End If
        End If

        ' Turns the type label back into a number by comparing it with OpcionesGlobalesDetalleStr.
        ' Sales text gives 1, administrative text gives 2, and any other text gives 0.
        Dim BuscarTipoDocs As Byte = 0
        If LblTipoDocs.Text = OpcionesGlobalesDetalleStr(1) Then
            BuscarTipoDocs = 1
        ElseIf LblTipoDocs.Text = OpcionesGlobalesDetalleStr(2) Then
            BuscarTipoDocs = 2
        End If

        ' All query parameters are read straight from the controls at this point, including the
        ' two fixed False flags, the currency label and the document-type number.
        CargarRepDocs(CmbUsuario.Text, CmbCaja.Text, Date1.Value, Date2.Value, CmbMoving.Text, lblCriterio.Text, False, False, Lblmoneda.Text, BuscarTipoDocs)

        ' After the load, when digital invoicing is on and Fctdicsindec is positive, warns that
        ' many contingency invoices still need to be applied on the platform.
        If UsingDigInvoice = True And Fctdicsindec > 0 Then MsgBox("¡Existen " & Fctdicsindec & " Facturas de Contingencia No registradas en la Plataforma!", vbExclamation + vbOKOnly, "Debe Abrir el documento y Aplicarlo en la Plataforma")

    End Sub

    ''' <summary>
    ''' Maps 1 and 2 to the sales and administrative labels, and any other value to the
    ''' all-documents label. The same strings set LblTipoDocs and are decoded from it in
    ''' TlConsultar, so both uses must keep them identical.
    ''' </summary>
    Public Function OpcionesGlobalesDetalleStr(ByVal nx As Byte) As String
        If nx = 1 Then
            Return "Documentos de Venta"
        ElseIf nx = 2 Then
            Return "Documentos Administrativos"
        Else
            Return "Todos los Documentos"
        End If
    End Function

    Private Sub VentasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles VentasToolStripMenuItem.Click
        ' Sets the type filter, switches to the matching tab and re-queries at once, without
        ' waiting for VerificarConten.
        LblTipoDocs.Text = OpcionesGlobalesDetalleStr(1)
        TabControl1.SelectTab(0)
        TlConsultar.PerformClick()
    End Sub

    Private Sub AdmnistrativoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AdmnistrativoToolStripMenuItem.Click
        LblTipoDocs.Text = OpcionesGlobalesDetalleStr(2)
        TabControl1.SelectTab(1)
        TlConsultar.PerformClick()
    End Sub

    Private Sub TodoToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles TodoToolStripMenuItem1.Click
        LblTipoDocs.Text = OpcionesGlobalesDetalleStr(0)
        ' The all-documents option selects tab 1, the same tab as the administrative option.
        TabControl1.SelectTab(1)
        TlConsultar.PerformClick()
    End Sub

    Private Sub ReporteDeDocumentosConIGTFToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReporteDeDocumentosConIGTFToolStripMenuItem.Click
        ' The empty-grid check is skipped here because ReportsAll reads its data by date range
        ' from the pickers.
        VerificarConten()
        Dim ReportDocIgtf As New ReportsAll
        If ReportDocIgtf.Inf_ReporteDocsIGTF(Date1.Value, Date2.Value, Lblmoneda.Text) Then
            ' CmbMoving.Tag is appended to the title; a Nothing Tag adds nothing through the &
            ' operator.
            Lreports.lbltitulor.Text = "Reporte de Documentos con IGTF " & CmbMoving.Tag
            Lreports.MdiParent = Main
            Lreports.Label1.Text = "38"
            Lreports.Show()
        Else
            MsgBox("¡No existe información para la fecha solicitada!", vbExclamation + vbOKOnly, "Reportes")
        End If

    End Sub

    Private Sub Mnuseeproductos_Click(sender As Object, e As EventArgs) Handles Mnuseeproductos.Click
        VerificarConten()
        If Db1.RowCount = 0 Then Exit Sub
        ' Builds the items report from the loaded documents. The empty first argument is passed as
        ' is.
        If Otr_ReportedeProductosAndServicesVendidosInDoc("", Lblmoneda.Text) Then
            Lreports.lbltitulor.Text = "Reporte de Items en Documentos - Todos " & CmbMoving.Tag
            Lreports.MdiParent = Main
            Lreports.Label1.Text = "39"
            Lreports.Show()
        Else
            MsgBox("¡No se encuentran los soportes para preparar el reporte solicitado!", vbExclamation + vbOKOnly, "Reportes")
        End If
    End Sub

    '-----------------------------------------------------------------------------------------------------------------------------------------
    '                                                               REPORTE DE VENTAS E INGRESOS 
    '----------------------------------------------------------------------------------------------------------------------------------------
    Private Sub MnuSeeRepdocall0_Click(sender As Object, e As EventArgs) Handles MnuSeeRepdocall0.Click
        VerificarConten()

        ' The Otr_ helper returns False when there is no data, and the shared Lreports form is
        ' configured and shown only on success.
        If Otr_ReporteVentaseIngresos(Lblmoneda.Text) Then
            Seleccionar(True)
            Lreports.lbltitulor.Text = "Reporte de Ventas, Devoluciones e Ingresos " + lblOpcione.Text.ToUpper
            Lreports.MdiParent = Main
            Lreports.Label1.Text = "40"
            Lreports.Show()
        Else
            MsgBox("¡No existe información para la fecha solicitada!", vbExclamation + vbOKOnly, "Reportes")

        End If
    End Sub

    Private Sub Tlmonea_Click(sender As Object, e As EventArgs) Handles tlmonea.Click
        ' Currency buttons change only the label and the stale flag. The data is reloaded in the
        ' new currency by the next consultation or VerificarConten call.
        Lblmoneda.Text = tlmonea.Text
        ContenidofueCambiado = True

    End Sub

    Private Sub Tlmoneb_Click(sender As Object, e As EventArgs) Handles tlmoneb.Click
        Lblmoneda.Text = tlmoneb.Text
        ContenidofueCambiado = True
    End Sub

    Private Sub Tlmonec_Click(sender As Object, e As EventArgs) Handles tlmonec.Click
        Lblmoneda.Text = tlmonec.Text
        ContenidofueCambiado = True
    End Sub

    ''' <summary>
    ''' Sets up the three currency buttons from Mone, Monex1 and Monex2, starting with the base
    ''' currency selected.
    ''' </summary>
    Public Sub InicioKitMonedas()
        tlmonea.Text = Mone.ToString
        Lblmoneda.Text = Mone.ToString
        tlmoneb.Text = Monex1.ToString
        tlmonec.Text = Monex2.ToString
        ' A secondary currency button is hidden when its code is empty or its exchange rate is 0,
        ' so no report can be requested in a currency without a rate.
        If Monex1.ToString = "" Or DevMonedaValorcambioDeCobroDBL(Monex1.ToString) = 0 Then tlmoneb.Visible = False
        If Monex2.ToString = "" Or DevMonedaValorcambioDeCobroDBL(Monex2.ToString) = 0 Then tlmonec.Visible = False

        ' The currency selector is disabled entirely when prices in another currency are not
        ' enabled.
        If PvpEnOtraMOneda = False Then Tlmonsel.Enabled = False
    End Sub

    Private Sub ReporteDeUtilidadOGananciaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReporteDeUtilidadOGananciaToolStripMenuItem.Click
        VerificarConten()

        If Otr_ReportedeUtilidad(Lblmoneda.Text) Then
            Seleccionar(True)
            Lreports.lbltitulor.Text = "Reporte de Utilidad o Ganancia " + lblOpcione.Text.ToUpper
            Lreports.MdiParent = Main
            Lreports.Label1.Text = "41"
            Lreports.Show()
        Else
            MsgBox("¡No existe información para la fecha solicitada!", vbExclamation + vbOKOnly, "Reportes")

        End If
    End Sub

    Private Sub ReporteDeDocumentosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReporteDeDocumentosToolStripMenuItem.Click
        VerificarConten()
        If Db1.Rows.Count = 0 Then Exit Sub
        ' ImpresoSi becomes True only when lblmodea reads exactly "Impreso"; any other mode gives
        ' a preview.
        Dim ImpresoSi As Boolean = False
        If lblmodea.Text = "Impreso" Then ImpresoSi = True
        ' This report goes through ImprimirAlla, while the summary reports below use ImprimirAqui.
        ImprimirAlla(rTDocto, ImpresoSi)
    End Sub

    Private Sub ReporteDeTotalGeneralYFiscalToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReporteDeTotalGeneralYFiscalToolStripMenuItem.Click
        VerificarConten()
        If Db1.Rows.Count = 0 Then Exit Sub
        Dim ImpresoSi As Boolean
        If lblmodea.Text = "Impreso" Then ImpresoSi = True
        ImprimirAqui(rTFiscal, ImpresoSi)

    End Sub

    Private Sub MinimoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MinimoToolStripMenuItem.Click
        VerificarConten()
        If Db1.Rows.Count = 0 Then Exit Sub
        Dim ImpresoSi As Boolean
        If lblmodea.Text = "Impreso" Then ImpresoSi = True
        ' The minimal summary uses the same print-or-preview choice with the rTResumeminimo
        ' layout.
        ImprimirAqui(rTResumeminimo, ImpresoSi)
    End Sub

    Private Sub EstandarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EstandarToolStripMenuItem.Click
        VerificarConten()
        If Db1.Rows.Count = 0 Then Exit Sub
        Dim ImpresoSi As Boolean
        If lblmodea.Text = "Impreso" Then ImpresoSi = True
        ImprimirAqui(rTResumelocal, ImpresoSi)
    End Sub

    '-----------------------------------------------------------------------------------------------------------------------------------------
    '                                        REPORTE DE MOVIMIENTO DE PRODUCTOS Y SERVICIOS RESUMIDO
    '----------------------------------------------------------------------------------------------------------------------------------------
    Private Sub TodoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TodoToolStripMenuItem.Click
        VerificarConten()

        ' The movement reports all put code "42" in Label1 and differ only in the helper used and
        ' its grouping argument.
        If Otr_ReportedeMovtoProdServ(Lblmoneda.Text) Then
            Seleccionar(True)
            Lreports.lbltitulor.Text = "Reporte Resumido de Movimiento de Productos y Servicios " + lblOpcione.Text.ToUpper
            Lreports.MdiParent = Main
            Lreports.Label1.Text = "42"
            Lreports.Show()
        Else
            MsgBox("¡No existe información para la fecha solicitada!", vbExclamation + vbOKOnly, "Reportes")

        End If
    End Sub


    Private Sub DepartamentosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DepartamentosToolStripMenuItem.Click
        VerificarConten()

        ' Grouping argument 1 selects departments here; the sub-department handler passes 2.
        If Otr_ReportedeMovtoProdServDepAndSub(Lblmoneda.Text, 1) Then
            Seleccionar(True)
            Lreports.lbltitulor.Text = "Reporte de Movimiento de Productos y Servicios por Departamentos " + lblOpcione.Text.ToUpper
            Lreports.MdiParent = Main
            Lreports.Label1.Text = "42"
            Lreports.Show()
        Else
            MsgBox("¡No existe información para la fecha solicitada!", vbExclamation + vbOKOnly, "Reportes")

        End If
    End Sub

    Private Sub SubDepartamentosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SubDepartamentosToolStripMenuItem.Click
        VerificarConten()

        If Otr_ReportedeMovtoProdServDepAndSub(Lblmoneda.Text, 2) Then
            Seleccionar(True)
            Lreports.lbltitulor.Text = "Reporte de Movimiento de Productos y Servicios por Sub Departamentos " + lblOpcione.Text.ToUpper
            Lreports.MdiParent = Main
            Lreports.Label1.Text = "42"
            Lreports.Show()
        Else
            MsgBox("¡No existe información para la fecha solicitada!", vbExclamation + vbOKOnly, "Reportes")

        End If
    End Sub


    Private Sub MarcasToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MarcasToolStripMenuItem.Click
        VerificarConten()

        ' tpMarca selects grouping by brand, and the classification handler passes tpClasificacion
        ' to the same helper.
        If Otr_ReportedeMovtoProdMarcasClasffi(Lblmoneda.Text, tpMarca) Then
            Seleccionar(True)
            Lreports.lbltitulor.Text = "Reporte de Movimiento de Productos y Servicios por Marcas " + lblOpcione.Text.ToUpper
            Lreports.MdiParent = Main
            Lreports.Label1.Text = "42"
            Lreports.Show()
        Else
            MsgBox("¡No existe información para la fecha solicitada!", vbExclamation + vbOKOnly, "Reportes")

        End If
    End Sub
    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        ' An open instance is closed and disposed so the dialog below starts from fresh initial
        ' data.
        If FormIsOpenYet("Rfinanciero") = True Then
            Rfinanciero.Close()
            Rfinanciero.Dispose()
        End If
        ' Dates are passed as short-date text, taken from the pickers' values.
        Rfinanciero.SetDatosIniciales("", "", Date1.Value.ToShortDateString, Date2.Value.ToShortDateString, "Reporte Financiero agrupado por documentos", 0, 0, 0, True, False)
        Rfinanciero.ShowDialog()
    End Sub

    Private Sub ClasificaciónToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ClasificaciónToolStripMenuItem.Click
        VerificarConten()

        If Otr_ReportedeMovtoProdMarcasClasffi(Lblmoneda.Text, tpClasificacion) Then
            Seleccionar(True)
            Lreports.lbltitulor.Text = "Reporte de Movimiento de Productos y Servicios por Clasificación " + lblOpcione.Text.ToUpper
            Lreports.MdiParent = Main
            Lreports.Label1.Text = "42"
            Lreports.Show()
        Else
            MsgBox("¡No existe información para la fecha solicitada!", vbExclamation + vbOKOnly, "Reportes")

        End If
    End Sub

    '-----------------------------------------------------------------------------------------------------------------------------------------
    '                                           HERRAMIENTAS PARA REHACER REPORTE
    '----------------------------------------------------------------------------------------------------------------------------------------
    Public Sub VerificarConten()
        ' Reruns the consultation when a parameter changed since the last query. TlConsultar
        ' clears the flag, so each change causes only one refresh.
        If ContenidofueCambiado = True Then
            MsgBox("¡Han sido cambiados los parametros de consulta!", vbInformation + vbOKOnly, "Actualizando contenido")
            TlConsultar.PerformClick()
        End If

    End Sub

    Private Sub RventasNew_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Applies the application's theme color to the main layout panel when the form loads.
        TableLayoutPanel6.BackColor = MyColorDordaBex
    End Sub

    Private Sub ReporteDetalladoDeTodosLosMediosDePagoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ReporteDetalladoDeTodosLosMediosDePagoToolStripMenuItem.Click
        VerificarConten()
        ' The payment-methods report takes no currency argument, unlike the other Otr_ reports
        ' here.
        If Otr_ReporteMediosPagos() Then
            Seleccionar(True)
            Lreports.lbltitulor.Text = "Todos los Medios de Pago " + lblOpcione.Text.ToUpper
            Lreports.MdiParent = Main
            Lreports.Label1.Text = "24"
            Lreports.Show()
        Else
            MsgBox("¡No existe información para la fecha solicitada!", vbExclamation + vbOKOnly, "Reportes")

        End If
    End Sub
End Class
