' Main MDI window. On load it reads the day-control row of dailydat, creating it if it is missing,
' and shows the business date, day state and exchange rate. It also starts a fiscal printer or
' payment terminal when configured and applies the lock checks. UpdateHeres is the shared
' refresher, called from Load, the clock timer, the sales menu and day opening. Its labels
' Lblestado and LblFecaja are then read back as the day state by mnuvender_Click and
' mnuabrir_Click, so those checks rely on it running first. Opening a day runs StarDayInit, then
' monthly and daily reports for the previous business date, an optional full backup and a final
' refresh.
Imports System.Data
Imports System.Data.DataTable
Imports System.Web.Script.Serialization
Imports System.Data.SqlClient
Imports System.Data.DataRow
Imports System.Security.Cryptography
Imports System.Data.OleDb
Imports System.Threading
Partial Public Class Main
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Cerrarporquesi = 1 lets the close go ahead with no prompt at all, while TipTon cancels it as
    ''' long as an operation is in progress. On a confirmed exit with a fiscal printer active, the
    ''' company is shown on the display and the printer ports are closed before the form is allowed
    ''' to close.
    ''' </summary>
    Private Sub Main_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Cerrarporquesi = 1 Then
            Exit Sub
        End If
        If TipTon Then
            MsgBox("¡No puede cerrar, hasta finalizar la operación!", MsgBoxStyle.Exclamation, "Salir del Programa")
            e.Cancel = True
            Exit Sub
        End If
        Dim opt As String
        ' The MsgBoxResult is kept in a String, and the comparison with vbYes relies on VB's
        ' implicit conversion between the two.
        opt = MsgBox("¿Desea Salir del Programa?", MsgBoxStyle.Question + vbYesNo, "Cerrar Programa")
        If opt = vbYes Then
            If Pfiscal = True Then
                DisplayLCD(IDpais.ToString + " " + RifEmpresa.ToString, NombreEmpresa.ToString)
                Dim Cierres As New Fiscales
                Cierres.Set_CerrarPuertos(ImpFact.ToString)
            End If
            e.Cancel = False
        Else
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' The menu caption becomes "Acerca de.." when Ltrue is True or LdemoX equals 2; in every other
    ''' case it offers activation.
    ''' </summary>
    Friend Sub Check_()
        If Ltrue = True Or LdemoX = 2 Then
            mnuactivarSofware.Text = "Acerca de.."
        Else
            mnuactivarSofware.Text = "Activar Programa"
        End If
    End Sub

    ''' <summary>
    ''' Order matters here: labels and colours come first, then the dailydat refresh, then the
    ''' splash is closed. The lock checks run before the fiscal printer, payment terminal and
    ''' company dialog are started.
    ''' </summary>
    Private Sub Main_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LBLSUC.Text = ""
        Panel1.BackColor = MyColorDordaBex
        MainMenu1.BackColor = MyColorDordaBex

        lblhora.Text = Format(TimeOfDay, "hh:mm tt")
        Lblfecat.Text = Today.Date
        MyFondoImagen()
        UpdateHeres()
        Refresh()
        Check_()
        ' When the MySQL path ends at the bare "\MySQL\" folder, the text returned by
        ' ApropiateMysqlVersions is appended. mnusavedcopy_Click looks for mysqldump.exe directly
        ' under this path.
        If Strings.Right(RutaMysqlS.ToString, 7) = "\MySQL\" Then
            RutaMysqlS.Append(ApropiateMysqlVersions(RutaMysqlS.ToString))
        End If
        splash.Close()
        splash.Dispose()
        HideLMenus(False)
        ' A failed route check locks the system; a passing one unlocks it and runs
        ' VerificarModulos. LoclAllSystesms then locks again regardless of the earlier result.
        If VerificarPermisosdeRutasyRed() = True Then
            DeteneryBloquear(False)
            VerificarModulos()
        Else
            DeteneryBloquear(True)
        End If
        If LoclAllSystesms = True Then
            DeteneryBloquear(True)
        End If
        ' A printer name whose first 16 characters are "Impresora Fiscal" marks a fiscal printer.
        ' Pfiscal is set so that Main_FormClosing later closes its ports.
        If Strings.Left(ImpFact.ToString, 16) = "Impresora Fiscal" Then
            Dim Inicia As New Fiscales()
            Inicia.Set_IniciaPF(ImpFact.ToString)
            Pfiscal = True
        End If
        Cobremos()
        If StartEmpresa = True Then
            EmpresaS.ShowDialog()
        End If
        IniciaFlagData()
        ' The payment terminal protocol is initialised only when ModVpos is set and YesVpos is
        ' positive.
        If ModVpos <> Nothing Then
            If YesVpos > 0 Then
                Dim Iniciac As New MchSePotocols
                Iniciac.Iniciar_Configuraciones(YesVpos)
            End If
        End If
        Tlmain.Visible = False
        Tlmain.BackColor = MyColorDordaBex
        If PermitirMenuTactil = True Then
            Tlmain.Visible = True
        End If

        DisplayLCD(" Ver. " & "1.1.18", "Sistemas DordaBex - Clinicas ")

        Text = "Sistemas DordaBex - Clinicas " & " Ver. " & " " & "1.1.18" & "  " & Strings.Left(NombreEmpresa.ToString, 70) & ".. Usuario: (" & OperadorDiariodeTurno & ").."

        ' The news report runs when NotAliniciar is True or Ltrue is False.
        If NotAliniciar = True Or Ltrue = False Then
            Dim Inic As New Espreports
            Inic.RepNoticiasfind()
        End If

    End Sub

    ''' <summary>
    ''' Arms TMRENVOCA with Tag 150 and a 100 ms interval and shows the current company.
    ''' tmrtime_Tick hides lblconfiguration once TMRENVOCA has been disabled again, unless
    ''' soy_sucursal is set.
    ''' </summary>
    Friend Sub IniciaFlagData()
        TMRENVOCA.Tag = 150
        lblconfiguration.Text = "Empresa Actual: " & Strings.Left(fantasia.ToString, 80)
        TMRENVOCA.Interval = 100
        TMRENVOCA.Enabled = True
    End Sub

    ''' <summary>
    ''' Rereads the day-control row and turns it into the state, business date and rate labels plus
    ''' the open/close menu enablement. Nothing happens when ConectaLe fails.
    ''' </summary>
    Friend Sub UpdateHeres()
        If ConectaLe(Ser_localHost, UserDordaBexRoot, PassDordaBexRoot, DBGlobal) Then
            MyData = New DataTable
            MyCommand.Connection = CoN
            ' The row with ddecovi = 10 is the only one this form reads as the day-control record.
            MyCommand.CommandText = "select * FROM dailydat where ddecovi=" & 10 & ";"
            MyAdapter.SelectCommand = MyCommand

            Try
                MyAdapter.Fill(MyData)
                ' AndAlso makes Fixstartday insert only when the first fill found nothing. The
                ' second Fill then loads the new row into the same table.
                If MyData.Rows.Count = 0 AndAlso Fixstartday() Then MyAdapter.Fill(MyData)
                If MyData.Rows.Count > 0 Then
                    ' The dotros column is kept in lblhora.Tag rather than displayed.
                    lblhora.Tag = Trim(MyData.Rows(0).Item("dotros").ToString)
                    Dim Mstati As String
                    Mstati = "Iniciado"

                    ' Only destadodia = 1 means "Finalizado". Any other value, including empty
                    ' text (which Val turns into 0), leaves "Iniciado".
                    If Val(MyData.Rows(0).Item("destadodia").ToString) = 1 Then
                        Mstati = "Finalizado"
                    End If
                    Lblestado.Text = Mstati
                    LblFecaja.Text = FechaFormatedCustomFromYMD(MyData.Rows(0).Item("dfecha1").ToString)


                    ' The rate labels are filled only for a positive Vmonexa1 and are cleared
                    ' otherwise.
                    If Vmonexa1 > 0 Then
                        LblVtasades.Text = "Tasa Cambio " & Mone.ToString
                        LblTasaMain.Text = My_Formati(Vmonexa1, decTot, 1)

                    Else
                        LblVtasades.Text = ""
                        LblTasaMain.Text = ""
                    End If

                End If

                ' If no row could be read, Lblestado keeps whatever text it had before, and the
                ' menus follow that previous state.
                If Lblestado.Text = "Iniciado" Then
                    mnuabrir.Enabled = False
                    mnucerrar.Enabled = True
                Else
                    mnuabrir.Enabled = True
                    mnucerrar.Enabled = False
                End If


            Catch ex As Exception
                ' Error 5 shows a connection message and returns, keeping the program alive. Error
                ' 13 (type mismatch) points to the regional date format. Every error other than 5
                ' ends the whole application through End.
                CN_Close(CoN)
                If Err.Number = 5 Then
                    MsgBox("¡Error en la conexión de Base de Datos" & vbCrLf + Err.Description, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Error de MySQL Nro. " & Err.Number)
                    Exit Sub
                Else
                    If Err.Number = 13 Then
                        MsgBox("¡La Configuración de Region de Fecha en el Sistema Operativo es incorrecta" & vbCrLf & "¡Debe Personalizar la Fecha en Formato (dd/MM/yyyy)", MsgBoxStyle.Critical, "Configuración Regional de Fecha")
                    Else
                        MsgBox("¡Ha ocurrido un Error grave en la estructura básica de la Base de Datos!" & vbCrLf + Err.Description, MsgBoxStyle.Critical + MsgBoxStyle.SystemModal, "Error de MySQL Nro. " & Err.Number)
                    End If
                End If
                End
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Creates the missing day-control row with state 0 and today's date in year-month-day form. If
    ''' that insert is not accepted, it retries once with a fixed fallback date. It returns True
    ''' when either CrearVarios call returned True.
    ''' </summary>
    Private Function Fixstartday() As Boolean
        Dim Fecha As String
        Dim state As Integer
        Fecha = Today.Date
        state = 0
        Dim Thow As Boolean
        Thow = False
        If CrearVarios("INSERT INTO dailydat(ddecovi,destadodia,dfecha1,dstranscc,dotros) VALUES(10," & state & ",'" & FechaFormatedYMD(Fecha) & "','',''" & ");", 0) = True Then
            Thow = True
        Else
            Thow = CrearVarios("INSERT INTO dailydat(ddecovi,destadodia,dfecha1,dstranscc,dotros) VALUES(10," & 0 & ",'" & "2019/12/31" & "','','');", 0)
        End If
        Return Thow
    End Function

    Private Sub mnusalir_Click(sender As Object, e As EventArgs) Handles mnusalir.Click
        Close()
    End Sub

    ''' <summary>
    ''' Branch installations are refused. When the cash menu is visible, access goes through
    ''' Seguro(6); otherwise ConfRut opens directly.
    ''' </summary>
    Private Sub DatosDelServidorToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles DatosDelServidorToolStripMenuItem.Click
        If TipTon Then
            Exit Sub
        End If
        If soy_sucursal Then
            MsgBox("¡Función deshabilitada en sucursales!", MsgBoxStyle.Critical, "Función Deshabilitada en Sucrusales")

        ElseIf mnucaja.Visible = True Then

            Seguro(6, "")
        Else
            ConfRut.ShowDialog()

        End If
    End Sub

    Private Sub UsuariosToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles UsuariosToolStripMenuItem.Click
        Seguro(3, "")
    End Sub

    ''' <summary>
    ''' Actuakli counts ticks and resets only after a refresh. Past 9 ticks it keeps checking on
    ''' every tick until the clock text matches one of the listed minutes. Because the format is
    ''' 12-hour "hh:mm", "01:01" matches both 1:01 AM and 1:01 PM.
    ''' </summary>
    Private Sub tmrtime_Tick(sender As Object, e As EventArgs) Handles tmrtime.Tick
        lblhora.Text = Format(TimeOfDay, "hh:mm tt")
        Lblfecat.Text = Today.Date
        Actuakli += 1
        If Actuakli >= 9 Then
            If Strings.Left(lblhora.Text, 5) = "09:27" Or Strings.Left(lblhora.Text, 5) = "12:01" Or Strings.Left(lblhora.Text, 5) = "12:02" Or Strings.Left(lblhora.Text, 5) = "12:05" Or Strings.Left(lblhora.Text, 5) = "01:01" Or Strings.Left(lblhora.Text, 5) = "04:01" Then
                UpdateHeres()
                Actuakli = 0
            End If
        End If
        If lblconfiguration.Visible = True And TMRENVOCA.Enabled = False And Not soy_sucursal Then
            lblconfiguration.Visible = False
        End If
    End Sub

    Private Sub mnuparametros_Click(sender As Object, e As EventArgs) Handles mnuparametros.Click
        If soy_sucursal Then
            MsgBox("¡Función deshabilitada en sucursales!", MsgBoxStyle.Critical, "Función Deshabilitada en Sucrusales")
            Exit Sub
        End If

        ' OpenForms includes Main itself, so a count above 1 means some other window is still
        ' open.
        Dim openconfig As Short
        openconfig = Val(My.Application.OpenForms.Count)
        If openconfig > 1 Then
            MsgBox("¡Debe cerrar todas las ventanas Abiertas antes de Ingresar a Configuración!", MsgBoxStyle.Exclamation, "Configuración")
        Else
            Seguro(1, "Configuración general")
            ' HrespA is set by Seguro and must be read right after it; False means access was
            ' denied.
            If HrespA = False Then
                Exit Sub
            End If
            Setup.MdiParent = Me
            Setup.Show()
        End If
    End Sub

    Private Sub mnubuscaproductos_Click(sender As Object, e As EventArgs) Handles mnubuscaproductos.Click
        Busqueda.lblllamada.Text = "General"
        Busqueda.TlAdd.Enabled = False
        Busqueda.MdiParent = Me
        Busqueda.TextBox1.Focus()
        Busqueda.Show()
    End Sub


    Private Sub mnusavedcopy_Click(sender As Object, e As EventArgs) Handles mnusavedcopy.Click
        ' The backup needs mysqldump.exe directly inside RutaMysqlS, which is why Main_Load may
        ' append the versioned subfolder.
        If My.Computer.FileSystem.FileExists(RutaMysqlS.ToString & "mysqldump.exe") = False Then
            MsgBox("¡No existe Acceso a la Carpeta de MySQL Server para realizar copias de seguridad!",
            MsgBoxStyle.Critical,
            "Verifique la ruta de MySQL Server en este equipo")
            MsgBox("¡Ingrese a: Datos del servidor y asegurese de que la ruta de MySQL Server esté Correcta!",
                   MsgBoxStyle.Critical, "Problemas con la Ruta INEXISTENTE del Servidor")
        Else
            Seguro(64, "")
            If HrespA = False Then
                Exit Sub
            End If
            backup.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Selling needs operators on shift, a refreshed day state, and a day that is not finalised.
    ''' </summary>
    Private Sub mnuvender_Click(sender As Object, e As EventArgs) Handles mnuvender.Click
        Dim Reqd As Boolean
        Reqd = (VerificarOperadoresEnTurno())
        If Reqd = False Then
            Exit Sub
        End If
        UpdateHeres()
        ' If the window caption is the demo caption but the company is not "DEMO", the program
        ' shows activation messages and terminates.
        If Text = "Demo - Sistemas DordaBex" And NombreEmpresa.ToString <> "DEMO" Then
            MsgBox("¡Se ha Detectado un Intento de Fraude!" & vbCrLf & "¡Debe Activar el Programa, para poder Utilizarlo!" _
                   , MsgBoxStyle.Critical, "Activar Producto")
            End
        End If

        ' A business date later than today only produces a warning; the sale window still opens.
        If CDate(LblFecaja.Text) > Today.Date Then
            MsgBox("La fecha del programa es: " & LblFecaja.Text & vbCrLf & "Fecha de computador: " & Today.Date & vbCrLf & "¡No se ha finalizado el dia!" & vbCrLf & "fecha de ventas incorrecta",
                   MsgBoxStyle.Exclamation, "No se ha finalizado el dia")
        End If
        ' A finalised day blocks sales. The labels are refreshed again before returning.
        If Lblestado.Text = "Finalizado" Then
            MsgBox("Día Finalizado, Inicie el día", MsgBoxStyle.Information, "Denegado el Acceso")
            UpdateHeres()
            Exit Sub
        End If
        ventas.Text = "Ventas"
        ventas.ProcesarVentaFacturarToolStripMenuItem.Text = "Procesar venta (Facturar)"
        ventas.MdiParent = Me
        ventas.Show()
    End Sub

    ''' <summary>
    ''' Starting a day is refused for branches, remote companies, users without claveBeginDay, or
    ''' while other windows are open.
    ''' </summary>
    Private Sub mnuabrir_Click(sender As Object, e As EventArgs) Handles mnuabrir.Click
        If soy_sucursal Then
            MsgBox("¡Función deshabilitada en sucursales!", MsgBoxStyle.Critical, "Función Deshabilitada en Sucrusales")
            Exit Sub
        End If
        If WhereIam Then
            MsgBox("¡Función deshabilitada para Empresa Remota!", MsgBoxStyle.Critical, "No permitido para: " + Ser_localHost)
            Exit Sub
        End If
        UpdateHeres()
        Dim openaux As Short
        openaux = Val(My.Application.OpenForms.Count)
        If openaux > 1 Then
            MsgBox("¡Debe cerrar todas las ventanas Abiertas antes de Iniciar el día!", MsgBoxStyle.Exclamation, "Preparando día")
            Exit Sub
        End If
        If claveBeginDay = False Then
            MsgBox("Función no permitida para: [" & YoSoy & "]",
            MsgBoxStyle.Exclamation, "Acceso limitado")
            Exit Sub
        End If
        ' Only a business date earlier than today passes. A later date means the PC clock is
        ' behind, and an equal date means the day already exists. For example, a label holding
        ' yesterday continues with Diaiter set to yesterday.
        If CDate(eformatTime(LblFecaja.Text)) > Today.Date Then
            MsgBox("No puede Inicar el día  " & Today.Date.ToString("dd/MM/yyyy") & "  ¡Este día es anterior a: " & LblFecaja.Text & vbCrLf + "Verifique la fecha de su computador antes de Iniciar el Día",
                   MsgBoxStyle.Critical, "Error de inicio de día")
            Exit Sub
        ElseIf CDate(eformatTime(LblFecaja.Text)) = Today.Date Then
            MsgBox("No puede iniciar el día  " & Today.Date.ToString("dd/MM/yyyy") & "  ¡Este día ya existe!",
                   MsgBoxStyle.Critical, "Error de apertura de Caja")
            Exit Sub
        End If

        Dim auxry As Integer = 0
        ' Diaiter is the previous business date, and every report below is keyed on it, not on
        ' today.
        Dim Diaiter As DateTime = CDate(eformatTime(LblFecaja.Text))
        Dim DiaIterTmp As DateTime = Today.Date
        If EnvMail = True And EnvMail1 = True Then
            Dim EnvRepor As New Espreports
            EnvRepor.PrepararElCorreoaEnviar(True)
        End If

        Dim Reqd As Boolean
        ' StarDayInit runs before any report. If it fails, the method exits while the form is
        ' still enabled.
        Reqd = (StarDayInit(Today.Date))
        If Reqd = False Then
            MsgBox("Imposible Iniciar el dia", MsgBoxStyle.Exclamation, "Error al ejecutar el Inicio")
            Exit Sub
        End If
        ' The form stays disabled during the batch and is re-enabled only at the end of the
        ' method.
        Me.Enabled = False

        MsgBox("¡Por favor, Espere un poquito mientras el sistema Inicia el día y prepara todos los procesos", MsgBoxStyle.Information, "Tenga un poquito de paciencia")
        'Iniciar productos y servicios
        Dim copiaCompletaHoy As Boolean
        copiaCompletaHoy = False
        Dim xcount As Short
        ' A month change triggers the month-end reports keyed "MM-yyyy" of the previous date;
        ' month 3, for example, gives "03-" followed by the year. xcount counts the successful
        ' steps, at most 8. The services report is not counted.
        If Diaiter.Month <> Today.Month Then
            If ReportePorDepartamento(Diaiter.Month.ToString("00") + "-" & Diaiter.Year, 0) Then
                xcount += 1
            End If
            If ReportePorDepartamento(Diaiter.Month.ToString("00") + "-" & Diaiter.Year, 1) Then
                xcount += 1
            End If
            If ReportePorDepartamento(Diaiter.Month.ToString("00") + "-" & Diaiter.Year, 2) Then
                xcount += 1
            End If
            If ReportePorDepartamento(Diaiter.Month.ToString("00") + "-" & Diaiter.Year, 3) Then
                xcount += 1
            End If
            ' Production, management and monthly inventory reset run only if the inventory report
            ' succeeds, so a failure there skips all three.
            If ReportedeInventarios(Diaiter.Month.ToString("00") + "-" & Diaiter.Year, False) Then
                ReportedeServicios(Diaiter.Month.ToString("00") + "-" & Diaiter.Year)
                If ReportedeProduccionInventarios(Diaiter.Month.ToString("00") + "-" & Diaiter.Year) Then
                    xcount += 1
                End If
                If ReporteGerencialInventarioAll(Diaiter.Month.ToString("00") + "-" & Diaiter.Year) Then
                    xcount += 1
                End If
                If IniciarInventarioyServiciosMensual() Then

                    xcount += 1
                End If
            End If

            ' Transfers are reset for the month only after their report succeeds.
            If ReportedeTrasladosRecibido(Diaiter.Month.ToString("00") + "-" & Diaiter.Year) Then
                If IniciarTrasladosRecibidosMensual() Then
                    xcount += 1
                End If
            End If

            If xcount > 0 Then
                MsgBox("¡Se ha Preparado (" & xcount & ") del mes satisfactoriamente!", MsgBoxStyle.Information, "Informes mensuales")

            End If
            ' A full backup is scheduled only on a month change with NBackFullYesHere1 set.
            If NBackFullYesHere1 = True Then
                copiaCompletaHoy = True
            End If
        End If

        ' Daily reports use the key "dd-MM-yyyy" of the previous business date, with zero-padded
        ' day and month.
        If ReportePorDepartDiario(Diaiter.Day.ToString("00") + "-" + Diaiter.Month.ToString("00") + "-" & Diaiter.Year, 0) Then
            auxry += 1
        End If
        If ReportePorDepartDiario(Diaiter.Day.ToString("00") + "-" + Diaiter.Month.ToString("00") + "-" & Diaiter.Year, 3) Then
            auxry += 1
        End If
        If ReportePorDepartDiario(Diaiter.Day.ToString("00") + "-" + Diaiter.Month.ToString("00") + "-" & Diaiter.Year, 1) Then
            auxry += 1
        End If

        If ReportePorDepartDiario(Diaiter.Day.ToString("00") + "-" + Diaiter.Month.ToString("00") + "-" & Diaiter.Year, 2) Then
            auxry += 1
        End If
        If ImageFlashInventoryToday(Diaiter.Day.ToString("00") + "-" + Diaiter.Month.ToString("00") + "-" & Diaiter.Year, True) Then
            auxry += 1
        End If
        If ReporteDevueltos_ProductosVendidosDiario(Diaiter.Day.ToString("00") + "-" + Diaiter.Month.ToString("00") + "-" & Diaiter.Year) Then
            auxry += 1
        End If
        If ReporteDevueltos_ServiciosVendidosDiario(Diaiter.Day.ToString("00") + "-" + Diaiter.Month.ToString("00") + "-" & Diaiter.Year) Then
            auxry += 1
        End If
        If ReportedeServiciosVendidosDiario(Diaiter.Day.ToString("00") + "-" + Diaiter.Month.ToString("00") + "-" & Diaiter.Year) Then
            auxry += 1
        End If
        ' The day's product and service start snapshot is taken only when the products-sold report
        ' succeeds. A failure is logged through Errores_locales.
        If ReportedeProductosVendidosDiario(Diaiter.Day.ToString("00") + "-" + Diaiter.Month.ToString("00") + "-" & Diaiter.Year) Then
            If IniciarProductosyServiciosHoy() = False Then
                Errores_locales(Err.Number, "No almacenó la Información de Inicio de productos", "Generando reporte de inventario de vendido hoy")
            End If
        End If
        ' Operators are paused when OperaStar is set, so each new day begins with them paused.
        If OperaStar Then
            PausarTodosLosOperadores()
        End If
        ' Only for the Vzla country code: pending delivery orders are counted. Any count above 0
        ' warns, and 200 or more also locks the system.
        If MyCodeCountry = CodigosPaises.Vzla Then
            Dim OrdenesXFact As Object
            OrdenesXFact = ListarOrdenesEntregaPorFacturar()

            If OrdenesXFact > 0 Then
                MessageBox.Show("Existen " & OrdenesXFact & " Documentos pendientes por facturar, Recuerde que debe procesar la facturación de las Ordenes de Entrega antes del fin de mes a fin de evitar reportar tal caso en el informe de auditoría fiscal", "Existen " & OrdenesXFact & " Documentos por Facturar en espera", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                If OrdenesXFact >= 200 Then

                    MessageBox.Show("¡El Sistema se bloqueará por haber alcanzado el limite de documentos por facturar enviados a auditoría!", "Existen " & OrdenesXFact & " Documentos por Facturar en espera", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    DeteneryBloquear(True)
                End If
            End If
        End If
        ' The backup dialog is preset with RutaBackup, with a trailing backslash added when
        ' missing. Restore is disabled so that only a copy can be started.
        If copiaCompletaHoy = True Then
            MsgBox("¡Hoy corresponde realizar una copia de seguridad completa!", MsgBoxStyle.Information, "Copia de Seguridad Automatica")

            backup.Tx2.Text = RutaBackup.ToString
            If Strings.Right(backup.Tx2.Text, 1) <> "\" Then
                backup.Tx2.Text += "\"
            End If
            backup.rbrestaura.Enabled = False
            backup.BtnIniciar.Enabled = True
            backup.ShowDialog()
            Thread.Sleep(1000)
        End If

        ' The final UpdateHeres reads the new day row, which switches the menus so that opening is
        ' disabled and closing enabled, before MakeAccionBackup runs and the form is re-enabled.
        DisplayLCD(NombreEmpresa.ToString, "** Dia Iniciado **")
        UpdateHeres()
        MakeAccionBackup("", DBGlobal, RifEmpresa.ToString)
        Me.Enabled = True
        Exit Sub
    End Sub


End Class
