' Drives a fiscal printer through the native LANNEREL_COM_FISCAL.dll by sending JSON command
' strings and reading JSON replies. The status and report functions call LANNEREL_Iniciopts to
' open the link, send one message with bEnviar_Mensaje, and read the reply into a 256-character
' buffer with bLeer_Respuesta. AdministraResultLANNEREL parses that reply and hands its "code" to
' LANNEREL_StatusErroR, which turns it into True or a message box and False. The shared flag
' KeepPortFPOpen decides whether opening and closing really happen, and PFNerror records a failed
' connection or read. LANNEREL_func loads the printer's date, serial, tax id and next document
' numbers into shared buffers, which LANNEREL_fechaPrinter then checks against the program's date.
Imports System.Web.Script.Serialization

Partial Public Class FiscalPrinters_Lannerel
    Dim nx As New Clinicas.Correo
    ''' <summary>
    ''' Declare without an Ansi or Unicode modifier marshals these String arguments as ANSI. The
    ''' Short is the link type chosen in LANNEREL_OpenPort: 2 for "IP", 3 for "MQTT", otherwise 1
    ''' with the text of pfpuerto itself as the name.
    ''' </summary>
    Public Declare Function bAbrir_Comunicacion Lib "LANNEREL_COM_FISCAL.dll" Alias "bAbrir_Comunicacion" (sPuerto As Short, strNombre As String) As Boolean
    Public Declare Function bCerrar_Comunicacion Lib "LANNEREL_COM_FISCAL.dll" Alias "bCerrar_Comunicacion" () As Boolean
    Public Declare Function Enviar_Archivo_Comandos Lib "LANNEREL_COM_FISCAL.dll" Alias "Enviar_Archivo_Comandos" (strNombreArchivo As String) As Boolean
    ''' <summary>
    ''' The StringBuilder arguments are buffers for the DLL to fill, and callers pass the builder's
    ''' Capacity as the size argument.
    ''' </summary>
    Public Declare Function bLeer_Ultimo_Documento Lib "LANNEREL_COM_FISCAL.dll" Alias "bLeer_Ultimo_Documento" (ByVal strDocumento As System.Text.StringBuilder, strSize As Integer) As Boolean
    Public Declare Function bLeer_Respuesta Lib "LANNEREL_COM_FISCAL.dll" Alias "bLeer_Respuesta" (ByVal pstrRtaComando As Text.StringBuilder, strSize As Integer) As Boolean
    Public Declare Function bEnviar_Mensaje Lib "LANNEREL_COM_FISCAL.dll" Alias "bEnviar_Mensaje" (strComandos As String) As Boolean

    ''' <summary>
    ''' Sets PFNerror to True only when two open attempts in a row both fail, and clears it on entry
    ''' so a stale failure does not carry over.
    ''' </summary>
    Private Sub LANNEREL_OpenPort()
        PFNerror = False

        Dim lResM As Boolean
        Dim sPuertoF As String
        Dim rPort As Short = 1

        ' Any earlier link is closed before opening, so this can run again on a live connection,
        ' as LANNEREL_IniciarPuertosInForze does.
        bCerrar_Comunicacion()

        sPuertoF = pfpuerto.ToString
        If sPuertoF = "IP" Then
            rPort = 2
            sPuertoF = NdataPrintIPFollow.ToString
            If sPuertoF = "" Then sPuertoF = "127.0.0.1"
        ElseIf sPuertoF = "MQTT" Then
            rPort = 3
            sPuertoF = NdataPrintIPFollow.ToString
            If sPuertoF = "" Then sPuertoF = "127.0.0.1"
        End If
        lResM = bAbrir_Comunicacion(rPort, sPuertoF)

        ' One retry follows the first failure before the error flag is raised.
        If Not lResM Then
            lResM = bAbrir_Comunicacion(rPort, sPuertoF)
            If Not lResM Then
                PFNerror = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' With KeepPortFPOpen set, this does nothing, so a session meant to stay open survives every
    ''' operation that ends by calling it.
    ''' </summary>
    Friend Sub LANNEREL_Closeport()
        If KeepPortFPOpen = False Then
            bCerrar_Comunicacion()
        End If
    End Sub

    ''' <summary>
    ''' The flag is cleared so that LANNEREL_Closeport really closes. It is restored only after the
    ''' reopen, so a kept-open link is rebuilt without changing the caller's setting.
    ''' </summary>
    Friend Sub LANNEREL_IniciarPuertosInForze()
        Dim Tempop As Boolean = KeepPortFPOpen
        KeepPortFPOpen = False
        LANNEREL_Closeport()
        LANNEREL_OpenPort()
        KeepPortFPOpen = Tempop
    End Sub

    ''' <summary>
    ''' Opens only when the link is not meant to be kept open. With KeepPortFPOpen set, it relies on
    ''' an earlier open still being live.
    ''' </summary>
    Friend Sub LANNEREL_Iniciopts()
        If KeepPortFPOpen = False Then LANNEREL_OpenPort()
    End Sub

    ''' <summary>
    ''' Sends the same query as LANNEREL_GetReadStatus, but this one leaves the link open afterwards.
    ''' </summary>
    Friend Function LANNEREL_CheckPrinter() As Boolean

        LANNEREL_Iniciopts()

        Dim tresult As Boolean = False

        Dim jsonCadena As String = "{""cmd"":""StaInf"",""data"": {""status"":""StaPtr""}}"
        Dim exitoEnvio As Boolean = bEnviar_Mensaje(jsonCadena)

        If exitoEnvio = False Then
            Return False
        Else
            ' 256 characters is the most room the DLL is told it has for the reply.
            Dim sbArrayResp As New Text.StringBuilder(256)
            exitoEnvio = bLeer_Respuesta(sbArrayResp, sbArrayResp.Capacity)
            If exitoEnvio Then
                tresult = AdministraResultLANNEREL(sbArrayResp.ToString)
            End If
            Return tresult
        End If
    End Function
    ''' <summary>
    ''' Returns False for an empty reply and for any reply that fails to parse. Otherwise the result
    ''' is decided by LANNEREL_StatusErroR from the "code" value alone.
    ''' </summary>
    Friend Function AdministraResultLANNEREL(errltexto As String) As Boolean
        If errltexto = "" Then
            Return False
        Else
            Try
                Dim miSerializador As New JavaScriptSerializer()
                Dim respuestaDict As Dictionary(Of String, Object) = miSerializador.Deserialize(Of Dictionary(Of String, Object))(errltexto)

                ' Each of the keys "code", "cmd" and "dataD" must be present and convertible to
                ' String. A missing key or an unconvertible value throws, and the Catch returns
                ' False with no message box.
                Dim codigoa As String = CStr(respuestaDict("code"))
                Dim cmda As String = CStr(respuestaDict("cmd"))
                Dim dataDa As String = CStr(respuestaDict("dataD"))

                Return LANNEREL_StatusErroR(codigoa)
            Catch ex As Exception
                Return False
            End Try
        End If

    End Function
    ''' <summary>
    ''' Runs the same status query as LANNEREL_CheckPrinter, then calls LANNEREL_Closeport on both
    ''' the send-failure path and the reply path.
    ''' </summary>
    Friend Function LANNEREL_GetReadStatus() As Boolean
        LANNEREL_Iniciopts()
        Dim tresult As Boolean = False
        Dim jsonCadena As String = "{""cmd"":""StaInf"",""data"": {""status"":""StaPtr""}}"
        Dim exitoEnvio As Boolean = bEnviar_Mensaje(jsonCadena)
        If exitoEnvio = False Then
            LANNEREL_Closeport()
            Return False
        Else
            Dim sbArrayResp As New Text.StringBuilder(256)
            exitoEnvio = bLeer_Respuesta(sbArrayResp, sbArrayResp.Capacity)
            If exitoEnvio Then
                tresult = AdministraResultLANNEREL(sbArrayResp.ToString)
            End If
            LANNEREL_Closeport()
            Return tresult
        End If
    End Function
    ''' <summary>
    ''' Sends the Z report command and returns True only when a reply is read and its code maps to
    ''' success.
    ''' </summary>
    Friend Function LANNEREL_CierreZ() As Boolean
        Try
            Dim tResult As Object = False
            LANNEREL_Iniciopts()
            Dim jsonCadena As String = "{""cmd"":""genImpRepZ"",""data"":1}"
            Dim exitoEnvio As Boolean = bEnviar_Mensaje(jsonCadena)
            Dim sbArrayResp As New Text.StringBuilder(256)
            ' The success flag from the send is overwritten here, so only the read and the reply's
            ' code decide the result.
            exitoEnvio = bLeer_Respuesta(sbArrayResp, sbArrayResp.Capacity)
            If exitoEnvio Then tResult = AdministraResultLANNEREL(sbArrayResp.ToString)
            LANNEREL_Closeport()
            Return tResult
        Catch ex As Exception
            MsgBox("Ocurrio un Error al realizar el cierre diario Z ", vbCritical, "Impresora Fiscal")
            LANNEREL_GetReadStatus()
        End Try
    End Function
    ''' <summary>
    ''' Follows the same flow as LANNEREL_CierreZ but sends the X report command "impRepX".
    ''' </summary>
    Friend Function LANNEREL_CierreX() As Boolean
        Try
            Dim tResult As Object = False
            LANNEREL_Iniciopts()
            Dim jsonCadena As String = "{""cmd"":""impRepX"",""data"":1}"
            Dim exitoEnvio As Boolean = bEnviar_Mensaje(jsonCadena)
            Dim sbArrayResp As New Text.StringBuilder(256)
            exitoEnvio = bLeer_Respuesta(sbArrayResp, sbArrayResp.Capacity)
            If exitoEnvio Then tResult = AdministraResultLANNEREL(sbArrayResp.ToString)
            LANNEREL_Closeport()
            Return tResult
        Catch ex As Exception
            MsgBox("Ocurrio un Error al realizar el cierre diario Z ", vbCritical, "Impresora Fiscal")
            LANNEREL_GetReadStatus()
        End Try
    End Function

    ''' <summary>
    ''' Maps the printer's reply code, compared as text, to a result. Only "0" and "39" return True,
    ''' and every other code, known or not, shows a message box and returns False.
    ''' </summary>
    Private Function LANNEREL_StatusErroR(nError As String) As Boolean

        Select Case nError
            Case "0"
                Return True
            Case "1"
                MsgBox("Comando se Rx Error en la Trama, JSON Incompleto", MsgBoxStyle.Exclamation, "Error de Trama")
                Return False
            Case "2"
                MsgBox("Comando se Rx Error en el JSON, un dato Incompleto o no adecuado (int mal Rx)", MsgBoxStyle.Exclamation, "Error de JSON (Dato Incompleto/Inadecuado)")
                Return False
            Case "3"
                MsgBox("Comando se Rx Error en el JSON, JSON vacío", MsgBoxStyle.Exclamation, "Error de JSON (Vacío)")
                Return False
            Case "4"
                MsgBox("Comando se Rx Error interno, Memoria Insuficiente", MsgBoxStyle.Exclamation, "Error Interno (Memoria)")
                Return False
            Case "5"
                MsgBox("Comando se Rx Error Comando que se Rx no es Reconocido", MsgBoxStyle.Exclamation, "Comando No Reconocido")
                Return False
            Case "6"
                MsgBox("Comando se Rx Error Desconocido", MsgBoxStyle.Exclamation, "Error Desconocido")
                Return False
            Case "16"
                MsgBox("Comando se Rx Error Lógica, no se Rx en el JSON 'cmd'", MsgBoxStyle.Exclamation, "Error Lógico (Falta 'cmd')")
                Return False
            Case "17"
                MsgBox("Comando se Rx Error Lógica, Comando Rx está fuera de Secuencia", MsgBoxStyle.Exclamation, "Error Lógico (Secuencia)")
                Return False
            Case "18"
                MsgBox("Comando Rx incompleto", MsgBoxStyle.Exclamation, "Comando Incompleto")
                Return False
            Case "19"
                MsgBox("Comando se Rx Error se Recibió la Palabra TOTAL o FACTURA", MsgBoxStyle.Exclamation, "Error de Palabra Clave")
                Return False
            Case "20"
                MsgBox("Comando se Rx Error se Rx datos Vacíos o no se Rx datos Validos", MsgBoxStyle.Exclamation, "Error de Datos Vacíos/Inválidos")
                Return False
            Case "21"
                MsgBox("Comando se Rx error se Rx Dato Invalido, por ejemplo, está fuera de rango o no es un Numero", MsgBoxStyle.Exclamation, "Error Dato Inválido (Rango/No Numérico)")
                Return False
            Case "22"
                MsgBox("Error falta campos Obligatorios, por ejm, en Impuestos", MsgBoxStyle.Exclamation, "Error Campos Obligatorios")
                Return False
            Case "23"
                MsgBox("Error por Over Flow de Valor en la Multiplicación de Producto Por Cantidad", MsgBoxStyle.Exclamation, "Error de Over Flow (Multiplicación)")
                Return False
            Case "24"
                MsgBox("Error por Over Flow por Total de Factura", MsgBoxStyle.Exclamation, "Error de Over Flow (Total Factura)")
                Return False
            Case "25"
                MsgBox("Error Total = 0", MsgBoxStyle.Exclamation, "Error (Total Cero)")
                Return False
            Case "26"
                MsgBox("Tasa de Impuesto Invalida, fuera de rango", MsgBoxStyle.Exclamation, "Tasa de Impuesto Inválida")
                Return False
            Case "27"
                MsgBox("No Se Acepta más Formas de Pago", MsgBoxStyle.Exclamation, "Límite Formas de Pago")
                Return False
            Case "28"
                MsgBox("Forma de Pago Incompleta, no se ha completado de introducir la FP", MsgBoxStyle.Exclamation, "Forma de Pago Incompleta")
                Return False
            Case "32"
                MsgBox("Comando se Rx Error en la Memoria Fiscal", MsgBoxStyle.Exclamation, "Error Memoria Fiscal")
                Return False
            Case "33"
                MsgBox("Comando se Rx Error en la Memoria de Auditoria", MsgBoxStyle.Exclamation, "Error Memoria de Auditoría")
                Return False
            Case "34"
                MsgBox("Comando se Rx, Error de RTC del módulo Fiscal", MsgBoxStyle.Exclamation, "Error RTC Módulo Fiscal")
                Return False
            Case "35"
                MsgBox("Comando se Rx, Error de Memoria de Trabajo", MsgBoxStyle.Exclamation, "Error Memoria de Trabajo")
                Return False
            Case "36"
                MsgBox("Comando se Rx, Error de Memoria Ram Interna", MsgBoxStyle.Exclamation, "Error Memoria RAM Interna")
                Return False
            Case "37"
                MsgBox("Comando se Rx, Error de Configuración, por ejemplo no se configuro los impuestos ni formas de pago", MsgBoxStyle.Exclamation, "Error de Configuración")
                Return False
            Case "38"
                MsgBox("Error Memoria Fiscal en Agotamiento", MsgBoxStyle.Exclamation, "Memoria Fiscal Agotándose")
                Return False
            ' Audit memory running low is only a warning. The box is shown, but the command still
            ' counts as successful.
            Case "39"
                MsgBox("Error Memoria de Auditoria en Agotamiento", MsgBoxStyle.Exclamation, "Memoria de Auditoría Agotándose")
                Return True
            Case "40"
                MsgBox("Error Memoria Fiscal Agotada", MsgBoxStyle.Critical, "Memoria Fiscal AGOTADA")
                Return False
            Case "41"
                MsgBox("Error Memoria de Auditoria Agotada", MsgBoxStyle.Critical, "Memoria de Auditoría AGOTADA")
                Return False
            Case "42"
                MsgBox("Error, Fecha Invalida, por ejm, está colocando una fecha retrasada a la permitida", MsgBoxStyle.Exclamation, "Error Fecha Inválida")
                Return False
            Case "48"
                MsgBox("Error, índice de Reimpresión de Documentos no Validos, Por ejemplo desea reimprimir facturas que no existen.", MsgBoxStyle.Exclamation, "Error Índice Reimpresión")
                Return False
            Case "69"
                MsgBox("Diríjase al Distribuidor, Impresora Bloqueada por Fecha de Corte de Pago", MsgBoxStyle.Critical, "Impresora Bloqueada")
                Return False
            Case "80"
                MsgBox("Error, de Papel o Tapa Abierta", MsgBoxStyle.Exclamation, "Error de Impresora")
                Return False
            ' Unlisted codes such as "7" or "50" still return False, with an Information box
            ' showing the raw code.
            Case Else
                ' Código no reconocido o desconocido
                MsgBox("Comando desconocido o no manejado: " & nError, MsgBoxStyle.Information, "Comando Desconocido")
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Returns True only when the 8 digits in Pfdate equal the program's date label with its
    ''' separators removed. It also refreshes Hoyes and stores the current time text in AhoraEs.
    ''' </summary>
    Friend Function LANNEREL_fechaPrinter() As Boolean
        Hoyes.Length = 0 : Hoyes.Append(Replace(Replace(Main.LblFecaja.Text, "/", ""), "-", ""))
        AhoraEs.Length = 0 : AhoraEs.Append(CStr(TimeOfDay))
        ' Rebuilds a readable date from the digits, so "ddmmyyyy" becomes "dd/mm/yyyy" for the
        ' message.
        Dim Fechita As String = Left(Pfdate.ToString, 2) & "/" & Mid(Pfdate.ToString, 3, 2) & "/" & Mid(Pfdate.ToString, 5, 4)

        ' Pfdate holds the ddmmyyyy digits set by LANNEREL_func. The label text has "/" and "-"
        ' stripped, so "dd/mm/yyyy" and "dd-mm-yyyy" both compare as 8 digits.
        If Pfdate.ToString <> Hoyes.ToString Then

            ' An empty Pfdate makes Fechita exactly "//", because every slice is empty. Only that
            ' case is reported as no communication, while any other mismatch is reported as a date
            ' difference.
            If Left(Fechita, 2) = "//" Then
                MsgBox("¡No Existe comunicación con la Impresora Fiscal!" & vbNewLine & "¡Verifique que este encendida y Correctamente conectada!", MsgBoxStyle.Critical, "Error de Comunicación " & Pfdate.ToString)
            Else
                MsgBox("La Fecha de la Impresora fiscal no coincide con la fecha del programa" & vbNewLine &
                  "Impresora fiscal: " & Fechita & vbNewLine &
                  "Fecha de Programa: " & Main.LblFecaja.Text & vbNewLine &
                  "Deben coincidir las fechas para facturar", MsgBoxStyle.Critical, "Error de Fecha " & Pfdate.ToString
              )
            End If
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Must run before LANNEREL_fechaPrinter, because it fills Pfdate and the other shared buffers
    ''' that the date check and later document numbering read.
    ''' </summary>
    Friend Sub LANNEREL_func(hp22 As Short)
        Try
            LANNEREL_Iniciopts()
            Dim tresult As Boolean = False
            Dim SerialMFiscal = Fis_GetFecha()
            Dim SerialMFechas = Fis_SerialPrinter()
            Dim RifPrinter = Fis_RifPrinter()
            Dim NumerosUFS = Fis_NumbersDoc(0)
            Dim Numerosucs = Fis_NumbersDoc(1)
            Dim NumerosUDS = Fis_NumbersDoc(2)
            Dim NumerosNR = Fis_NumbersDoc(3)
            ' The first 10 characters of the date result lose their "/" to give 8 digits. The time
            ' is the 6 characters starting at position 12, just past the date and one separator.
            Pfdate.Length = 0 : Pfdate.Append(Replace(Left(SerialMFiscal, 10), "/", ""))
            pftime.Length = 0 : pftime.Append(Mid(SerialMFiscal, 12, 6))
            SerialMaquinaN.Length = 0 : SerialMaquinaN.Append(SerialMFechas)
            FraudeRif.Length = 0
            ' A tax id of 2 characters or fewer leaves FraudeRif empty rather than storing a short
            ' value.
            If RifPrinter.Length > 2 Then FraudeRif.Append(RifPrinter.ToUpper)
            ' Each next number is the printer's last number plus one through Val, so "00000123"
            ' gives "124". An empty or non-numeric reply gives "1".
            NFacturaGeneral = CStr(Val(NumerosUFS) + 1) : NControlft = NFacturaGeneral
            NCreditoGeneral = CStr(Val(Numerosucs) + 1) : NControlft = NCreditoGeneral
            NDebitogeneral = CStr(Val(NumerosUDS) + 1) : NControlft = NDebitogeneral
            lAZz = CStr(Val(NumerosNR) + 1)
            LANNEREL_Closeport()

        Catch ex As Exception
            LANNEREL_Closeport()
            MsgBox("No se han recibido datos desde la impresora Fiscal", MsgBoxStyle.Critical, "Error de lectura de Impresora")
            PFNerror = True
        End Try
    End Sub
End Class
