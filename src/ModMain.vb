' Holds the program-wide settings as module fields (constants, flags and StringBuilder texts) and
' the startup steps that fill and use them. LeerInicio reads the local ini file, splits it into
' company records, picks the preferred one and passes its fields to AsiggDats, which fills the
' server, database, path and folder globals. ReinicioEmpresa reads those globals: it checks the
' database, loads setup values, dresses the main form, runs the path and permission checks in
' VerificarPermisosdeRutasyRed and Working_Local, and switches menus through VerificarModulos. The
' ini file therefore has to be read before ReinicioEmpresa runs.
Imports MySql.Data.MySqlClient
Imports System.IO.Ports
Imports System.Text
Imports TfhkaNet
Imports DFiscalCOM
Imports DTPDFiscalCOM
Imports System.Data.OleDb
Partial Module ModMain
Friend Const MyOwnCode As String = "5"
Friend Const SoftName As String = "Sistemas DordaBex - Clinicas "
Friend Const Publicity As String = " Soluciones Profesionales en Software Administrativo Comercial y Especializado.  Visitenos en www.vendor.example"
Friend Const nUnlookey As String = "<UNLOCK_KEY>"
Friend Const MyDBersion As Int16 = 77
Friend Const DateDefault As String = "1999-01-01"
Friend Const lomasnuevo As String = "http://www.vendor.example/ve/productos/clinicas_/last_modified11.html"
Friend Const Tidentifica As String = "Clinica"
Friend Const TnFold As String = "Base"
Friend Const TnDaBas As String = "D3CLINIC_POST"
Friend Const TnExplico As String = "\Sistemas DordaBex\DordaBex Clínicas\"
Friend Const Tnfileinfo As String = "Center\eLoad.ini"
Friend Const MyDBersionLastUpdate As Int16 = 49
Friend Const dataBback As String = "7.sql"
Friend WhereIam As Boolean
Friend eRemote As Boolean
Friend Ltrue As Boolean
Friend LdemoX As Byte
Friend SopDeclneNot As Boolean = False
Friend ModoDeveloper As Boolean = False
Friend UsarBiometricFingerKey As Int32

Friend Const Nmayor As String = "1" 'numero para mayor release major version
Friend Const Nminor As String = "1" 'numero para minr release minor version
Friend Const Nmrev As String = "18" 'Numero para menor revisions
Friend Const Nmdate As String = "14AB25"
''' <summary>
''' Version text built from the three parts above, so with these values it reads "1.1.18";
''' ReinicioEmpresa shows it on the display and in the window title.
''' </summary>
Friend Const localVert As String = Nmayor & "." & Nminor & "." & Nmrev

Friend Const Tasaiva1Const As Double = 16.0
Friend Const Tasaiva2Const As Double = 8.0
Friend Const Tasaiva3Const As Double = 31.0
Friend Pfiscal As Boolean
Friend PFNerror As Boolean = False
Friend lAZz As String
Friend soy_sucursal As Boolean
Friend Fis1 As Boolean
Friend Fis2 As Boolean
Friend Fis3 As Boolean
Friend Fis4 As Boolean
Friend Fis5 As Boolean
Friend Fis6 As Boolean
Friend Fis7 As Boolean
Friend Fis8 As Boolean
Friend SIcodigobarra As Boolean
Friend SItipCodBar As Int32
Friend CodPartfis As Int16
Friend NcopiasFacturasAlterna As Int32
Friend lremotaBool As Boolean
Public maximodia_afact As Int16
Friend ncopias1 As Int32
Friend ncopias2 As Int32
Friend NroCopiasGuia As Int32
Friend ncopiasRemote As Int32
Friend TipMone1 As Int16
Friend TipMone2 As Int16
Friend TipMone3 As Int16
Friend TipMone4 As Int16
Friend TipMone5 As Int16
Friend Iva1, Iva2, Iva3, Unidadtributaria As Double
Friend MyCodeCountry As Int16
Friend MyContribuyentE As Int16
Friend IsContribuyente As Boolean 'actualizado o No el Contribuyente
Friend IsAgenteRetIva As Boolean 'Actualizado o No Agente de Retencion de Iva
Friend Max_des As Double
Friend ModVpos As Int32
Friend YesVpos As Int32
Friend IlimiteCredit As Int16
Friend Vmonexa1 As Double
Friend Vmonexa2 As Double
Friend Vmonexa3 As Double
Friend Vmonexa4 As Double
Friend Vmonexa5 As Double
Friend Vmonexb1 As Double
Friend Vmonexb2 As Double
Friend Vmonexb3 As Double
Friend Vmonexb4 As Double
Friend Vmonexb5 As Double
Friend VMaxsaldo1 As Double
Friend VMaxsaldo2 As Double
Friend MeRetienenIVA As Double
Friend MdescU As Boolean
Friend yesIva As Boolean
Friend PredBs2 As Boolean
Friend SerObl As Boolean
Friend SerIn As Boolean
Friend EnvMail As Boolean
Friend EnvMail1 As Boolean
Friend EnvMail2 As Boolean
Friend Max_ReC As Boolean
Friend OtraMonedaFac As Boolean
Friend OperaStar As Boolean
Friend Serfact As Boolean
Friend PREPARAsERIAL As Boolean
Friend prohibirfact As Boolean
Friend guiaObli As Boolean
Friend exigecontrolN As Boolean
Friend impfindia As Boolean
Friend VporPlanes As Boolean
Friend StartEmpresa As Boolean
Friend exigeClienteVentas As Boolean
Friend DesactivaReporte As Boolean
Friend SinImp As Boolean
Friend ventasEnPerdida As Boolean
Friend DesactivarCTRS As Boolean
Friend claveendday As Boolean
Friend claveBeginDay As Boolean
Friend yesF7 As Boolean
Friend WhitoutSafe As Boolean
Friend IupdateYes As Boolean
Friend yessavepedid As Boolean
Friend SiNoF4ventas As Boolean
Friend SiNoF2Ventas As Boolean
Friend lockerrorinventa As Boolean
Friend ParkCrlMdl As Boolean
Friend UsingDigInvoice As Boolean
Friend KeepPortFPOpen As Boolean
Friend SiTasaCambioxprod As Boolean
Friend KeyToFactaCredit As Boolean
Friend NotAliniciar As Boolean
Friend PermiteNTE As Boolean
Friend ClaveAplicarCompra As Boolean
Friend AplicarCompraalFinalizar As Boolean
Friend LotesInSeccExpired As Boolean
Friend VenderSinExiste As Boolean
Friend SiDctoGlobalSobreDcTOUni As Boolean
Friend NoBiometricHere As Boolean
Friend PermitirMenuTactil As Boolean
Friend PermiteSMS As Boolean
Friend SiDifPriceXCaja As Boolean
Friend KeyVueltoCambio As Boolean
Friend ExigeQtyPiezas As Boolean
Friend ExigirRefrenciaINDocs As Boolean
Friend NoCodeRepite As Boolean
Friend FctATercerosSi As Boolean
Friend AgruParCnctosSi As Boolean
Friend PvpEnOtraMOneda As Boolean
Public CambiaTasaIva As Int16
Public OperaOEquipocc As Int16
Public SobreGiroMax As Int16
Public nMaxdocsaCrdit As Int16
Public DevItemsYes As Int16
Public SucurYes As Int16
Public FilialEYes As Int16
Public CuentasEnDivisasShort As Int16
Friend HrespA As Boolean
Friend LovenDen As Boolean
''' <summary>
''' Text settings are StringBuilder fields so they can be refilled in place: code clears one by
''' setting Length to 0 and then appends the new value, as AsiggDats does, instead of assigning a
''' new object.
''' </summary>
Friend SerialMaquinaN As New StringBuilder
Friend Pfdate As New StringBuilder
Friend pftime As New StringBuilder
Friend Hoyes As New StringBuilder
Friend AhoraEs As New StringBuilder
Friend PFpuerto As New StringBuilder
Friend GavPuerto As New StringBuilder
Friend GavTipo As New StringBuilder
Friend DisPuerto As New StringBuilder
Friend DisTipo As New StringBuilder
Friend HuellasTipo As New StringBuilder
Friend GarantiaCampo As New StringBuilder
Friend ImpFact As New StringBuilder
Friend ImpOrde As New StringBuilder
Friend ImpGuia As New StringBuilder
Friend ImpGuiaTr As New StringBuilder
Friend ImpPedi As New StringBuilder
Friend ImpPres As New StringBuilder
Friend ImpNpre As New StringBuilder
Friend ImpReci As New StringBuilder
Friend ImpOrdenServicio As New StringBuilder
Friend ImpFactAlternative As New StringBuilder
Friend tipoFactAlternative As New StringBuilder
Friend PFpuertoAlterno As New StringBuilder
Friend NdataPrintIPFollowAlterna As New StringBuilder
Friend LTipoFactuRemoto As New StringBuilder
Friend Limpreremota As New StringBuilder
Friend NombreCajaLocal As New StringBuilder
Friend ParamEmailSends As New StringBuilder
Friend NdataPrintIPFollow As New StringBuilder
Friend tipoFact As New StringBuilder
Friend tipoOrde As New StringBuilder
Friend tipoguia As New StringBuilder
Friend tipoguiaTr As New StringBuilder
Friend tipoPedi As New StringBuilder
Friend tipoRemo As New StringBuilder
Friend tipoRecibo As New StringBuilder
Friend TipoOrdenServicio As New StringBuilder
Friend TipoOrdenCompra As New StringBuilder
Friend NombreEmpresa As New StringBuilder
Friend fantasia As New StringBuilder
Friend NPremisE As New StringBuilder
Friend FraudeRif As New StringBuilder
Friend RifEmpresa As New StringBuilder
Friend DirEmpresa As New StringBuilder
Friend TelEmpresa As New StringBuilder
Friend mensajeOtro As New StringBuilder
Friend MensajeEnFacturayNotas As New StringBuilder
Friend FisMsgDynamic As New StringBuilder
Friend MensajeInAlldocsFiscales As New StringBuilder
Friend MensajeINAlldocs As New StringBuilder
Friend mensajePre As New StringBuilder
Friend MensajeGuiaDespacho As New StringBuilder
Friend IDpais As New StringBuilder
Friend IVApais As New StringBuilder
Friend NombrePais As New StringBuilder
Friend MoneSimb As New StringBuilder
Friend DocSTR As New StringBuilder
Friend ClienteSTR As New StringBuilder
Friend PalabraBase As New StringBuilder
Friend Mone As New StringBuilder
Friend Monex1 As New StringBuilder
Friend Monex2 As New StringBuilder
Friend Monex3 As New StringBuilder
Friend Monex4 As New StringBuilder
Friend Monex5 As New StringBuilder
Friend NBackTimeComp As Byte = 17
Friend NBackYesHere1 As Boolean = True
Friend NBackFullYesHere1 As Boolean = True
Friend NMerchantParam As New StringBuilder
Friend Ndatamerchant As New StringBuilder
Friend visorisopen As Int32
Friend RutaMain As New StringBuilder
Friend RoutInCloud As New StringBuilder
Friend RutaLocal As New StringBuilder
Friend RutaBackup As New StringBuilder
''' <summary>
''' Default company folder "Base\"; AsiggDats replaces it with TnFold plus the PATH5 value from the
''' ini, so PATH5=3 gives "Base3\".
''' </summary>
Friend EmpFolder As String = TnFold & "\"

Friend Suc_localHost As New StringBuilder
Friend Suc_Global As New StringBuilder
Friend Suc_RGlobaL As New StringBuilder
Friend LosMediosCobros As New StringBuilder

Friend CodigoCountryMain As Int32 = 862
Friend eDec As Boolean
Friend SoyFacturadorPOSCaja As Byte = 1
''' <summary>
''' Starts as TnDaBas; AsiggDats overwrites it with the DBASE value joined to the PATH4 value, so
''' DBASE=clinic and PATH4=2 give "clinic2".
''' </summary>
Friend DBGlobal As String = TnDaBas
Friend DB_INT As Int16 = 0
Friend RutaMysqlS As New StringBuilder
Friend LoclAllSystesms As Boolean = False
''' <summary>
''' Overwritten by the SERVER entry of the chosen ini record.
''' </summary>
Friend Ser_localHost As String = "localhost"
''' <summary>
''' Default account; AsiggDats replaces this field and the next one only when both the UDBMN and
''' PSDBM entries come back non-empty from DesEncriptarCadena.
''' </summary>
Friend UserDordaBexRoot As String = "root_dordabex_cl"
Friend PassDordaBexRoot As String = "<DB_ROOT_PASSWORD>"
''' <summary>
''' True when the ini TASK value is above zero; ReinicioEmpresa then records the Windows user name
''' in UsuarioWin.
''' </summary>
Friend NroInstancias As Boolean = False
Friend YoSoy As String = ""
Friend UsuarioWin As String = ""
Friend UsuarioEnMemoriaTemporal As String = ""
Friend Quien_es As String = ""
Friend OperadorDiariodeTurno As String = ""
Friend EstacionDiarioTurno As String = ""
Friend Quien_esDiarioOper As String = ""
Friend TipTon As Boolean = False
Friend NFacturaGeneral As String
Friend NCreditoGeneral As String
Friend NHojaSeriales As String
Friend NGuiaDespacho As String
Friend NNotadeEntrega As String
Friend NDebitogeneral As String
Friend NControlft As String
Friend NreciboX As String
Friend SerieNroUniqueA As String
Friend SerieNroUniqueB As String
Friend Impr_thfka As New TfhkaNet.IF.VE.Tfhka()
Friend PuertoFiscalPrinter As SerialPort = Nothing
Friend Dfiscal As New DFiscalCOMClass()
Friend DTPDfiscal As New DTPDFiscalCOMClass()
Friend CodigoEmpresaX As Int32 = 0
Friend continuar As Boolean = False
Friend eTemporal_Data As New StringBuilder()
''' <summary>
''' Applied to the main panel, menu and touch toolbar in ReinicioEmpresa.
''' </summary>
Friend MyColorDordaBex As Color = Color.SeaGreen
Private AquiCopiasParam As New StringBuilder()
Friend DFactureAnswerSTR As New StringBuilder
Friend ModoRobot As Byte = 0
Friend NombreEquipoDEfaultLocal As String = ""
''' <summary>
''' Returns False only when the ini file is missing or reading it throws. It returns True even when
''' no record has enough fields, and in that case no global is changed. An empty file yields one
''' empty record, which fails the field count, so it also returns True untouched.
''' </summary>
Friend Function LeerInicio() As Boolean
    ' Tnfileinfo has no leading separator, so RutaLocal must already end with a backslash for this
    ' path to resolve.
    Dim check_ini As String = RutaLocal.ToString & Tnfileinfo
    Dim I As Int32
    If My.Computer.FileSystem.FileExists(check_ini) = False Then
        Return False
    End If
    Dim Pdatos As New StringBuilder
    Dim PData() As String, NdataP() As String
    Dim NPref As Int32, NRegPref As Int32
    Pdatos.Length = 0
    Dim Linea As String
    Try
        ' Uses the legacy file number 1; the Catch closes it as well, so a failed read does not
        ' leave that number open.
        FileOpen(1, check_ini, OpenMode.Input)
        With Pdatos
            While Not (EOF(1))
                Linea = Trim(LineInput(1))
                ' Lines starting with // are skipped as comments, and so are blank lines.
                If Not (Left(Linea, 2) = "//") Then
                    If Linea <> "" Then
                        ' The record terminator is kept as is so the Split below can cut the text
                        ' on it. Every other line loses its first character and gets the "/~/"
                        ' field separator, so "xSERVER=host" becomes "SERVER=host/~/".
                        If Linea = "[/EMP]" Then
                            .Append(Linea)
                        Else
                            .Append(Mid(Linea, 2) & "/~/")
                        End If
                    End If
                End If
            End While
        End With
        FileClose(1)
    Catch ex As Exception
        FileClose(1)
        Return False
    End Try
    ' Text after the last "[/EMP]" becomes the final array element, which the loop below never
    ' checks for a preference. If the file has one unterminated record, the array has only that
    ' element and it is still used through the default index 0.
    PData = Split(Trim(Pdatos.ToString), "[/EMP]")
    NRegPref = 0
    ' Each record needs more than 14 fields, with the tenth (index 9) holding PREF. Every record
    ' marked PREF=1 overwrites NRegPref, so the last marked record wins; with none marked, record
    ' 0 is used.
    For NPref = 0 To UBound(PData) - 1
        If Trim(PData(NPref)) <> "" Then
            NdataP = Split(PData(NPref), "/~/")
            If UBound(NdataP) > 13 Then
                If Val(Replace(NdataP(9), "PREF=", "")) = 1 Then NRegPref = NPref
            End If
        End If
    Next NPref
    Dim PWithTas As New Correo
    ' Each record already ends in "/~/", so adding two more separators gives three trailing empty
    ' fields. A record of 14 lines splits to indexes 0..16, so indexes 14 to 16 exist and are
    ' empty when the UDBMN, PSDBM and PDFRE lines are absent.
    Dim SDatoPlusr = "/~//~/"
    NdataP = Split(PData(NRegPref) & SDatoPlusr, "/~/")
    ' Fields are taken by position, not by key; Replace only strips the key prefix. Reordering
    ' lines in the file therefore sends values to the wrong parameters.
    If UBound(NdataP) > 13 Then
        AsiggDats(Replace(NdataP(1), "NAME=", ""), Replace(NdataP(3), "SERVER=", ""),
                  Replace(NdataP(4), "DBASE=", ""), Replace(NdataP(10), "PATH4=", ""),
                  PWithTas.DesEncriptarCadena(Replace(NdataP(5), "PASSDB=", "")),
                  Replace(NdataP(6), "PATH1=", ""), Replace(NdataP(11), "PATH5=", ""),
                  Replace(NdataP(7), "PATH2=", ""), Replace(NdataP(8), "PATH3=", ""), Replace(NdataP(12), "PATH6=", ""),
                  Val(Replace(NdataP(13), "TASK=", "")), Val(Replace(NdataP(2), "TYPE=", "")),
                  PWithTas.DesEncriptarCadena(Replace(NdataP(14), "UDBMN=", "")),
                  PWithTas.DesEncriptarCadena(Replace(NdataP(15), "PSDBM=", "")), Replace(NdataP(16), "PDFRE=", ""))
    End If
    Return True
End Function
''' <summary>
''' Copies one ini record into the shared globals and makes sure every folder path ends with a
''' backslash, so later concatenations such as RutaMain &amp; EmpFolder form valid paths.
''' </summary>
Private Sub AsiggDats(ByVal Nfantasi1 As String, ByVal Nserver1 As String, ByVal Ndb1 As String, ByVal Nnumdb1 As String,
                      ByVal Npass1 As String, ByVal NrMain As String, ByVal NrmainFolerNUm As String, ByVal Nrbackup1 As String,
                      ByVal Nrmsyql1 As String, ByVal Nrcloudd1 As String, ByVal Nmtask1 As Int16,
                      ByVal Nwhereser1 As Int16, Nusermain As String, NpassMain As String, Nfreenow As String)
    fantasia.Length = 0
    fantasia.Append(Nfantasi1)
    Ser_localHost = Nserver1
    DBGlobal = Ndb1 & Nnumdb1
    RutaMain.Length = 0
    RutaMain.Append(NrMain)
    RutaBackup.Length = 0
    RutaBackup.Append(Nrbackup1)
    RutaMysqlS.Length = 0
    RutaMysqlS.Append(Nrmsyql1)
    RoutInCloud.Length = 0
    RoutInCloud.Append(Nrcloudd1)
    EmpFolder = TnFold & NrmainFolerNUm & "\"

    NroInstancias = False
    If Nmtask1 > 0 Then NroInstancias = True
    ' Only TYPE=2 sets the flag. ReinicioEmpresa then shows the message about connecting to a
    ' remote server, naming Ser_localHost.
    If Nwhereser1 = 2 Then
        WhereIam = True
    Else
        WhereIam = False
    End If

    ' For example "C:\Data" becomes "C:\Data\", so adding EmpFolder later yields "C:\Data\Base3\".
    If Right(RutaMain.ToString, 1) <> "\" Then RutaMain.Append("\")
    If Right(RutaBackup.ToString, 1) <> "\" Then RutaBackup.Append("\")
    If Right(RutaMysqlS.ToString, 1) <> "\" Then RutaMysqlS.Append("\")
    ' The cloud path may be empty when it is not configured; it gets a backslash only when it
    ' holds text, so it never becomes a lone "\".
    If RoutInCloud.ToString <> "" And Right(RoutInCloud.ToString, 1) <> "\" Then RoutInCloud.Append("\")
    If Nusermain <> "" And NpassMain <> "" Then
        UserDordaBexRoot = Nusermain
        PassDordaBexRoot = NpassMain
    End If
End Sub
''' <summary>
''' Sets up the session for the company chosen from the ini. If the database check or the loading of
''' setup values fails, End stops the whole program before any form work. A failed path check does
''' not stop startup; it blocks work through DeteneryBloquear(True) and leaves the module menus as
''' they were.
''' </summary>
Friend Sub ReinicioEmpresa()
    If VerificarVerDB() = True Then
        If CargarSetupValues() = True Then
            CONF_LOCAL_OPEN()
        Else
            End
        End If
    Else
        End
    End If
    Main.UpdateHeres()
    Main.Panel1.BackColor = MyColorDordaBex
    Main.MainMenu1.BackColor = MyColorDordaBex

    MyFondoImagen()

    DisplayLCD(" Ver. " & localVert, SoftName)
    ' "\MySQL\" is exactly seven characters, so a path such as "C:\Program Files\MySQL\" gets the
    ' result of ApropiateMysqlVersions appended. A path already pointing deeper is left as it is.
    If Right(RutaMysqlS.ToString, 7) = "\MySQL\" Then
        RutaMysqlS.Append(ApropiateMysqlVersions(RutaMysqlS.ToString))
    End If
    HideLMenus(False)
    If VerificarPermisosdeRutasyRed() = True Then
        DeteneryBloquear(False)
        VerificarModulos()
    Else
        DeteneryBloquear(True)
    End If
    ' "Impresora Fiscal" is sixteen characters. An invoice printer setting that starts with it
    ' starts the fiscal printer setup and sets Pfiscal; any other setting clears it.
    If Left(ImpFact.ToString, 16) = "Impresora Fiscal" Then
        Dim objFiscales As New Fiscales
        objFiscales.Set_IniciaPF(ImpFact.ToString)
        Pfiscal = True
    Else
        Pfiscal = False
    End If
    If WhereIam Then MsgBox("¡Conectado Satisfactoriamente con Servidor Remoto!", MsgBoxStyle.Information, "Servidor: " & Ser_localHost)
    Cobremos()
    ' Operator, station and cached user are cleared here; the window title built below shows
    ' whatever OperadorDiariodeTurno holds by the time the later calls have run.
    OperadorDiariodeTurno = ""
    EstacionDiarioTurno = ""
    UsuarioEnMemoriaTemporal = ""
    ' The Windows user name is kept only when the ini TASK value enabled that mode; otherwise it
    ' stays empty.
    If NroInstancias Then
        UsuarioWin = System.Environment.UserName
    Else
        UsuarioWin = ""
    End If
    TipTon = False
    Dim AcrateY As New ParamOnlyDordaBex

    ' The outcome of the activation check on the company tax id only decides the caption of the
    ' activation menu item.
    If AcrateY.YesIniciarParamDataD3All(RifEmpresa.ToString, True) Then
        Main.mnuactivarSofware.Text = "Acerca de.."
    Else
        Main.mnuactivarSofware.Text = "Activar Programa"
    End If
    ElprotoMilaloncito()
    Main.Tlmain.Visible = False
    Main.Tlmain.BackColor = MyColorDordaBex
    ' The touch toolbar is hidden and recoloured first, then shown only when the setting allows
    ' it.
    If PermitirMenuTactil = True Then
        Main.Tlmain.Visible = True
    End If
    Main.IniciaFlagData()
    ' The company name is cut to its first 70 characters so the title stays short.
    Main.Text = "Sistemas DordaBex - Clinicas  Ver.  " & localVert & "  " & Left(NombreEmpresa.ToString, 70) & ".. Usuario: (" & OperadorDiariodeTurno & ").."
    ' Developer mode replaces the whole title, dropping the company name and operator.
    If ModoDeveloper Then
        MsgBox("¡Modo Desarrollador Activado!", MsgBoxStyle.Exclamation, "Programa en Modo de Pruebas")
        Main.Text = "Sistemas DordaBex - Clinicas  Ver.  " & localVert & "  Modo Desarrollador Activado  "
    End If
End Sub
''' <summary>
''' Runs three checks in order and stops at the first failure with a message and False: the main
''' path exists, Working_Local passes, and the main path allows reading and writing. A Working_Local
''' failure ends the program outright. Folder creation only happens after all three pass.
''' </summary>
Friend Function VerificarPermisosdeRutasyRed() As Boolean
    If Not My.Computer.FileSystem.DirectoryExists(RutaMain.ToString) Then
        MsgBox("¡La Ruta principal del programa es incorrecta o No Existe!" & vbCrLf & RutaMain.ToString,
               vbSystemModal Or vbCritical, "Ruta del programa Incorrecta")
        Return False
    ElseIf Not Working_Local() Then
        MsgBox("¡No hay Privilegios administrativos en este Equipo!" & vbCrLf & "¡Debe ejecutar este programa como Administrador!")
        End
        Return False
    ElseIf Not Working_StNetworks(RutaMain.ToString) Then
        MsgBox("¡No tiene permisos de Lectura y Escritura en la Ruta Principal Especificada!" & vbCrLf &
               "¡Verifique los permisos de Archivos Compartidos en el Servidor¡",
               MsgBoxStyle.Exclamation, "Permiso denegado de Escritura")
        Return False
    End If
    ' A company whose folder is missing gets its folder tree.
    If Not My.Computer.FileSystem.DirectoryExists(RutaMain.ToString & EmpFolder) Then MakeFoldersVersion(RutaMain.ToString & EmpFolder)
    ' So does the company's folder beside the program, where the label layouts are kept.
    If Not My.Computer.FileSystem.DirectoryExists(RutaLocal.ToString & EmpFolder & "Servicios") Then MakeFoldersVersion(RutaLocal.ToString & EmpFolder)
    Return True
End Function
''' <summary>
''' Each menu is hidden first and shown only when its setting is set, so repeated calls follow the
''' current settings and do not keep an earlier visible state.
''' </summary>
Friend Sub VerificarModulos()   '::: Activo Y Desactivo los modos de trabajo 
    Main.SucursalesToolStripMenuItem.Visible = False
    If SucurYes > 0 Then Main.SucursalesToolStripMenuItem.Visible = True
    Main.mnuFilialMain.Visible = False
    If FilialEYes > 0 Then Main.mnuFilialMain.Visible = True
    Main.mnuvpos.Visible = False
    If ModVpos <> 0 Then Main.mnuvpos.Visible = True
    Main.RetenMnuItem.Visible = False
    Main.mnuline.Visible = False

    ' Outside Venezuela the retention menu and its separator stay hidden. Inside, they are shown,
    ' but the issue and pending-retention items are enabled only for a VAT withholding agent.
    If MyCodeCountry = CodigosPaises.Vzla Then     '' Is Venezuela
        Main.RetenMnuItem.Visible = True
        Main.mnuline.Visible = True
        Main.mnuRetIvaEmite.Enabled = False
        Main.RetencionesPorRecibirDelClienteToolStripMenuItem.Enabled = False
        If IsAgenteRetIva = True Then
            Main.mnuRetIvaEmite.Enabled = True
            Main.RetencionesPorRecibirDelClienteToolStripMenuItem.Enabled = True
        End If
    End If
    Main.MnuModext1.Visible = False
    If ParkCrlMdl = True Then Main.MnuModext1.Visible = True
    Main.DocumentosPorFacturarToolStripMenuItem.Visible = False
    If PermiteNTE Then Main.DocumentosPorFacturarToolStripMenuItem.Visible = True
    Main.EnviarSMSMasivoToolStripMenuItem.Visible = False
    If PermiteSMS = True Then Main.EnviarSMSMasivoToolStripMenuItem.Visible = True
End Sub
''' <summary>
''' Returns True only when CheckRutaWrite succeeds and the local program path also passes
''' Working_StNetworks; the network check is skipped when the first test fails.
''' </summary>
Friend Function Working_Local() As Boolean
    Dim ServConn As New InternosInst.VlocinfNK
    If ServConn.CheckRutaWrite = True Then
        If Working_StNetworks(RutaLocal.ToString) = True Then
            Return True
        Else
            Return False
        End If
    Else
        Return False
    End If
End Function
End Module
