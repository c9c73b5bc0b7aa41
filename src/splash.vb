Imports MySql.Data.MySqlClient

Public NotInheritable Class splash


    ''' <summary>
    ''' When NroInstancias is True, several copies may run and only the Windows user name is stored.
    ''' Otherwise every process with this product name is counted, this one included, so a count
    ''' above 1 means another copy is already open and the app ends at once.
    ''' </summary>
    Private Sub app_previntance()
            If (NroInstancias = True) Then
                UsuarioWin = Environment.UserName
            Else
                Dim aProcess As Process() = Process.GetProcessesByName(Application.ProductName)
                If (aProcess.Length > 1) Then
                    MsgBox("Ya se está ejecutando una instancia de Sistemas DordaBex - Clinicas ", MsgBoxStyle.Information + MsgBoxStyle.SystemModal, "Sistemas DordaBex - Clinicas ")
                    Application.Exit()
                    End
                End If

            End If

    End Sub

    ''' <summary>
    ''' Shows a step title and its detail, then repaints before sleeping tim1 milliseconds. Sleep
    ''' blocks the UI thread, so without the Refresh the labels would not update.
    ''' </summary>
    Private Sub mustradatos(ByVal etitulo As String, ByVal eexplica As String, ByVal tim1 As Integer)
        Me.lbltitle.Text = etitulo
        Me.lblexplica.Text = eexplica
        Me.Refresh()
        System.Threading.Thread.Sleep(tim1)
    End Sub
    Private Sub SplashScreen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        lblVersion.Text = "Versión: " + localVert
        lblCopyright.Text = "© 2025 Sistemas DordaBex. Reservados todos los derechos"

    End Sub
    Private Sub Ifail()
        Dim objer As New ParamOnlyDordaBex
        ' Passes the stored RifEmpresa with False to the license check. True shows the company
        ' name as licensed, and False switches the labels to demo mode.
        If objer.YesIniciarParamDataD3All(RifEmpresa.ToString, False) Then
            Me.lblstuck.Text = NombreEmpresa.ToString
            Me.lblfecha.Text = "¡Licencia Activada!"
            mustradatos("Licencia Validada", "Revisado Satisfactoriamente!....", 20)
        Else
            Me.lblstuck.Text = "Licencia sin Activar"
            Me.lblfecha.Text = "¡DEMO!"
            mustradatos("Licencia sin Validar", "Modo demostrativo!....", 20)
        End If

    End Sub

    Private Sub SIniciar()
        RutaLocal.Length = 0
        RutaLocal.Append(My.Application.Info.DirectoryPath)
        ' Adds a trailing backslash when one is missing, so "C:\App" becomes "C:\App\" and file
        ' names can be appended directly.
        If Strings.Right(RutaLocal.ToString(), 1) <> "\" Then
            RutaLocal.Append("\")
   End If
   YoSoy = My.Computer.Name.ToUpper

   'ver lectura de configuracion ini que viene de instalador que incluye mysql
   RutaMysqlS.Length = 0
   ' Removing " (x86)" turns the 32-bit Program Files path into the 64-bit one before the MySQL
   ' folder is searched.
   RutaMysqlS.Append(ApropiateMysqlVersions(Replace(My.Computer.FileSystem.SpecialDirectories.ProgramFiles, " (x86)", "") + "\MySQL\"))

   ' If the startup settings cannot be read, the splash hides while ConfRut runs modally, with its
   ' exit button labelled "Salir".
   If Not LeerInicio() Then
            Me.Visible = False
            ConfRut.btnexit.Text = "Salir"
            ConfRut.ShowDialog()
            Me.Visible = True
   End If
End Sub

    ''' <summary>
    ''' SIniciar runs before the instance check and the database steps, and any database failure
    ''' ends the process with End.
    ''' </summary>
    Private Sub Splash_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        Me.Refresh()
        'Paso 1
        mustradatos("Abriendo Configuración de Punto", "Iniciando....>", 100)
        Me.SIniciar()

        'Paso 2
        mustradatos("Iniciando Verificación de Instancia", "Revisando....>", 200)
        app_previntance()
        'Paso 3 ver si existe base dordabex
        mustradatos("Probando Base de Datos", "Iniciando....>", 100)


        mustradatos("Validando Base de Datos", "Conectando e Iniciando....>", 100)
        If VerificarVerDB() Then
            mustradatos("Preparando Servidor", "Iniciando....>", 100)
            If CargarSetupValues() Then
                mustradatos("Cargando Configuración Local", "Iniciando Configuración....>", 100)
                CONF_LOCAL_OPEN()
                'Paso 4
                'Verifica Licencia almacenada
                mustradatos("Revisando Licenciamiento", "Chequeando....>", 200)
                Ifail()

                ' Main opens only after the database version, the setup values and the local
                ' configuration have all loaded.
                Main.Show()
            Else
                MsgBox("¡Existe un error en la tabla principal de la base de Datos!", MsgBoxStyle.Exclamation, "Verifique la versión de la base de datos")
                End
            End If
        Else
            mustradatos("Cancelando Requerimiento de Servidor", "Reintentando....>", 100)
            End
        End If

    End Sub

  
End Class
