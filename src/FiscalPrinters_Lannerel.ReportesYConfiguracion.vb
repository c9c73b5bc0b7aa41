Imports System.Text
Imports System.Security.Cryptography
Imports System.Runtime.InteropServices
Imports System.Web.Script.Serialization

Imports OpenBvmax                     'IMPRESORASFISCALES BVMAX

Partial Public Class FiscalPrinters_Lannerel


    ''' <summary>
    ''' Libreria source VB.net LANNEREL_* nuevas funciones LANNEREL -- 
    ''' * -- indica las diferencias con la libreria FiscalPrinters.VB iniciado el 09-08-2024
    ''' </summary>
    ''' <remarks></remarks>
#Region "INICIO LANNEREL_Global COMANDOS A IMPRESORA LANNEREL"

    ''' <summary>
    ''' Writes the printer's names for payment slots 1 to 10 over one open port, so the
    ''' Fis_PayAsiggt calls in between never open or close it. Slot and category numbers differ:
    ''' slot 5 takes category 10, slot 9 takes category 0, and slot 10 reuses category 4, so slots 4
    ''' and 10 get the same name.
    ''' </summary>
    Friend Function LANNEREL_AsignarMediosDePago() As Boolean 'ok listado maestro

        Dim medios As New Prod_listados
        LANNEREL_Iniciopts()

        Dim FP As Byte = 0

        '1= 330.00 --- 'efetivo bolivares
        '2= 2004.81 -- transferencia
        '3= 449.61 --- tarjeta de crdito
        '4= 299.39 --- tarjeta de debito
        '5= 2004.81 -- zelle ARMAR EN IMPRESORAS FISCALES UN FAS
        '6= 2004.81 -- cheques
        '7= 2004.81 -- divisas en billetes
        '8= 0,00 -- PAGO MOVIL
        '9= 92.69 --- cripto monedas

        If Fis_PayAsiggt(1, medios.DevCategoriaMedioPagoSTR(1)) = True Then
            FP += 1
        End If

        If Fis_PayAsiggt(2, medios.DevCategoriaMedioPagoSTR(2)) = True Then
            FP += 1
        End If

        If Fis_PayAsiggt(3, medios.DevCategoriaMedioPagoSTR(3)) = True Then
            FP += 1
        End If

        If Fis_PayAsiggt(4, medios.DevCategoriaMedioPagoSTR(4)) = True Then
            FP += 1
        End If

        If Fis_PayAsiggt(5, medios.DevCategoriaMedioPagoSTR(10)) = True Then
            FP += 1
        End If


        If Fis_PayAsiggt(6, medios.DevCategoriaMedioPagoSTR(6)) = True Then
            FP += 1
        End If

        If Fis_PayAsiggt(7, medios.DevCategoriaMedioPagoSTR(7)) = True Then
            FP += 1
        End If

        If Fis_PayAsiggt(8, medios.DevCategoriaMedioPagoSTR(8)) = True Then
            FP += 1
        End If


        If Fis_PayAsiggt(9, medios.DevCategoriaMedioPagoSTR(0)) = True Then
            FP += 1
        End If


        If Fis_PayAsiggt(10, medios.DevCategoriaMedioPagoSTR(4)) = True Then 'la buscamos debito vincular todas las conciliaciasDA
            FP += 1
        End If

        LANNEREL_Closeport()

        Return FP > 0
    End Function

    ''' <summary>
    ''' Does not open or close the port, so the caller must already hold it open. PFNerror is
    ''' cleared only when the printer's reply evaluates to True. On a failed read or an exception it
    ''' is left as it was.
    ''' </summary>
    Private Sub LANNEREL_CancelTR()
        Try
            Dim retp As Object = False

            Dim data As String = "{""cmd"":""cancDoc"",""data"":1}"
            Dim ok As Boolean
            ok = bEnviar_Mensaje(data)

            Dim sbRespuesta As New Text.StringBuilder(256)
            ok = bLeer_Respuesta(sbRespuesta, sbRespuesta.Capacity)

            If ok = True Then
                retp = AdministraResultLANNEREL(sbRespuesta.ToString)
            End If

            ' retp is an Object holding False or whatever AdministraResultLANNEREL returned, so this
            ' comparison is late-bound.
            If retp = True Then
                PFNerror = False 'reset devuelta de que fue un error
            End If
        Catch ex As Exception
        End Try
    End Sub

    Function LANNEREL_GavetaOpenIt(Optional elcmd As Single = 0.0) As Boolean 'OJO OK TEST*
        Try
            Dim retp As Object = False
            LANNEREL_Iniciopts()
            Dim data As String = "{""cmd"":""openCashSinDNF"",""data"":1}"
            Dim ok As Boolean

            ok = bEnviar_Mensaje(data)

            Dim sbRespuesta As New Text.StringBuilder(256)
            ok = bLeer_Respuesta(sbRespuesta, sbRespuesta.Capacity)

            If ok = True Then
                retp = AdministraResultLANNEREL(sbRespuesta.ToString)
            End If

            LANNEREL_Closeport()
            ' retp is an Object, so it is converted to Boolean on return. If the Catch runs, no
            ' value is returned and the function yields False.
            Return retp


        Catch ex As Exception
            MsgBox("Ocurrio un Error al realizar el cierre diario Z ", MsgBoxStyle.Critical, "Impresora Fiscal")
            LANNEREL_GetReadStatus()
        End Try

    End Function

    Function LANNEREL_Report_NuZetaMF(ByVal zeta1 As String, ByVal zeta2 As String, cmdoRDEN As String) As Boolean 'OK - bi y para reporte se A
        Try
            Dim retp As Object = False

            LANNEREL_Iniciopts()
            Dim tipa = "rReporZ" 'TIPA
            Dim cruReg As String = ""

            ' Equal bounds send a one-element array and different bounds send a pair. For example,
            ' "12" and "15" give [12,15]. The bounds go in unquoted, so they must be numeric text.
            If zeta1 = zeta2 Then
                cruReg = "[" & zeta1 & "]"
            Else
                cruReg = "[" & zeta1 & "," & zeta2 & "]"
            End If
            Dim data As String = "{""cmd"":""reimRep"",""data"": {""tipoRe"": """ & tipa & """,""nroReg"": " & cruReg & "}}"
            Dim ok As Boolean

            ok = bEnviar_Mensaje(data)

            Dim sbRespuesta As New Text.StringBuilder(256)
            ok = bLeer_Respuesta(sbRespuesta, sbRespuesta.Capacity)

            If ok = True Then
                retp = AdministraResultLANNEREL(sbRespuesta.ToString)
            End If

            ' The port is closed only on this path. In the Catch branch the function returns False
            ' without calling LANNEREL_Closeport.
            LANNEREL_Closeport()
            Return retp
        Catch ex As Exception
            MsgBox("Ocurrio un Error al realizar el cierre diario Z ", MsgBoxStyle.Critical, "Impresora Fiscal")
            LANNEREL_GetReadStatus()
        End Try

    End Function

    Friend Function LANNEREL_Report_FechasMF(ByVal lFEcHA1 As String, ByVal lFEcHA2 As String, cmdoRDEN As String) As Boolean 'OK -bi y para reporte se LANNEREL_Report_NuZetaMF(lreporte1, lreporte2, "normal")
        Try
            Dim retp As Object = False
            Dim cFEchA1, cFEchA2 As DateTime

            LANNEREL_Iniciopts()

            ' If either string is not a date, the port is closed and False is returned.
            If Not IsDate(lFEcHA1) OrElse Not IsDate(lFEcHA2) Then
                LANNEREL_Closeport()
                Return False
            End If
            If IsDate(lFEcHA1) Then cFEchA1 = lFEcHA1
            If IsDate(lFEcHA2) Then cFEchA2 = lFEcHA2

            Dim fecha1 As New DateTime(cFEchA1.Year, cFEchA1.Month, cFEchA1.Day, 0, 0, 0)
            Dim tiempoEnSegundos1 As Long = GetUnixTimestampSeconds(fecha1)

            Dim fecha2 As New DateTime(cFEchA2.Year, cFEchA2.Month, cFEchA2.Day, 0, 0, 0)
            Dim tiempoEnSegundos2 As Long = GetUnixTimestampSeconds(fecha2)

            Dim tipa = "rReporZ" 'TIPA
            Dim cruReg As String = ""

            ' The raw strings are compared, not the parsed dates. Two spellings of the same day
            ' therefore send a two-element array holding equal timestamps.
            If lFEcHA1 = lFEcHA2 Then
                cruReg = "[" & tiempoEnSegundos1 & "]"
            Else
                cruReg = "[" & tiempoEnSegundos1 & "," & tiempoEnSegundos2 & "]"
            End If
            Dim data As String = "{""cmd"":""reimRep"",""data"": {""tipoRe"": """ & tipa & """,""fecReg"": " & cruReg & "}}"
            Dim ok As Boolean

            ok = bEnviar_Mensaje(data)

            Dim sbRespuesta As New Text.StringBuilder(256)
            ok = bLeer_Respuesta(sbRespuesta, sbRespuesta.Capacity)

            If ok = True Then
                retp = AdministraResultLANNEREL(sbRespuesta.ToString)
            End If

            LANNEREL_Closeport()
            Return retp
        Catch ex As Exception
            MsgBox("Ocurrio un Error al realizar el cierre diario Z ", MsgBoxStyle.Critical, "Impresora Fiscal")
            LANNEREL_GetReadStatus()
        End Try

    End Function

    Friend Function LANNEREL_RepMemAuditoriaNro(ByVal desde As String, ByVal hasta As String, tipa As String) As Boolean 'OK --
        Try
            Dim Tipar As String = "rReporZ"

            'TIPA
            Select Case tipa
                Case "0" 'Facturas rFactura,rNotCre, rNotdeb , rDoNFis  rReporX  rDiario   rReporZ (z con tiempo)
                    Tipar = "rFactura"
                Case "1" 'Facturas rFactura,rNotCre, rNotdeb , rDoNFis  rReporX  rDiario   rReporZ (z con tiempo)
                    Tipar = "rNotCre"
                Case "2" 'Facturas rFactura,rNotCre, rNotdeb , rDoNFis  rReporX  rDiario   rReporZ (z con tiempo)
                    Tipar = "rNotdeb"
                Case "3" 'Facturas rFactura,rNotCre, rNotdeb , rDoNFis  rReporX  rDiario   rReporZ (z con tiempo)
                    Tipar = "rDoNFis"
                Case "4" 'Facturas rFactura,rNotCre, rNotdeb , rDoNFis  rReporX  rDiario   rReporZ (z con tiempo)
                    ' Code "4" hands off to the Z report by number before this method calls
                    ' LANNEREL_Iniciopts. That callee opens and closes the port itself, so the Select
                    ' must stay ahead of the port opening.
                    Return LANNEREL_Report_NuZetaMF(desde, hasta, "")
                Case "5" 'Facturas rFactura,rNotCre, rNotdeb , rDoNFis  rReporX  rDiario   rReporZ (z con tiempo)
                    Tipar = "rReporX"
                Case Else
                    Tipar = "rReporZ"
            End Select

            Dim retp As Object = False

            LANNEREL_Iniciopts()

            Dim cruReg As String = ""

            ' Equal bounds send a single number and different bounds send a [desde,hasta] pair.
            ' Both go in unquoted, so they must be numeric text.
            If desde = hasta Then
                cruReg = "[" & desde & "]"
            Else
                cruReg = "[" & desde & "," & hasta & "]"
            End If
            Dim data As String = "{""cmd"":""reimRep"",""data"": {""tipoRe"": """ & Tipar & """,""nroReg"": " & cruReg & "}}"
            Dim ok As Boolean

            ok = bEnviar_Mensaje(data)

            Dim sbRespuesta As New Text.StringBuilder(256)
            ok = bLeer_Respuesta(sbRespuesta, sbRespuesta.Capacity)

            If ok = True Then
                retp = AdministraResultLANNEREL(sbRespuesta.ToString)
            End If

            LANNEREL_Closeport()
            Return retp
        Catch ex As Exception
            MsgBox("Ocurrio un Error al realizar el cierre diario Z ", MsgBoxStyle.Critical, "Impresora Fiscal")
            LANNEREL_GetReadStatus()
        End Try

    End Function

    ''' <summary>
    ''' A date of Unspecified kind, which is what the callers build, is treated as local time by
    ''' ToUniversalTime. At UTC−4, local midnight becomes 04:00 UTC, so the result is 14400 seconds
    ''' past that day's UTC midnight. CLng rounds TotalSeconds, which is exact for whole-second
    ''' inputs.
    ''' </summary>
    Function GetUnixTimestampSeconds(ByVal targetDate As Date) As Long
        ' Get the current time in UTC
        Dim currentDateUTC As Date = targetDate.ToUniversalTime()

        ' Unix Epoch (January 1, 1970, 00:00:00 UTC)
        Dim epochDate As New Date(1970, 1, 1, 0, 0, 0, DateTimeKind.Utc)

        ' Calculate the difference in seconds between the target and Unix Epoch in UTC
        Dim unixTimestampSeconds As Long = CLng((currentDateUTC.Subtract(epochDate)).TotalSeconds)

        Return unixTimestampSeconds
    End Function


    Friend Function LANNEREL_RepMemAuditoriaFecha(ByVal lfecha1 As String, ByVal lfecha2 As String, tipa As String) As Boolean 'OK -*******
        Try
            Dim Tipar As String = "rReporZ"
            'TIPA
            Select Case tipa
                Case "0" 'Facturas rFactura,rNotCre, rNotdeb , rDoNFis  rReporX  rDiario   rReporZ (z con tiempo)
                    Tipar = "rFactura"
                Case "1" 'Facturas rFactura,rNotCre, rNotdeb , rDoNFis  rReporX  rDiario   rReporZ (z con tiempo)
                    Tipar = "rNotCre"
                Case "2" 'Facturas rFactura,rNotCre, rNotdeb , rDoNFis  rReporX  rDiario   rReporZ (z con tiempo)
                    Tipar = "rNotdeb"
                Case "3" 'Facturas rFactura,rNotCre, rNotdeb , rDoNFis  rReporX  rDiario   rReporZ (z con tiempo)
                    Tipar = "rDoNFis"
                Case "4" 'Facturas rFactura,rNotCre, rNotdeb , rDoNFis  rReporX  rDiario   rReporZ (z con tiempo)
                    ' Code "4" hands off to the Z report by date before LANNEREL_Iniciopts runs here.
                    ' That callee opens and closes the port itself, so the Select must stay ahead
                    ' of the port opening.
                    Return LANNEREL_Report_FechasMF(lfecha1, lfecha2, "")
                Case "5" 'Facturas rFactura,rNotCre, rNotdeb , rDoNFis  rReporX  rDiario   rReporZ (z con tiempo)
                    Tipar = "rReporX"
                Case Else
                    Tipar = "rReporZ"
            End Select


            Dim retp As Object = False

            LANNEREL_Iniciopts()
            Dim cFEchA1, cFEchA2 As DateTime

            If Not IsDate(lfecha1) OrElse Not IsDate(lfecha2) Then
                LANNEREL_Closeport()
                Return False
            End If
            If IsDate(lfecha1) Then cFEchA1 = lfecha1
            If IsDate(lfecha2) Then cFEchA2 = lfecha2

            Dim fecha1 As New DateTime(cFEchA1.Year, cFEchA1.Month, cFEchA1.Day, 0, 0, 0)
            Dim tiempoEnSegundos1 As Long = GetUnixTimestampSeconds(fecha1)

            Dim fecha2 As New DateTime(cFEchA2.Year, cFEchA2.Month, cFEchA2.Day, 0, 0, 0)
            Dim tiempoEnSegundos2 As Long = GetUnixTimestampSeconds(fecha2)


            Dim cruReg As String = ""

            If lfecha1 = lfecha2 Then
                cruReg = "[" & tiempoEnSegundos1 & "]"
            Else
                cruReg = "[" & tiempoEnSegundos1 & "," & tiempoEnSegundos2 & "]"
            End If

            Dim data As String = "{""cmd"":""reimRep"",""data"": {""tipoRe"": """ & Tipar & """,""fecReg"": " & cruReg & "}}"
            Dim ok As Boolean

            ok = bEnviar_Mensaje(data)

            Dim sbRespuesta As New Text.StringBuilder(256)
            ok = bLeer_Respuesta(sbRespuesta, sbRespuesta.Capacity)

            If ok = True Then
                retp = AdministraResultLANNEREL(sbRespuesta.ToString)
            End If

            LANNEREL_Closeport()
            Return retp
        Catch ex As Exception
            MsgBox("Ocurrio un Error al realizar el cierre diario Z ", MsgBoxStyle.Critical, "Impresora Fiscal")
            LANNEREL_GetReadStatus()
        End Try

    End Function

    Friend Function LANNEREL_ConfigurarWifi(ByVal t1 As String, ByVal t2Pass As String) As Boolean 'OK - rfp* SI te muestra la dr ip pero no esta actualizada....pdte oj
        Try
            Dim retp As Object = False

            LANNEREL_Iniciopts()
            ' The SSID and password are placed between quotes, with any backslash or quote in
            ' either one escaped for JSON.
            Dim data As String = "{""cmd"":""wifiConf"",""data"": {""ssid"":""" & t1.Replace("\", "\\").Replace("""", "\""") & """,""pass"":""" & t2Pass.Replace("\", "\\").Replace("""", "\""") & """}}"
            Dim ok As Boolean

            ok = bEnviar_Mensaje(data)

            Dim sbRespuesta As New Text.StringBuilder(256)
            ok = bLeer_Respuesta(sbRespuesta, sbRespuesta.Capacity)

            If ok = True Then
                retp = AdministraResultLANNEREL(sbRespuesta.ToString)
            End If

            LANNEREL_Closeport()
            Return retp
        Catch ex As Exception
            LANNEREL_GetReadStatus()
        End Try

    End Function

    Friend Function LANNEREL_CambiarFechaHora(ByVal cfecha As String, ByVal chora As String) As Boolean 'OK maso - rfp*
        Try
            Dim retp As Object = False

            LANNEREL_Iniciopts()
            ' Only the date part of cfecha and the time part of chora are used. An unparsable
            ' value makes CDate throw, which goes to the Catch, and the function then returns
            ' False.
            Dim lafecha As Date = CDate(cfecha)
            Dim lahora As DateTime = CDate(chora)
            Dim data As String = "{""cmd"":""SetTime"",""data"": {""anno"":" & lafecha.Year & ",""mes"":" & lafecha.Month & ",""dia"":" & lafecha.Day _
        & ",""hora"":" & lahora.Hour & ",""min"":" & lahora.Minute & ",""seg"":" & lahora.Second & "}}"
            Dim ok As Boolean

            ok = bEnviar_Mensaje(data)

            Dim sbRespuesta As New Text.StringBuilder(256)
            ok = bLeer_Respuesta(sbRespuesta, sbRespuesta.Capacity)

            If ok = True Then
                retp = AdministraResultLANNEREL(sbRespuesta.ToString)
            End If

            LANNEREL_Closeport()
            Return retp
        Catch ex As Exception
            MsgBox("Ocurrio un Error al realizar el cierre diario Z ", MsgBoxStyle.Critical, "Impresora Fiscal")
            LANNEREL_GetReadStatus()
        End Try

    End Function

    ''' <summary>
    ''' t1, t2 and t3 are not placed in the command. The only thing sent is impRepX with data 1.
    ''' </summary>
    Friend Function LANNEREL_CambiarTasasIva(ByVal t1 As Double, ByVal t2 As Double, ByVal t3 As Double) As Boolean 'OK NO ACTULIZA
        Try
            Dim retp As Object = False

            LANNEREL_Iniciopts()

            'El comando solicita que el total de los reportes Z realizados en impresora se puedan imprimir. fecReg  horReg  tipoRe   nroReg: rfp36  tipoRe  Actual valor 0  rReporZg      0  rRepor ****** Pendiente actualizar:     rReporZgd    rReporZfp      rReporX
            'interpretar  -- tipoRe
            ' El caracter está representado por un valor numérico
            'El número corresponde al árbol  '3       correspondiente al tipo de reporte seleccionado   {"cmd":"reimRep",          "data": {"tipoRe": "rReporZ","fecReg": [0, 1722264000]}}
            Dim data As String = "{""cmd"":""impRepX"",""data"":1}"
            Dim ok As Boolean
            ok = bEnviar_Mensaje(data)

            Dim sbRespuesta As New Text.StringBuilder(256)
            ok = bLeer_Respuesta(sbRespuesta, sbRespuesta.Capacity)

            If ok = True Then
                retp = AdministraResultLANNEREL(sbRespuesta.ToString)
            End If

            LANNEREL_Closeport()
            Return retp
        Catch ex As Exception
            MsgBox("Ocurrio un Error al realizar el cierre diario Z ", MsgBoxStyle.Critical, "Impresora Fiscal")
            LANNEREL_GetReadStatus()
        End Try

    End Function
    Friend Function LANNEREL_GetIpPrinterFP() As Boolean 'OK maso!!! - buscar ip*
        Try
            '"{""cmd"":""StaInf"",  ""data"": {""status"":""SigWiFi""}}" ESTADO WIFI qUE TIENE DIRECCION ip
            '{"cmd":"StaInf",  "data": {"status":"AnnEth"}}   estado de conectividad 0: no hay conexión 1: está conectado 2: sin IP 3: sin puerta de enlace 4: 
            'ya conectado


            Dim retp As Object = False

            LANNEREL_Iniciopts()

            Dim data As String = "{""cmd"":""StaInf"",""data"": {""status"":""SigWiFi""}}"
            Dim ok As Boolean
            ok = bEnviar_Mensaje(data)

            Dim sbRespuesta As New Text.StringBuilder(256)
            ok = bLeer_Respuesta(sbRespuesta, sbRespuesta.Capacity)

            If ok = True Then
                retp = AdministraResultLANNEREL(sbRespuesta.ToString)

                ' The raw reply is reshaped for display. Commas become line breaks, braces and
                ' quotes are removed, and every "cmd" and "StaInf" is renamed. The message box
                ' shows even when the result check fails.
                Dim mireemp As String = sbRespuesta.ToString.Replace(",", vbCrLf)

                mireemp = mireemp.Replace("{", "").Replace("}", "").Replace("""", "")
                mireemp = mireemp.Replace("cmd", "Estado").Replace("StaInf", "Activo")
                MsgBox(mireemp, MsgBoxStyle.Information, "Dirección Ip de Equipo Fiscal")

            End If

            LANNEREL_Closeport()
            Return retp
        Catch ex As Exception
            LANNEREL_GetReadStatus()
        End Try

    End Function

    ''' <summary>
    ''' Like the other Fis_ helpers, this does not open or close the port. It returns "" on a failed
    ''' send, a failed read, a missing "dataS" key or any exception, so callers cannot tell these
    ''' cases apart.
    ''' </summary>
    Private Function Fis_GetFecha() As String
        Try
            Dim retp As String = ""

            Dim data As String = "{""cmd"":""StaInf"",""data"": {""status"":""verFecHor""}}"
            Dim ok As Boolean
            ok = bEnviar_Mensaje(data)

            If ok = False Then
                Return ""
            End If

            Dim sbRespuesta As New Text.StringBuilder(256)
            ok = bLeer_Respuesta(sbRespuesta, sbRespuesta.Capacity)

            If ok = True Then
                Dim serializer As New JavaScriptSerializer()
                Dim dataObj As Dictionary(Of String, Object)
                dataObj = serializer.Deserialize(Of Dictionary(Of String, Object))(sbRespuesta.ToString)
                Dim probesito As Boolean = False
                Dim cmd As String = dataObj.Item("dataS")
                retp = cmd
            End If

            Return retp
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Returns "" on a failed send, a failed read, a missing "dataS" key or any exception.
    ''' </summary>
    Private Function Fis_SerialPrinter() As String 'OK
        Try
            Dim retp As String = ""

            Dim data As String = "{""cmd"":""StaInf"",""data"": {""status"":""NroRegMa""}}"
            Dim ok As Boolean
            ok = bEnviar_Mensaje(data)

            If ok = False Then
                Return ""
            End If

            Dim sbRespuesta As New Text.StringBuilder(256)
            ok = bLeer_Respuesta(sbRespuesta, sbRespuesta.Capacity)

            If ok = True Then
                Dim serializer As New JavaScriptSerializer()
                Dim dataObj As Dictionary(Of String, Object)
                dataObj = serializer.Deserialize(Of Dictionary(Of String, Object))(sbRespuesta.ToString)
                Dim probesito As Boolean = False
                Dim cmd As String = dataObj.Item("dataS")
                retp = cmd
            End If

            Return retp
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Returns "" on a failed send, a failed read, a missing "dataS" key or any exception.
    ''' </summary>
    Private Function Fis_RifPrinter() As String 'OK
        Try
            Dim retp As String = ""

            Dim data As String = "{""cmd"":""StaInf"",""data"": {""status"":""RifEmp""}}" 'RifEmp

            Dim ok As Boolean
            ok = bEnviar_Mensaje(data)

            If ok = False Then
                Return ""
            End If

            Dim sbRespuesta As New Text.StringBuilder(256)
            ok = bLeer_Respuesta(sbRespuesta, sbRespuesta.Capacity)

            If ok = True Then
                Dim serializer As New JavaScriptSerializer()
                Dim dataObj As Dictionary(Of String, Object)
                dataObj = serializer.Deserialize(Of Dictionary(Of String, Object))(sbRespuesta.ToString)
                Dim probesito As Boolean = False
                Dim cmd As String = dataObj.Item("dataS")
                retp = cmd
            End If

            Return retp
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' The parameter nx hides the class field of the same name inside this method. A value outside
    ''' 0 to 3 keeps NroUltFac.
    ''' </summary>
    Private Function Fis_NumbersDoc(ByVal nx As Byte) As String 'OK
        Try
            Dim retp As String = ""
            Dim fis_status = "NroUltFac"
            Select Case nx
                Case 0 'N° Ult. Fac
                    fis_status = "NroUltFac"
                Case 1 'N° Ult. NC
                    fis_status = "NroUltNC"
                Case 2 'N° Ult. DB
                    fis_status = "NroUltND"
                Case 3 'N° Ult. CIERRE 
                    fis_status = "NroUltZ"
            End Select

            Dim data As String = "{""cmd"":""StaInf"",""data"": {""status"":""" & fis_status & """}}"

            Dim ok As Boolean
            ok = bEnviar_Mensaje(data)

            If ok = False Then
                Return ""
            End If

            Dim sbRespuesta As New Text.StringBuilder(256)
            ok = bLeer_Respuesta(sbRespuesta, sbRespuesta.Capacity)

            If ok = True Then
                Dim serializer As New JavaScriptSerializer()
                Dim dataObj As Dictionary(Of String, Object)
                dataObj = serializer.Deserialize(Of Dictionary(Of String, Object))(sbRespuesta.ToString)
                Dim probesito As Boolean = False
                ' Counters are read from "dataD", while the other status reads use "dataS". A
                ' missing key throws and the method returns "".
                Dim cmd As String = dataObj.Item("dataD")
                retp = cmd
            End If

            Return retp
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Private Function Fis_CodeBarras(ByVal ntype As Byte, ByVal ndatoscode As String, ByVal nleyendas As Byte) As Boolean 'OK Retorna codebar to qr of do not    
        Try
            Dim retp As Boolean = False
            Dim TipoCodeQR = "UPCA"
            ' A type outside 0 to 6 keeps UPCA.
            Select Case ntype '"UPCA", "EAN13", "EAN8", "CODE39", "ITF25", "CODABAR", "CODE93"
                Case 0
                    TipoCodeQR = "UPCA"
                Case 1
                    TipoCodeQR = "EAN13"
                Case 2
                    TipoCodeQR = "EAN8"
                Case 3
                    TipoCodeQR = "CODE39"
                Case 4
                    TipoCodeQR = "ITF25"
                Case 5
                    TipoCodeQR = "CODABAR"
                Case 6
                    TipoCodeQR = "CODE93"

            End Select
            ' The legend count is kept within 1 to 3. Zero or anything above 3 becomes 1.
            If nleyendas = 0 Or nleyendas > 3 Then nleyendas = 1

            Dim data As String = "{""cmd"":""codBar"",""data"":{""type"":""" & TipoCodeQR & """,""leyen"":" & nleyendas & ",""data"":""" & ndatoscode & """}" & vbCrLf & "                  }"

            Dim ok As Boolean
            ok = bEnviar_Mensaje(data)

            If ok = False Then
                Return False
            End If

            Dim sbRespuesta As New Text.StringBuilder(256)
            ok = bLeer_Respuesta(sbRespuesta, sbRespuesta.Capacity)

            If ok = True Then
                retp = AdministraResultLANNEREL(sbRespuesta.ToString)
            End If

            Return retp
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Runs inside a port the caller has already opened. It returns False when the send fails, the
    ''' read fails or an exception occurs, and otherwise returns the result check of the reply.
    ''' </summary>
    Private Function Fis_PayAsiggt(ByVal nforma As Byte, ByVal nDescribe As String) As Boolean
        Try
            Dim retp As Boolean = False

            Dim data As String = "{""cmd"":""descFP"",""data"":{""nroFP"":" & nforma & ",""descripcion"":""" & ReemP(nDescribe) & """}}"
            Dim ok As Boolean
            ok = bEnviar_Mensaje(data)

            If ok = False Then
                Return False
            End If

            Dim sbRespuesta As New Text.StringBuilder(256)
            ok = bLeer_Respuesta(sbRespuesta, sbRespuesta.Capacity)

            If ok = True Then
                retp = AdministraResultLANNEREL(sbRespuesta.ToString)
            End If

            Return retp
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Runs inside a port the caller has already opened. It returns False when the send fails or an
    ''' exception occurs.
    ''' </summary>
    Private Function Fis_PayWyAll(ByVal ndonde As Byte, ByVal nforma As Byte, ByVal nMonto As Double) As Boolean 'pago de factura, notas, etc
        Try
            Dim retp As Boolean = False

            ' The amount is formatted to decTot decimals and both separators are removed, so the
            ' printer receives an integer scaled by 10^decTot. For example, text of 1,234.50
            ' becomes 123450. decTot must match the decimals the printer expects.
            Dim cmonto = PrepararMontosDBLparaDB(My_Formati(nMonto, decTot, 0))
            cmonto = cmonto.Replace(".", "").Replace(",", "")

            ' An ndonde of 1 selects a credit note and 2 a debit note. Any other value pays an
            ' invoice. tasaConv is always sent as 0.
            Dim tipf As String = "fpaF"
            If ndonde = 1 Then
                tipf = "fpaNC"
            End If
            If ndonde = 2 Then
                tipf = "fpaND"
            End If

            Dim data As String = "{""cmd"":""" & tipf & """,""data"":{""tipo"":" & nforma & ",""monto"":" & cmonto & ",""tasaConv"":0}}"
            Dim ok As Boolean
            ok = bEnviar_Mensaje(data)

            If ok = False Then
                Return False
            End If

            Dim sbRespuesta As New Text.StringBuilder(256)
            ok = bLeer_Respuesta(sbRespuesta, sbRespuesta.Capacity)

            If ok = True Then
                retp = AdministraResultLANNEREL(sbRespuesta.ToString)
            End If

            Return retp
        Catch ex As Exception
            Return False
        End Try
    End Function
#End Region

End Class 'de lannerel...
