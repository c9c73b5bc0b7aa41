' Gates access to the program's restricted functions by a numeric code. Seguridad maps each code
' to a Spanish description and asks ValidarPrivilegios whether the current user may use that code;
' on refusal it shows a modal "access denied" box and returns at once. When access is granted, a
' branch does one of three things: it opens a form (as an MDI child of Main or as a modal dialog),
' it runs an action in place, or it only sets the shared flag HrespA for the caller to act on.
' After the ElseIf chain, a tab-separated record with the working date, time, user names and
' description is passed to GuardarCualquierDato_Append. That record goes to a monthly log file
' under the company's Cuentas folder. Refused requests return before that step, while codes with
' no branch skip the check and are logged with a blank description.
Imports System
Imports MySql.Data.MySqlClient
Imports MySql.Data
Imports System.Security.Cryptography
Imports Microsoft.VisualBasic
Imports InputPersonalLib
Imports System.Media
Imports System.Reflection

Partial Module ModMain

#Region "MODULOS ESPECIFICOS" 'Solicitudes de privilegios para ingresos a programas
    ''' <summary>
    ''' CodEA selects the branch and is also the exact value passed to ValidarPrivilegios, so one
    ''' number is both the menu action and the permission key. edescribe is free text from the
    ''' caller that is logged in parentheses after the branch's own description. For example,
    ''' edescrip "Inventario" with edescribe "menu" is written as "Inventario(menu)". The branches
    ''' are an If/ElseIf chain tested top to bottom on exact equality, so at most one runs per call.
    ''' </summary>
    Friend Function Seguridad(CodEA As Int16, edescribe As String) As Boolean
        ' Starts empty so that a code matching no branch still reaches the log with a blank
        ' description. Examples are 44, 67, 81, any value above 121, zero or a negative Int16.
        Dim edescrip As String = ""
        If CodEA = 1 Then 'configuracion
            ' Every branch sets its description before the privilege check. The text is read only
            ' by the log write at the bottom, which a refused request never reaches, so on refusal
            ' it is simply discarded.
            edescrip = "Configuración"
            ' Each branch repeats this same gate. ValidarPrivilegios receives the code, and a
            ' False result shows the same information box and leaves through Exit Function. Exit
            ' Function jumps past the GuardarCualquierDato_Append call at the end, so denied
            ' attempts write nothing to the log file.
            If ValidarPrivilegios(CodEA) = False Then
                ' ApplicationModal blocks input to the rest of the application until OK is
                ' pressed. The text and title are identical for every code, so the box itself does
                ' not name the function that was refused.
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            ' Granting configuration opens nothing here; it only sets HrespA, a flag shared
            ' outside this function, and the caller decides what to show. Most codes below follow
            ' the same flag-only pattern and differ from one another only in the description
            ' written to the log.
            HrespA = True
        ElseIf CodEA = 2 Then 'inventario
            edescrip = "Inventario"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            ' invent is used through its default form instance. Setting MdiParent to Main before
            ' Show places it as a child window inside Main. Show does not block, so the log line
            ' at the bottom is written as soon as the window appears, not when the user closes it.
            invent.MdiParent = Main
            invent.Show()

        ElseIf CodEA = 3 Then 'listado de usuarios
            edescrip = "Lista de Usuarios"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            ' Same MDI-child steps as inventory. Reopening after the user has closed the window
            ' works because Visual Basic recreates a disposed default form instance the next time
            ' it is accessed.
            usuariosf.MdiParent = Main
            usuariosf.Show()

        ElseIf CodEA = 4 Then 'reiniciar fecha
            edescrip = "Reiniciar fecha de programa"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            ' The label is changed only after the database write succeeds. On failure the screen
            ' keeps the date that dailydat still holds.
            ' The log file name at the bottom is built from this same label, so a failed attempt
            ' is filed under the current working date.
            ' The UPDATE has no WHERE clause, so every row of dailydat gets destadodia=0 and the
            ' new dfecha1. The date goes into the SQL text in whatever form FechaFormatedYMD
            ' returns.
            If CrearVarios("UPDATE dailydat SET destadodia=0, dfecha1='" & FechaFormatedYMD(Today.Date) & "';", 0) = True Then
                ' Assigning a Date to Text converts it with the current culture's short date format.
                Main.LblFecaja.Text = Today.Date
                ' UpdateHeres is called only after LblFecaja already holds today's date, so
                ' anything it reads from Main sees the new value.
                Main.UpdateHeres()
                ' After this box, End stops the process immediately without raising form closing
                ' events. The successful restart therefore never reaches the log write at the
                ' bottom; only a failed attempt is recorded.
                MsgBox("¡Día Iniciado Satisfactoriamente!" & vbNewLine & "¡El programa se cerrará!", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal, "Problema corregido")
                End
            Else
                ' On failure the branch falls through to the log write, and that entry carries the
                ' unchanged date still shown in LblFecaja.
                MsgBox("No se pudo reiniciar la fecha del programa", MsgBoxStyle.Exclamation + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Reiniciar fecha de programa")
            End If

        ElseIf CodEA = 5 Then 'Modificar datos del Cliente
            edescrip = "Modificar datos del Cliente"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            ' Editing customer data is another flag-only grant; nothing is opened or changed
            ' inside this function.
            HrespA = True

        ElseIf CodEA = 6 Then 'configuracion servidor de datos Global
            edescrip = "Servidor de Datos Global"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            ' ShowDialog is modal, so execution waits here until ConfRut closes. The log line is
            ' written only afterward, and its TimeOfDay is the closing time rather than the time
            ' of the request.
            ConfRut.ShowDialog()
        ElseIf CodEA = 7 Then 'ingresar a proveedores
            ' The trailing space in this description, and in code 8's, is written to the log
            ' exactly as it stands.
            edescrip = "Ingresar a Proveedores "
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            ' Codes 7 through 17 all grant access by setting HrespA alone. What each one unlocks
            ' is handled by whoever called Seguridad and reads the flag afterward.
            HrespA = True

        ElseIf CodEA = 8 Then 'eliminar proveedor
            edescrip = "Eliminar Proveedor "
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            ' Deleting a supplier is gated separately from entering the supplier screen (code 7).
            ' A user can hold one permission without the other, and each grant is logged under its
            ' own description.
            HrespA = True

        ElseIf CodEA = 9 Then 'eliminar producto
            edescrip = "Eliminar producto"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            HrespA = True

        ElseIf CodEA = 10 Then 'Compras/editar
            edescrip = "Relacionado a Compras de productos"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            ' Purchases editing uses code 10, while applying a purchase is code 112 and
            ' un-applying it is code 55. All three are flag-only and are checked independently.
            HrespA = True

        ElseIf CodEA = 11 Then 'autorizar ajuste invent
            edescrip = "Autorizar Ajustes de inventarios"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            HrespA = True

        ElseIf CodEA = 12 Then 'traslado
            edescrip = "Traslado entre depositos"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            HrespA = True

        ElseIf CodEA = 13 Then 'incluir a saldo a favor del cliente
            edescrip = "Incluir / Excluir Saldo a favor Clientes"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            HrespA = True

        ElseIf CodEA = 14 Then 'ingresar a traslados
            edescrip = "Ingresar a Traslados o ajustes"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            ' Entering transfers and adjustments is code 14, separate from authorising an
            ' adjustment (11) and performing a transfer (12). Callers must request each code at
            ' the point where it applies.
            HrespA = True

        ElseIf CodEA = 15 Then 'editarPrecioMan
            edescrip = "Editar Precio Manualmente"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            ' Manual price editing is its own code. A caller that needs both price editing and
            ' alternative prices asks for 15 and 16 separately, producing two log lines.
            HrespA = True

        ElseIf CodEA = 16 Then 'setPrecioAlter
            edescrip = "Fijar o desactivar Precio alternativo"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            HrespA = True

        ElseIf CodEA = 17 Then 'verVentasDiarias
            edescrip = "Reporte de Ventas diarias y Documentos por Facturar"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            HrespA = True

        ElseIf CodEA = 18 Then 'verVendedores
            edescrip = "Ingresar a Vendedores y comisiones"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            ' Between codes 7 and 24 only this branch and the returns dialog open a form; every
            ' other code in that range only sets HrespA. The salespeople window opens as a
            ' non-blocking MDI child of Main.
            Vendedores.MdiParent = Main
            Vendedores.Show()

        ElseIf CodEA = 19 Then 'entradaExistencia
            edescrip = "Entrada de existencias"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            ' Stock entry is a flag-only grant; any stock movement happens in the caller after
            ' HrespA is read.
            HrespA = True

        ElseIf CodEA = 20 Then 'registrarClientes
            edescrip = "Relacionad con clientes"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            HrespA = True

        ElseIf CodEA = 21 Then 'saldo a favor en pagos (nota de credito)
            edescrip = "a favor en pagos"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            ' The description for code 21 is logged as written, followed by the caller's edescribe
            ' in parentheses.
            HrespA = True

        ElseIf CodEA = 22 Then 'Valida Operador
            edescrip = "Valida Operador"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            ' Operator validation also ends in HrespA, so the check made by ValidarPrivilegios for
            ' code 22 is the whole validation done here.
            HrespA = True

        ElseIf CodEA = 23 Then 'Acceso a cotizaciones Presupuestos
            edescrip = "Cotizaciones y Presupuestos"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            HrespA = True

        ElseIf CodEA = 24 Then 'Devoluciones / notas de credito
            edescrip = "Devoluciones Notas de credito - Usuario"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            ' Devolucion opens modally, so the returns work is finished before this call returns.
            ' The log line is written afterward, with the closing time.
            Devolucion.ShowDialog()
        ElseIf CodEA = 25 Then 'abrir cajon de dinero
            edescrip = "Abrir cajon de dinero"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            ' Opening the drawer is passed to GavetaOpenIt with the fixed argument 1. The user
            ' names recorded in the log line below identify who requested it.
            GavetaOpenIt(1)
        ElseIf CodEA = 26 Then 'eliminarbaseDB
            edescrip = "Eliminar Base de Datos"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            ' MsgBox returns a MsgBoxResult that is stored in an Int16 and compared with vbNo.
            ' With YesNo buttons the only results are Yes and No. resp is declared separately in
            ' codes 26, 27 and 28 because each ElseIf block has its own scope.
            Dim resp As Int16 = MsgBox("¡Quedará un registro almacenado de esta operación!" & vbNewLine & "¿Desea continuar con la eliminación?", MsgBoxStyle.YesNo + MsgBoxStyle.ApplicationModal + MsgBoxStyle.Information, "Eliminar Base de Datos")
            ' Answering No exits before the log write, so only a confirmed deletion request is
            ' recorded.
            If resp = vbNo Then Exit Function
            ' The timer on the AvancedDB form is switched on before Dkill_dBase runs, and this
            ' branch never switches it off.
            AvancedDB.Timer1.Enabled = True
            ' DBGlobal is passed as the database to remove. SystemModal keeps the success box on
            ' top of other windows. A False result shows nothing here, and in both outcomes the
            ' log line is written afterward.
            If Dkill_dBase(DBGlobal) = True Then
                MsgBox("Base de Datos Eliminada Satisfactoriamente", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "MySql DB")
            End If
        ElseIf CodEA = 27 Then 'sqlDBtools avanzado
            edescrip = "Funciones avanzadas de Base de Datos"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            ' Unlike code 26, answering No here does not exit. The branch only skips the dialog,
            ' and the request is still logged as a granted access.
            Dim resp As Int16 = MsgBox("¿Esta seguro que desea ingresar a esta función?", MsgBoxStyle.YesNo + MsgBoxStyle.ApplicationModal + MsgBoxStyle.Question, "Avanzado de Base de Datos")
            If resp = vbYes Then
                ' AvancedDB is shown modally, so the log record is written only after the advanced
                ' tools window closes.
                AvancedDB.ShowDialog()
            End If

        ElseIf CodEA = 28 Then 'importar base de datos desde archivo
            edescrip = "Importar Base de datos desde archivo"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            Dim resp As Int16 = MsgBox("¿Esta seguro de realizar esta operación?", MsgBoxStyle.YesNo + MsgBoxStyle.ApplicationModal + MsgBoxStyle.Question, "Importar Base de Datos")
            ' Answering No also falls through to logging. On Yes, the import form opens as a
            ' non-blocking MDI child, so the log entry is written before any import actually
            ' starts.
            If resp = vbYes Then
                ImportProdfromfiles.MdiParent = Main
                ImportProdfromfiles.Show()
            End If

        ElseIf CodEA = 29 Then 'eliminar saldo de clientes 
            edescrip = "Eliminar Deuda de cliente sin reflejar"

            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            ' Removing an unreflected customer debt is flag-only; the data change itself is left
            ' to the caller.
            HrespA = True
        ElseIf CodEA = 30 Then 'exportar lista
            edescrip = "Exportar Lista de Precios"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            HrespA = True
        ElseIf CodEA = 31 Then 'abrir gastos
            edescrip = "Abrir gastos y servicios"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            HrespA = True
        ElseIf CodEA = 32 Then 'modificar gastos
            edescrip = "Modificar Gastos y Servicios"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            ' Opening, modifying and deleting expenses are three separate codes (31, 32, 33). All
            ' are flag-only, so a user may view expenses without being able to change or remove
            ' them.
            HrespA = True
        ElseIf CodEA = 33 Then 'eliminargasto
            edescrip = "Eliminar Gasto del listado"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            HrespA = True

        ElseIf CodEA = 34 Then 'iServicios
            edescrip = "Productos de Servicios"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            ' Opened the same way as inventory. Deleting a service is the separate code 35, which
            ' only sets HrespA.
            iServicios.MdiParent = Main
            iServicios.Show()
        ElseIf CodEA = 35 Then 'eliminarServicio
            edescrip = "Eliminar Servicio"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            HrespA = True
        ElseIf CodEA = 36 Then 'edicionMultipleInventario
            edescrip = "Edición avanzada de inventarios - multiple"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            ' Multiple inventory editing is granted by flag only; no form for it is opened from
            ' this function.
            HrespA = True
        ElseIf CodEA = 37 Then 'ReporteGenerales
            edescrip = "Reportes generales"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            HrespA = True
        ElseIf CodEA = 38 Then 'libros
            edescrip = "Libros de Venta, Compras y Resumen"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            ' The report form's date box is filled with the working date shown on Main, not with
            ' the system clock. The period selector is preset to the text "Mes" before the window
            ' is shown.
            Libros.date1.Text = Main.LblFecaja.Text
            Libros.cmbmoving.Text = "Mes"
            Libros.MdiParent = Main
            Libros.Show()
        ElseIf CodEA = 39 Then 'modificar grupos clientes
            edescrip = "Modificar grupo de clientes"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            HrespA = True
        ElseIf CodEA = 40 Then 'grupos clientes
            edescrip = "Grupo de clientes"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            ' The window caption is set before Show, so the form appears already titled for
            ' customer groups.
            grupos.Text = "Grupo de clientes"
            grupos.MdiParent = Main
            grupos.Show()
        ElseIf CodEA = 41 Then 'autorizar descuentos
            edescrip = "Autorizar descuentos"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            HrespA = True
        ElseIf CodEA = 42 Then 'modificar producto en ventas
            edescrip = "Modificar o devolver productos en venta"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            HrespA = True
        ElseIf CodEA = 43 Then 'modificar codigo producto
            edescrip = "Modificar codigo de producto"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            HrespA = True
        ElseIf CodEA = 46 Then 'imprimir lista de clientes
            edescrip = "Imprimir Lista de Cliente"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            HrespA = True
        ElseIf CodEA = 47 Then 'eliminar clientes
            edescrip = "Eliminar Cliente"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            HrespA = True
        ElseIf CodEA = 48 Then 'Eliminar Vendedores
            edescrip = "Eliminar Vendedores"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            HrespA = True
        ElseIf CodEA = 49 Then 'Ingresar a Sucursales
            edescrip = "Ingresar a Sucursales o empresas filiales"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            ' Entering branches (49), deleting branches (50) and connecting to branches (54) are
            ' independent flag-only codes.
            HrespA = True
        ElseIf CodEA = 50 Then 'Eliminar Sucursales
            edescrip = "Eliminar Sucursales"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            HrespA = True
        ElseIf CodEA = 51 Then 'eliminar tarjeta de cuenta
            edescrip = "Eliminar tarjeta de cuenta"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            HrespA = True
        ElseIf CodEA = 52 Then 'eliminar pedido del listado
            edescrip = "Eliminar pedido del listado"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            HrespA = True
        ElseIf CodEA = 53 Then 'banco
            edescrip = "Bancos, cuentas y conciliaciones"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            ' Banks open as a non-blocking MDI child of Main, so the log line is written as soon
            ' as the window is shown.
            Bancos.MdiParent = Main
            Bancos.Show()
        ElseIf CodEA = 54 Then 'conectar con sucursales
            edescrip = "Conectar a Sucursales"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            ' Connecting to branches is granted by flag only; no connection is opened inside this
            ' function.
            HrespA = True
        ElseIf CodEA = 55 Then 'desaplicarCompra
            edescrip = "Desaplicar una compra"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            HrespA = True
        ElseIf CodEA = 56 Then 'desdecomprometerproductos
            edescrip = "Descomprometer productos"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            ' Releasing committed products is flag-only; the stock change belongs to the caller.
            HrespA = True
        ElseIf CodEA = 57 Then 'tomaInvet Palm
            edescrip = "Administración de Recolección de Datos"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            ' The data-collection form opens as an MDI child in the same way as inventory.
            scanpalm.MdiParent = Main
            scanpalm.Show()
        ElseIf CodEA = 58 Then 'eliminarComisiones
            edescrip = "Eliminar Comisiones"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            HrespA = True
        ElseIf CodEA = 59 Then 'anularDocumentos
            edescrip = "Anular documento"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            HrespA = True
        ElseIf CodEA = 60 Then 'AjustInvlistados
            edescrip = "Abrir ajuste mediante Listados de Productos"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            ' The list-based adjustment window is modal, so the function and its log write wait
            ' until it closes.
            Ajlistados.ShowDialog()
        ElseIf CodEA = 61 Then 'pagarfacturaprov
            edescrip = "Pagar factura de proveedor"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            HrespA = True
        ElseIf CodEA = 62 Then 'editarprovider
            edescrip = "Modificar datos de proveedor"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            HrespA = True
        ElseIf CodEA = 63 Then 'retencionIVA
            ' The description appends IVApais converted with ToString, so the logged text depends
            ' on the value IVApais holds at the time of the call.
            edescrip = "Retenciones de " & IVApais.ToString
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            HrespA = True
        ElseIf CodEA = 64 Then 'copiasSeguridad
            edescrip = "Realizar Copia de seguridad"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            ' Taking a backup is flag-only; no copy is made here, and the log records only that
            ' access was granted.
            HrespA = True
        ElseIf CodEA = 65 Then 'trasladoManusucural
            edescrip = "Traslado manual a Sucursal"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            HrespA = True
        ElseIf CodEA = 66 Then 'camMondaIVA
            edescrip = "Cambio de Moneda para Facturar"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            HrespA = True
        ElseIf CodEA = 68 Then 'AgregaNotaDebito
            edescrip = "Agregar Nota de Debito"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            HrespA = True
        ElseIf CodEA = 69 Then 'eliminarActivated
            edescrip = "Eliminar activación Actual"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            HrespA = True
        ElseIf CodEA = 70 Then 'empleados
            edescrip = "Empleados"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            ' Employees open as an MDI child. Deleting an employee is the separate flag-only code
            ' 73.
            empleados.MdiParent = Main
            empleados.Show()
        ElseIf CodEA = 71 Then 'Updatelibros
            edescrip = "Corregir Libros"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            HrespA = True
        ElseIf CodEA = 72 Then 'eliminarCUenta
            edescrip = "Eliminar Cuenta"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            ' Deleting an account is flag-only and logged under "Eliminar Cuenta" together with
            ' the caller's text.
            HrespA = True
        ElseIf CodEA = 73 Then 'eliminarEmp
            edescrip = "Eliminar Empleado"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            HrespA = True
        ElseIf CodEA = 74 Then 'verGananciasNeta
            edescrip = "Reporte de Ganancias"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            HrespA = True
        ElseIf CodEA = 75 Then 'modifCuentasCli
            edescrip = "Ingreso a por Cuentas Clientes y Proveedores"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            HrespA = True
        ElseIf CodEA = 76 Then 'finalizarDocuFiscal 
            edescrip = "Finalizar el día u operaciones con impresoras fiscales"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            ' Finishing the day on fiscal printers is flag-only; nothing is sent to a printer from
            ' this function.
            HrespA = True
        ElseIf CodEA = 77 Then 'ProductSoporte
            edescrip = "Soporte de Producto"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            HrespA = True
        ElseIf CodEA = 78 Then 'seleccionEmpresa
            edescrip = "Selección de Empresa"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            HrespA = True
        ElseIf CodEA = 79 Then 'nuevaEmpresa
            edescrip = "Agregar Nueva Empresa"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            ' Selecting a company (78) and adding a company (79) are separate flag-only codes.
            HrespA = True
        ElseIf CodEA = 80 Then 'reporteVentasConsolidadas
            edescrip = "Reporte de Ventas Consolidado por Empresas"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            ' The consolidated sales report opens as a non-blocking MDI child of Main.
            RepCempresas.MdiParent = Main
            RepCempresas.Show()
        ElseIf CodEA = 82 Then 'restablecerCostoneto
            edescrip = "Reestablecer costos de Salida a Costo Full"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            HrespA = True
        ElseIf CodEA = 83 Then 'movimientocuentaYearAnte
            edescrip = "Movimiento de Cuenta Mes/Año anterior"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            HrespA = True
        ElseIf CodEA = 86 Then 'GuardarPedidoManual
            edescrip = "Guardar un Pedido Manualmente"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            HrespA = True
        ElseIf CodEA = 87 Then 'ConvertirPresupuestosAfactura
            edescrip = "Convertir Presupuesto a pedido de Venta"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            HrespA = True
        ElseIf CodEA = 88 Then 'CerrarRetencionesMes
            edescrip = "Forzar cierre de Retenciones de Periodos de Impuestos e ISLR"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            ' Forcing the close of tax retention periods is granted by flag only; the closing
            ' itself is done by the caller.
            HrespA = True
        ElseIf CodEA = 89 Then 'VmodifEquiposInmue
            edescrip = "Modificar datos de Equipo de Mobiliario"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            HrespA = True
        ElseIf CodEA = 90 Then 'VelimnarEquiposInmue
            edescrip = "Eliminar datos de Equipo de Mobiliario"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            HrespA = True
        ElseIf CodEA = 91 Then 'VentanaIngresarEquiposInmue
            edescrip = "Ingresar en Equipos, inmuebles y Mobiliario"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            ' Entering equipment (91), modifying it (89) and deleting it (90) each have their own
            ' code and log description.
            HrespA = True
        ElseIf CodEA = 92 Then 'retencionesIslr
            edescrip = "Ingresar a Retenciones de ISLR emitidas o recibidas"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            HrespA = True
        ElseIf CodEA = 93 Then 'retencionIslrrecibidas
            edescrip = "Eliminar retenciones de ISLR recibidas por ventas"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            HrespA = True
        ElseIf CodEA = 94 Then 'productividad
            edescrip = "Procesos de Producción"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            ' Production processes open as an MDI child. Deleting a formula (95) and deleting a
            ' production (96) are separate flag-only codes.
            Produce.MdiParent = Main
            Produce.Show()
        ElseIf CodEA = 95 Then 'eliminarFormulaProduccion
            edescrip = "Eliminar Formula de producción"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            HrespA = True
        ElseIf CodEA = 96 Then 'eliminarProduccion
            edescrip = "Eliminar producción existente"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            HrespA = True
        ElseIf CodEA = 101 Then 'modificarSaldosEfectivos
            edescrip = "Modificar Saldos de Efectivo"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            HrespA = True
        ElseIf CodEA = 102 Then 'BalanceAdmin
            edescrip = "Balance Admnistrativo de empresa"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            HrespA = True
        ElseIf CodEA = 103 Then 'cambiarValorDolarlocked
            edescrip = "Cambiar valor de tasa de cambio otras monedas"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            ' Changing the exchange rate is flag-only; no rate is written here.
            HrespA = True
        ElseIf CodEA = 104 Then 'agotarCartera
            edescrip = "Autorizar facturación a pesar de documentos pendientes"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            HrespA = True
        ElseIf CodEA = 105 Then 'redefinirMontosclientes
            edescrip = "Redefinir saldos y deudas de clientes"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            ' Redefining customer balances and debts is flag-only. Any balance change happens
            ' after the caller reads HrespA.
            HrespA = True
        ElseIf CodEA = 106 Then 'modulo Merchant
            edescrip = "Ingreso al módulo de funciones Merchant"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            HrespA = True
        ElseIf CodEA = 107 Then 'refGastosSecuencia
            edescrip = "Modificar secuencia de Referencias de Gastos"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            HrespA = True
        ElseIf CodEA = 108 Then 'departamentos lineas y marcas
            edescrip = "Departamentos, Lineas y marcas"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            HrespA = True
        ElseIf CodEA = 109 Then 'limpiarSaldosVAcumu
            edescrip = "Limpiar saldo de cuentas de valores acumulados"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            ' Clearing accumulated-value balances, petty cash (110) and cash-fund operations (111)
            ' are separate flag-only codes.
            HrespA = True
        ElseIf CodEA = 110 Then 'cajachica VAcumu
            edescrip = "Relacionado con fondos y Valores acumulados - Caja Chica"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            HrespA = True
        ElseIf CodEA = 111 Then 'caja VAcumu
            edescrip = "Relacionado con fondos de caja y Operadores"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            HrespA = True
        ElseIf CodEA = 112 Then 'aplicardocumentosdecompras
            edescrip = "Aplicar Compra de productos"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            HrespA = True
        ElseIf CodEA = 113 Then 'eliminar Departamentos marcas
            edescrip = "Eliminar Departamentos, Lineas y marcas"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            ' Deleting departments, lines and brands (113) is separate from managing them (108),
            ' and both are flag-only.
            HrespA = True
        ElseIf CodEA = 114 Then 'recibirorden de compra
            edescrip = "Recepción de Mercancia de inventario"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            HrespA = True
        ElseIf CodEA = 115 Then 'edicionBufferCompra
            edescrip = "Editar compras sin almacenar"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            HrespA = True
        ElseIf CodEA = 116 Then 'ordenesCompra
            edescrip = "Ingresar a Ordenes de Compra"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            ' Entering purchase orders (116) and editing or deleting them (117) are checked
            ' independently.
            HrespA = True
        ElseIf CodEA = 117 Then 'borrarModificarOrdenesDeCompra
            edescrip = "Ediatar, eliminar Ordenes de compras"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            HrespA = True
        ElseIf CodEA = 118 Then 'vueltos cambios en pagmov
            edescrip = "Autorizar Cambio / Vuelto en Pago Movil"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            HrespA = True
        ElseIf CodEA = 119 Then 'reasignarLocacion
            edescrip = "Cambiar ubicación de existencias en ventas"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            ' Reassigning stock location during a sale is flag-only; the sale screen that asked
            ' for it applies the change.
            HrespA = True
        ElseIf CodEA = 120 Then 'vueltos cambios en electronica
            edescrip = "Autorizar Cambio / Vuelto"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            ' Authorising change for electronic payments (120) is separate from the mobile-payment
            ' case (118).
            HrespA = True
        ElseIf CodEA = 121 Then 'enviosmasivos
            edescrip = "Autorizar envios Masivos de SMS"
            If ValidarPrivilegios(CodEA) = False Then
                MsgBox("Acceso denegado a este usuario", MsgBoxStyle.Information + MsgBoxStyle.ApplicationModal + MsgBoxStyle.OkOnly, "Usuario no Autorizado")
                Exit Function
            End If
            ' 121 is the highest code with a branch; any larger value falls through to the log
            ' with an empty description.
            HrespA = True
        End If

        ' The file name comes from LblFecaja.Text. Mid(...,4) drops the first three characters and
        ' Replace removes the slashes, so a dd/MM/yyyy label becomes LogMMyyyy.log, one file per
        ' month; a different short-date layout would cut different characters. Parts are joined
        ' with no separator, so EmpFolder must end in one. The record holds the label date,
        ' TimeOfDay, the user variables, the description with edescribe in parentheses, and
        ' UsuarioWin, separated by tabs and ending in a trailing tab.
        GuardarCualquierDato_Append(RutaMain.ToString & EmpFolder & "Cuentas\" & "Log" & Replace(Mid(Main.LblFecaja.Text, 4), "/", "") & ".log",
        Main.LblFecaja.Text & vbTab & TimeOfDay & vbTab & UsuarioEnMemoriaTemporal & vbTab & OperadorDiariodeTurno & vbTab & YoSoy & vbTab &
        edescrip & "(" & edescribe & ")" & vbTab & UsuarioWin & vbTab)


    End Function
#End Region

End Module
