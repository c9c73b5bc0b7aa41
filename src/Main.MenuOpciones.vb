' Menu handlers of the main MDI window, each of which checks conditions before opening a form or
' running a function. Most follow one pattern: refuse with a message when soy_sucursal, WhereIam
' or TipTon is set, or when more than one form is open, then call Seguro with a numeric code and,
' if the handler goes on, read HrespA to decide whether to continue. Non-modal forms become MDI
' children by setting MdiParent to Me before Show, while configuration and selection forms open
' modally with ShowDialog. The end-of-day handler is the longest path: it checks the state shown
' in Lblestado and LblFecaja, asks for confirmation, can print a Z closing, send mail and print
' the day's sales report, and then writes the finished flag to dailydat. HrespA is shared state
' written by Seguro, so each handler reads it right after its own Seguro call.
Partial Public Class Main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Finishes the working day. Each guard shows a message and exits, so destadodia is written
    ''' only after every check, the user's confirmation and, when claveendday is set, the Seguro
    ''' authorization have all passed.
    ''' </summary>
    Private Sub mnucerrar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnucerrar.Click
        Dim opcione As String
        If soy_sucursal Then
            MsgBox("¡Función deshabilitada en sucursales!", MsgBoxStyle.Critical, "Función Deshabilitada en Sucursales")
            Exit Sub
        End If
        If WhereIam = True Then
            MsgBox("¡Función deshabilitada para Empresa Remota!", MsgBoxStyle.Critical, "No permitido para: " & Ser_localHost)
            Exit Sub
        End If
        UpdateHeres()
        ' OpenForms.Count includes Main itself, so any value above 1 means another window is still
        ' open. For example, Main plus one open report gives 2, and the day cannot be finished.
        Dim cercanear As Short = Val(My.Application.OpenForms.Count)
        If cercanear > 1 Then
            MsgBox("¡Debe cerrar todas las ventanas Abiertas antes de Finalizar el día y ademas detener las operaciones en todos los demas equipos de la Red!", MsgBoxStyle.Exclamation, "Finalizando el día")
            Exit Sub
        End If
        CONF_LOCAL_OPEN()
        ' claveBeginDay is read right after CONF_LOCAL_OPEN runs and acts as this machine's
        ' permission to close the day; YoSoy only names the machine in the refusal text.
        If claveBeginDay = False Then
            MsgBox("Función no permitida para este Equipo [" & YoSoy & "]" & vbCrLf & "Si desea cambiar este atributo ingrese en configuración y cambie los parametros que afecta a este equipo", MsgBoxStyle.Exclamation, "Acceso limitado")
            Exit Sub
        End If
        UpdateHeres()
        ' The "Finalizado" text in Lblestado is the marker for a closed day; the order-return
        ' handler tests the same text to refuse work.
        If Lblestado.Text = "Finalizado" Then
            MsgBox("El día ya está finalizado", MsgBoxStyle.Critical, "Error de Inicio de Día")
            Exit Sub
        End If
        ' When the program date equals today's date in dd/MM/yyyy, this only warns that the day
        ' cannot be started again until tomorrow. It does not exit, and the confirmation below
        ' still decides.
        If LblFecaja.Text = Today.Date.ToString("dd/MM/yyyy") Then
            MsgBox("La fecha del programa es: " & LblFecaja.Text & vbCrLf & "Fecha de computador: " & Today.Date & vbCrLf & "Si Finaliza el día no podrá iniciarlo hasta mañana", MsgBoxStyle.Critical, "Finalizar día")
        End If
        opcione = MsgBox("¿Confirme que desea Finalizar el día  " & LblFecaja.Text & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Finalizar dia")
        If opcione = vbNo Then
            Exit Sub
        End If
        ' HrespA is cleared before Seguro(76) so that only a grant made by this call lets the
        ' closing continue. Without the reset, a True left by an earlier Seguro call would skip
        ' the authorization.
        If claveendday Then
            HrespA = False
            Seguro(76, "")
            If HrespA = False Then
                Exit Sub
            End If
        End If
        ' The LCD shows the closing message here, before the Z report, the mail and the database
        ' update, so it appears even if the update below fails.
        DisplayLCD(" Dia Terminado", NombreEmpresa.ToString)


        ' A Z closing is offered only when a fiscal printer is configured. A False from
        ' Set_CierreZ is reported, but the day is still closed.
        If Pfiscal = True Then
            opcione = MsgBox("¿Desea imprimir un CIERRE Z?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Cierre Fiscal")
            If opcione = vbYes Then
                Dim cierrez As New Fiscales
                If cierrez.Set_CierreZ(ImpFact.ToString) = False Then
                    MsgBox("¡No se ha recibido respuesta desde la Impresora fiscal!", MsgBoxStyle.Critical, "Imposible determinar la respuesta de la impresora")
                End If
            End If
        End If
        ' Mail is prepared only when both EnvMail and EnvMail2 are True.
        If EnvMail = True And EnvMail2 = True Then
            Dim Envi As New Espreports
            Envi.PrepararElCorreoaEnviar(True)
        End If
        ' The sales report form is preset to the "HOY" range for the program date, with the date
        ' pickers disabled. The total report is triggered through PerformClick on its menu item,
        ' and only when CargarRepDocs returns True.
        If impfindia = True Then
            RventasNew.Date1.Enabled = False : RventasNew.Date2.Enabled = False : RventasNew.CmbMoving.Enabled = True
            RventasNew.CmbMoving.Text = "HOY"
            RventasNew.lblCriterio.Text = "Todos"
            RventasNew.lblOpcione.Text = RventasNew.lblOpcione.Tag & " " & "De " & RventasNew.CmbMoving.Text & " (" & LblFecaja.Text & ")"
            If RventasNew.CargarRepDocs("Todos", "", LblFecaja.Text, LblFecaja.Text, "HOY", "Todos", True, False, Mone.ToString, 0) = True Then
                RventasNew.ReporteDeTotalGeneralYFiscalToolStripMenuItem.PerformClick()
            End If
        End If
        ' The same date is passed as both bounds, so the check covers the single day being closed.
        ChcekMark_Abuse(LblFecaja.Text, LblFecaja.Text)
        ' The day is marked finished by setting destadodia to 1 in the dailydat row where ddecovi
        ' is 10. The LCD update, the final tasks and the success message depend on CrearVarios
        ' returning True.
        If CrearVarios("UPDATE dailydat SET destadodia=1 where ddecovi=10;", 0) = True Then
            UpdateHeres()
            DisplayLCD(NombreEmpresa.ToString, "** Dia Finalizado **")
            ' The final tasks run only when lblhora.Tag holds the exact string "1c".
            If lblhora.Tag = "1c" Then
                EjecutarTareasFinales()
            End If
            MsgBox("Dia Finalizado Satisfactoriamente", MsgBoxStyle.Information, "Día finalizado")
        End If
    End Sub
    ''' <summary>
    ''' Orders open only when VerificarOperadoresEnTurno returns True.
    ''' </summary>
    Private Sub PedidosToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PedidosToolStripMenuItem.Click
        If Not VerificarOperadoresEnTurno() Then
            Exit Sub
        End If
        Pedidos.MdiParent = Me
        Pedidos.Show()
    End Sub
    Private Sub SelecciónDeEmpresaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelecciónDeEmpresaToolStripMenuItem.Click
        ' In remote mode both messages are shown and the handler exits, so a company change is
        ' never reached while WhereIam is True.
        If WhereIam = True Then
            MsgBox("¡Función deshabilitada para Empresa Remota!", MsgBoxStyle.Critical, "No permitido para: " & Ser_localHost)
        End If
        If WhereIam = True Then
            MsgBox("¡Si desea Finalizar la Conexión con Empresa Remota debe cerrar el programa!", MsgBoxStyle.Information, "No permitido para: " & Ser_localHost)
            Exit Sub
        End If
        If Legaliza() = False Then
            Exit Sub
        End If
        ' The company form opens only when Main is the sole open form and Legaliza has passed.
        Dim cercanear As Short = Val(My.Application.OpenForms.Count)
        If cercanear > 1 Then
            MsgBox("¡Debe cerrar todas las ventanas abiertas antes de cambiar de empresa!", MsgBoxStyle.Exclamation, "Cambio de Empresa")
        Else
            EmpresaS.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' One menu item serves two purposes: when its text reads "Acerca de.." it shows the about box,
    ''' otherwise it opens the activation form, but only if Working_Local returns True.
    ''' </summary>
    Private Sub mnuactivarSofware_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuactivarSofware.Click
        If soy_sucursal Then
            MsgBox("¡Función deshabilitada en sucursales!", MsgBoxStyle.Critical, "Función Deshabilitada en Sucrusales")
            Exit Sub
        End If
        If WhereIam = True Then
            MsgBox("¡Función deshabilitada para Empresa Remota!", MsgBoxStyle.Critical, "No permitido para: " & Ser_localHost)
            Exit Sub
        End If
        If mnuactivarSofware.Text = "Acerca de.." Then
            about.ShowDialog()
        Else
            If Working_Local() = False Then
                MsgBox("¡Este programa debe Ejecutarse como Administrador!", MsgBoxStyle.Exclamation, "Permisos denegados")
            Else
                RperoMain.ShowDialog()
            End If
        End If
    End Sub
    Private Sub mnuprovee_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Seguro code 7 also guards payables to suppliers. The suppliers form opens only if Seguro
        ' leaves HrespA True.
        Seguro(7, "Ingreso a ficha de proveedores")
        If HrespA = False Then Exit Sub
        proveedor.MdiParent = Me
        proveedor.Show()
    End Sub
    Private Sub mnucomisiones_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnucomisiones.Click
        ' TipTon blocks this and the other administrative menus while an advanced function is in
        ' use.
        If TipTon Then
            MsgBox("¡Hay una función avanzada en Uso!", MsgBoxStyle.Exclamation, "Ejecución Administrativa")
        Else
            Seguro(18, "")
        End If
    End Sub
    Private Sub mnufiscal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnufiscal.Click
        ' The fiscal console needs a fiscal printer and the same Seguro code 76 used to authorize
        ' the end of day.
        If Not Pfiscal Then
            MsgBox("¡Función no disponible sin impresora Fiscal!", MsgBoxStyle.Exclamation, "Impresora Fiscal")
            Exit Sub
        End If
        Seguro(76, "Acceso a consola de Impresoras fiscales")
        If HrespA = False Then Exit Sub
        FiscalInf.ShowDialog()
    End Sub
    Private Sub mnudetalles_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnudetalles.Click
        Seguro(37, "Históricos Reportes")
        If HrespA = False Then Exit Sub
        Reportes.MdiParent = Me
        Reportes.Show()
    End Sub
    Private Sub mnudatabase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnudatabase.Click
        If TipTon Then
            MsgBox("¡Hay una función avanzada en Uso!", MsgBoxStyle.Exclamation, "Ejecución Administrativa")
            Exit Sub
        End If
        If Legaliza() = False Then
            Exit Sub
        End If
        Seguro(27, "")
    End Sub
    Private Sub mnucalculadora_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnucalculadora.Click
        ' Any exception from launching the calculator is swallowed, so a failed launch gives no
        ' message.
        Try
            Call Shell("Calc.exe", vbMinimizedFocus)
        Catch ex As Exception
        End Try
    End Sub
    Private Sub BuscarClientesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnubuscaclientes.Click
        If TipTon Then
            MsgBox("¡Hay una función avanzada en Uso!", MsgBoxStyle.Exclamation, "Ejecución Administrativa")
        Else
            ' The option text tells the shared list form that it lists clients; the patients
            ' handler reuses the same form with other texts.
            ListaClientes.chkopcion.Text = "Listado de clientes"
            ListaClientes.MdiParent = Me
            ListaClientes.TextBox1.Focus()
            ListaClientes.Show()
        End If
    End Sub
    Private Sub mnucotiza_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnucotiza.Click
        Seguro(23, "Cotizaciones y Presupuestos")
        If HrespA = False Then Exit Sub
        Presupuestos.MdiParent = Me
        Presupuestos.Show()
    End Sub
    Private Sub mnucheqdep_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnucheqdep.Click
        Seguro(53, "Bancos, Cuentas y Conciliaciones")
    End Sub
    Private Sub mnusendcorreo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnusendcorreo.Click
        enviarcorreo.ShowDialog()
    End Sub
    Private Sub mnuetiquetas22_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuetiquetas22.Click
        Etiquet.MdiParent = Me
        Etiquet.Show()
    End Sub
    Private Sub CToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CToolStripMenuItem.Click
        Seguro(20, "Cuentas por cobrar a clientes")
        If HrespA = False Then Exit Sub
        ' Cuenta is one form reused for three ledgers. Its first argument selects the ledger: 0 is
        ' receivables from clients, 1 is payables to clients and 2 is payables to suppliers.
        Cuenta.PreparaEntornodeCuentas(0, 0, "", 0, 0)
        Cuenta.MdiParent = Me
        Cuenta.Show()
    End Sub
    Private Sub PorPagarToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PorPagarToolStripMenuItem.Click
        Seguro(20, "Cuentas por Pagar a clientes")
        If HrespA = False Then Exit Sub
        Cuenta.PreparaEntornodeCuentas(1, 0, "", 0, 0)
        Cuenta.MdiParent = Me
        Cuenta.Show()
    End Sub
    ''' <summary>
    ''' Payables to suppliers are guarded by Seguro code 7, not the code 20 used for client
    ''' accounts. This handler is also the only one of the three that sets the form title.
    ''' </summary>
    Private Sub PorPagarToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PorPagarToolStripMenuItem1.Click
        Seguro(7, "Cuentas por Pagar a Proveedores")
        If HrespA = False Then Exit Sub
        Cuenta.PreparaEntornodeCuentas(2, 0, "", 0, 0)
        Cuenta.Text = "Cuentas por pagar a proveedores"
        Cuenta.MdiParent = Me
        Cuenta.Show()
    End Sub
    Private Sub mnuBuscarHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuBuscarHelp.Click
        Try
            ' Opening the online manual goes through the system's default handler; if
            ' Process.Start throws, the user is pointed to the support web page instead.
            Process.Start("https://docs.soporte.example/productos/p5/manuales/manual_producto.pdf")
        Catch ex As Exception
            MsgBox("¡Visite nuestra pagina web: www.soporte.example!", MsgBoxStyle.Information, "Ayuda en linea")
        End Try
    End Sub
    Private Sub mnudevolverventa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnudevolverventa.Click
        If Not VerificarOperadoresEnTurno() Then
            Exit Sub
        End If
        ' Returns are refused once the day is finished. UpdateHeres runs on both branches, so the
        ' status labels are refreshed either way.
        If Lblestado.Text = "Finalizado" Then
            MsgBox("Día Finalizado, Inicie el día", MsgBoxStyle.Information, "Denegado el Acceso")
            UpdateHeres()
            Exit Sub
        Else
            UpdateHeres()
        End If
        If soy_sucursal Then
            ' In a branch or in remote mode, returns are still allowed when the matching
            ' CheckRutaMain function returns True.
            If CheckRutaMainInSucursales() = False Then
                MsgBox("¡Función deshabilitada en sucursales!", MsgBoxStyle.Critical, "Función Deshabilitada en Sucrusales")
                Exit Sub
            End If
        End If
        If WhereIam = True Then
            If CheckRutaMaininRemote() = False Then
                MsgBox("¡Función deshabilitada para Empresa Remota!", MsgBoxStyle.Critical, "No permitido para: " & Ser_localHost)
                Exit Sub
            End If
        End If
        Seguro(24, "")
    End Sub
    Private Sub mnuopenbox_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuopenbox.Click
        ' Opening the cash box is refused in branches and remote mode before Seguro code 25 is
        ' asked.
        If soy_sucursal Then
            MsgBox("¡Función deshabilitada en sucursales!", MsgBoxStyle.Critical, "Función Deshabilitada en Sucrusales")
            Exit Sub
        End If
        If WhereIam = True Then
            MsgBox("¡Función deshabilitada para Empresa Remota!", MsgBoxStyle.Critical, "No permitido para: " & Ser_localHost)
            Exit Sub
        End If
        Seguro(25, "")
    End Sub
    Private Sub ImportarBaseDeDatosAPartirDeArchivosToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ImportarBaseDeDatosAPartirDeArchivosToolStripMenuItem.Click
        If TipTon Then
            MsgBox("¡Hay una función avanzada en Uso!", MsgBoxStyle.Exclamation, "Ejecución Administrativa")
        Else
            Seguro(28, "")
        End If
    End Sub
    Private Sub BuscarProductosDeToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnubuscarservicios.Click
        ListadoServicios.lblllamada.Text = "General"
        ListadoServicios.Text = "Lista de Servicios"
        ListadoServicios.btnadd.Enabled = False
        ListadoServicios.MdiParent = Me
        ListadoServicios.TextBox1.Focus()
        ListadoServicios.Show()
    End Sub
    Private Sub LibroResumenDeIvaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Seguro(38, "")
    End Sub
    Private Sub ListarSucursalesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListarSucursalesToolStripMenuItem.Click
        ' The branches form needs Legaliza, no other open window and Seguro code 49, in that
        ' order, and then opens modally.
        If Legaliza() = False Then
            Exit Sub
        End If
        Dim cercanear As Short = Val(My.Application.OpenForms.Count)
        If cercanear > 1 Then
            MsgBox("¡Debe cerrar todas las ventanas Abiertas antes de ingresar a Sucursales!", MsgBoxStyle.Exclamation, "Sucursales")
            Exit Sub
        End If
        Seguro(49, "Ingresar a Surcursales")
        If HrespA = False Then Exit Sub
        SucursalesMain.lblopcione.Text = "Sucursales"
        SucursalesMain.ShowDialog()
    End Sub
    Private Sub ConectarASucursalToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Connecting to a branch needs Legaliza and no other open window before Seguro code 54 is
        ' called.
        If Legaliza() = False Then
            Exit Sub
        End If
        Dim cercanear As Short = Val(My.Application.OpenForms.Count)
        If cercanear > 1 Then
            MsgBox("¡Debe cerrar todas las ventanas Abiertas antes de conectarse a Sucursales y para finalizar la conexión debe cerrar el programa!", MsgBoxStyle.Exclamation, "Conectarse a sucursal")
            Exit Sub
        End If
        Seguro(54, "")
    End Sub
    Private Sub ColocarUnMensajeDeRecordatorioToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ColocarUnMensajeDeRecordatorioToolStripMenuItem.Click
        Dim mensaje As String = InputBox("¡Escriba aqui su mensaje (Maximo 50 Letras)!", "Mensaje Recordativo en la Barra de estado", "")
        ' An empty answer, which InputBox also returns on Cancel, changes nothing. Single quotes
        ' are stripped before the text goes into the SQL, and Left keeps at most 100 characters.
        If mensaje <> "" Then
            ' The UPDATE has no WHERE clause, so dstranscc is set on every dailydat row.
            If CrearVarios("UPDATE dailydat SET dstranscc ='" & Microsoft.VisualBasic.Left(Replace(mensaje, "'", ""), 100) & "';", 0) = True Then
                MsgBox("¡Mensaje asignado!", MsgBoxStyle.Information, "Mensaje Corto")
                UpdateHeres()
            End If
        End If
    End Sub
    Private Sub BuscarPacientesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnubuscapacientes.Click
        ' The list is closed if visible and MdiParent is cleared because ShowDialog cannot show an
        ' MDI child form; here it opens modally as a patients list.
        If ListaClientes.Visible Then ListaClientes.Close()
        ListaClientes.MdiParent = Nothing
        ListaClientes.Text = "Listado de Pacientes"
        ListaClientes.chkopcion.Text = "Listado de Pacientes"
        ListaClientes.TextBox1.Focus()
        ListaClientes.ShowDialog()
    End Sub
    Private Sub AplicarRetenciónAVentaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Seguro(63, "")
    End Sub
    Private Sub AplicarRetencionesAComprasToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim res As String = My.Computer.FileSystem.SpecialDirectories.ProgramFiles
        ' The Program Files path may or may not end in a backslash, so one is added before the
        ' fixed relative path is appended.
        If Microsoft.VisualBasic.Right(res, 1) <> "\" Then res = res & "\"
        res = res & "Sistemas DordaBex\DordaBex Retenciones\Retenciones.exe"
        ' A missing executable does nothing and shows no message; only a failed Process.Start
        ' shows the message.
        If My.Computer.FileSystem.FileExists(res) Then
            Try
                Process.Start(res)
            Catch ex As Exception
                MsgBox("¡Modulo de Retención no disponible", MsgBoxStyle.Exclamation, "Retenciones")
            End Try
        End If
    End Sub
    Private Sub PublicidadAleatoriaToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PublicidadAleatoriaToolStripMenuItem.Click
        Publicidad.Show()
    End Sub
    Private Sub EmpleadosToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EmpleadosToolStripMenuItem1.Click
        Seguro(70, "")
    End Sub
    Private Sub TMRENVOCA_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TMRENVOCA.Tick
        ' Tag holds the current font size. A non-numeric Tag restarts at 0, which becomes -8 below
        ' and stops the timer at once.
        If IsNumeric(TMRENVOCA.Tag) = False Then TMRENVOCA.Tag = 0
        TMRENVOCA.Tag = TMRENVOCA.Tag - 8
        ' Each tick shrinks the size by 8 until it reaches 8 or less. For example, a Tag of 40
        ' draws sizes 32, 24 and 16, and the next tick reaches 8 and stops.
        If TMRENVOCA.Tag <= 8 Then
            TMRENVOCA.Enabled = False : Exit Sub
        End If
        Try
            Dim mynfont As New Font(lblconfiguration.Font.FontFamily, CInt(TMRENVOCA.Tag), FontStyle.Bold)
            lblconfiguration.Font = mynfont
            If lblconfiguration.Visible = False Then lblconfiguration.Visible = True
        Catch ex As Exception
            ' If the font cannot be built, the label is hidden and the animation stops.
            lblconfiguration.Visible = False : TMRENVOCA.Enabled = False
        End Try
    End Sub

    Private Sub mnuRepEmpresas_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuRepEmpresas.Click
        If TipTon Then
            MsgBox("¡Hay una función avanzada en Uso!", MsgBoxStyle.Exclamation, "Ejecución Administrativa")
        Else
            ' Even without an advanced function in use, the company report still needs Legaliza to
            ' pass before Seguro code 80.
            If Legaliza() = False Then
                Exit Sub
            End If
            Seguro(80, "")
        End If
    End Sub
    Private Sub mnuretislrrec_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Seguro(92, "Retenciones de ISLR recibidas")
    End Sub
    Private Sub mnuvpos_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuvpos.Click
        If soy_sucursal Then
            MsgBox("¡Función deshabilitada en sucursales!", MsgBoxStyle.Critical, "Función Deshabilitada en Sucrusales")
            Exit Sub
        End If
        If WhereIam = True Then
            MsgBox("¡Función deshabilitada para Empresa Remota!", MsgBoxStyle.Critical, "No permitido para: " & Ser_localHost)
            Exit Sub
        End If
        ' A ModVpos of 0 leaves the menu silently inert. Otherwise Seguro code 106 must grant
        ' access before the merchant form opens.
        If ModVpos = 0 Then
            Exit Sub
        End If
        Seguro(106, "Configuración y funciones Merchant")
        If HrespA = False Then Exit Sub
        MerchantOtp.ShowDialog()
    End Sub
    Private Sub InventariosToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles InventariosToolStripMenuItem.Click
        If TipTon Then
            MsgBox("¡Hay una función avanzada en Uso!", MsgBoxStyle.Exclamation, "Ejecución Administrativa")
        Else
            Seguro(2, "")
        End If
    End Sub
    Private Sub ComprasToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComprasToolStripMenuItem.Click
        ' Purchases are refused in branches because they are loaded only at the main site.
        ' Otherwise Seguro code 10 guards the purchases form.
        If soy_sucursal Then
            MsgBox("¡Función deshabilitada en sucursales, Las compras solo deben ser cargadas solo en la Sede principal, y luego trasladado los productos a las sucursales!", MsgBoxStyle.Critical, "Función Deshabilitada para Sucursales")
            Exit Sub
        End If
        Seguro(10, "Ingresar a compras de productos")
        If HrespA = False Then Exit Sub
        compraspro.MdiParent = Me
        compraspro.Show()
    End Sub
    Private Sub InventariosDeServiciosToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles InventariosDeServiciosToolStripMenuItem.Click
        If TipTon Then
            MsgBox("¡Hay una función avanzada en Uso!", MsgBoxStyle.Exclamation, "Ejecución Administrativa")
        Else
            Seguro(34, "")
        End If
    End Sub
    Private Sub ComprasGastosServiciosOProductosQueNoAfectanElInventarioToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComprasGastosServiciosOProductosQueNoAfectanElInventarioToolStripMenuItem.Click
        ' Expenses get the same branch refusal as purchases but no Seguro check before the form
        ' opens.
        If soy_sucursal Then
            MsgBox("¡Función deshabilitada en sucursales, Las compras solo deben ser cargadas solo en la Sede principal, y luego trasladado los productos a las sucursales!", MsgBoxStyle.Critical, "Función Deshabilitada para Sucursales")
            Exit Sub
        End If
        Gastos.MdiParent = Me
        Gastos.Show()
    End Sub
    Private Sub OrdenesDeCompraToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OrdenesDeCompraToolStripMenuItem.Click
        Seguro(116, "Ingreso a Ordenes de compras")
        If HrespA = False Then Exit Sub
        OrdenC.MdiParent = Me
        OrdenC.Show()
    End Sub
    Private Sub InventarioDeEquiposYMobiliarioToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles InventarioDeEquiposYMobiliarioToolStripMenuItem.Click
        Seguro(91, "Ingresar a Equipos y Mobiliario")
        If HrespA = False Then Exit Sub
        muebles.MdiParent = Me
        muebles.Show()
    End Sub
    Private Sub MnuInsumos_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuInsumos.Click
        ' Insumos uses the same Seguro code 91 as equipment and furniture, so one permission
        ' covers both forms.
        Seguro(91, "Ingresar a Insumos y articulos internos")
        If HrespA = False Then Exit Sub
        InsumosInv.MdiParent = Me
        InsumosInv.Show()
    End Sub
    Private Sub ToolStripMenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ProcesosDeProducciónToolStripMenuItem.Click
        Seguro(94, "Producción y procesos")
    End Sub
    Private Sub FichaDeClientesToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FichaDeClientesToolStripMenuItem1.Click
        ' The client card needs operators on shift and Seguro code 20, which client accounts also
        ' use.
        If Not VerificarOperadoresEnTurno() Then
            Exit Sub
        End If
        Seguro(20, "Ingreso a ficha de clientes")
        If HrespA = False Then Exit Sub
        Clientes.MdiParent = Me
        Clientes.Show()
    End Sub
    Private Sub ClientesPorGruposToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ClientesPorGruposToolStripMenuItem.Click
        Seguro(40, "")
    End Sub
    Private Sub FichaDePacientesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FichaDePacientesToolStripMenuItem.Click
        ' The patient card opens with no branch, remote or Seguro check.
        Pacientes.MdiParent = Me
        Pacientes.Show()
    End Sub

End Class
