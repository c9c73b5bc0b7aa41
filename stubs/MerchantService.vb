' Stand-in for the merchant payment gateway (card purchases and voids, mobile payments, change,
' batch closing and reports) that the program reaches at the address of its merchant settings.
' It listens over HTTP on this machine, keeps the operations it approves, and answers in the
' gateway's comma-separated format: "success" first, then the operation fields.
' Run it alone with: mono MerchantService.exe http://localhost:8089/
Imports System.Collections.Specialized
Imports System.Globalization
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Threading

Public Class MerchantService
    Private ReadOnly Escucha As New HttpListener
    Private ReadOnly Operaciones As New List(Of NameValueCollection)
    Private Lote As Integer = 1

    Public Sub New(ByVal Prefijo As String)
        Escucha.Prefixes.Add(Prefijo)
    End Sub

    Public Shared Sub Main(ByVal Args() As String)
        Dim Servicio As New MerchantService(If(Args.Length > 0, Args(0), "http://localhost:8089/"))
        Servicio.Iniciar()
        Thread.Sleep(Timeout.Infinite)
    End Sub

    Public Sub Iniciar()
        Escucha.Start()
        Dim Hilo As New Thread(AddressOf Atender) With {.IsBackground = True}
        Hilo.Start()
    End Sub

    Public Sub Detener()
        Escucha.Stop()
    End Sub

    Private Sub Atender()
        While Escucha.IsListening
            Dim Ctx As HttpListenerContext
            Try
                Ctx = Escucha.GetContext()
            Catch ex As Exception
                Exit While
            End Try
            Dim Datos As NameValueCollection = Ctx.Request.QueryString
            If Ctx.Request.HasEntityBody Then
                Using Lector As New StreamReader(Ctx.Request.InputStream, Encoding.UTF8)
                    Datos = New NameValueCollection
                    For Each Par As String In Lector.ReadToEnd().Split("&"c)
                        Dim i As Integer = Par.IndexOf("="c)
                        If i > 0 Then Datos(Uri.UnescapeDataString(Par.Substring(0, i))) = Uri.UnescapeDataString(Par.Substring(i + 1).Replace("+", " "))
                    Next
                End Using
            End If
            Dim Texto As String
            SyncLock Operaciones
                Texto = Responder(Ctx.Request.Url.AbsolutePath.Trim("/"c).ToLower, Datos)
            End SyncLock
            Dim Bytes() As Byte = Encoding.UTF8.GetBytes(Texto)
            Ctx.Response.ContentType = "application/json"
            Ctx.Response.OutputStream.Write(Bytes, 0, Bytes.Length)
            Ctx.Response.Close()
        End While
    End Sub

    Private Shared Function Monto(ByVal Datos As NameValueCollection) As Double
        Dim Valor As Double = 0
        Double.TryParse(Replace(Datos("monto"), ",", "."), NumberStyles.Any, CultureInfo.InvariantCulture, Valor)
        Return Valor
    End Function

    Private Shared Function Fallo(ByVal Codigo As Integer, ByVal Mensaje As String) As String
        Return "{""success"":false,""codigo"":" & Codigo & ",""mensaje"":""" & Mensaje & """}"
    End Function

    ' The fields of an answer, in the order the program reads them.
    Private Function Aprobado(ByVal Op As NameValueCollection, ByVal Mensaje As String, ByVal Cantidad As Integer) As String
        Dim Valor As Double = Double.Parse(Op("monto"), CultureInfo.InvariantCulture)
        Dim Campos() As String = {"APROBADO", Mensaje, Op("tipo"), Op("referencia"), Valor.ToString("0.00", CultureInfo.InvariantCulture), Op("cedula"),
            Op("secuencia"), Op("aprobacion"), Op("lote"), Op("moneda"), Op("telefono"), Op("fecha"), Valor.ToString("0.00", CultureInfo.InvariantCulture).Replace(".", ""),
            Op("hora"), "afiliacion:" & Op("afiliacion"), "T0001", "cantidad:" & Cantidad, "", "", "", "", "", "", "", Op("tarjeta"), "0105", Op("orden")}
        Dim Sb As New StringBuilder("{""success"":true")
        For Each Campo In Campos
            Sb.Append(",""" & Replace(Replace(If(Campo, ""), ",", " "), """", "") & """")
        Next
        Return Sb.Append("}").ToString
    End Function

    Private Function Registrar(ByVal Tipo As String, ByVal Datos As NameValueCollection, ByVal Tarjeta As String) As NameValueCollection
        Dim Op As New NameValueCollection(Datos)
        Dim Numero As Integer = Operaciones.Count + 1
        Op("tipo") = Tipo
        Op("monto") = Monto(Datos).ToString("0.00", CultureInfo.InvariantCulture)
        Op("referencia") = If(Tipo = "ANULACION", Datos("referencia"), Numero.ToString("000000"))
        Op("secuencia") = Numero.ToString
        Op("aprobacion") = (100000 + Numero).ToString
        Op("lote") = Lote.ToString
        Op("fecha") = Date.Now.ToString("dd/MM/yyyy")
        Op("hora") = Date.Now.ToString("HH:mm:ss")
        Op("afiliacion") = "10000001"
        Op("tarjeta") = Tarjeta
        Op("cerrada") = "0"
        Operaciones.Add(Op)
        Return Op
    End Function

    ' Approved operations of the open batch that a void has not undone.
    Private Function Vigentes() As List(Of NameValueCollection)
        Dim Anuladas = Operaciones.Where(Function(o) o("tipo") = "ANULACION").Select(Function(o) o("referencia")).ToList
        Return Operaciones.Where(Function(o) o("cerrada") = "0" AndAlso o("tipo") <> "ANULACION" AndAlso Not Anuladas.Contains(o("referencia"))).ToList
    End Function

    Private Function Totales(ByVal Tipo As String, ByVal Cerrar As Boolean) As String
        Dim Lista = Vigentes()
        Dim Op As New NameValueCollection
        Op("monto") = Lista.Sum(Function(o) Double.Parse(o("monto"), CultureInfo.InvariantCulture)).ToString("0.00", CultureInfo.InvariantCulture)
        Op("tipo") = Tipo
        Op("referencia") = Lote.ToString("000000")
        Op("lote") = Lote.ToString
        Op("fecha") = Date.Now.ToString("dd/MM/yyyy")
        Op("hora") = Date.Now.ToString("HH:mm:ss")
        If Cerrar Then
            For Each o In Lista
                o("cerrada") = "1"
            Next
            Lote += 1
        End If
        Return Aprobado(Op, Lista.Count & " operaciones por " & Op("monto"), Lista.Count)
    End Function

    Private Function Responder(ByVal Ruta As String, ByVal Datos As NameValueCollection) As String
        If Ruta.EndsWith("query/pos") Then Return "[]"
        Dim Llave As String = If(Datos("KeyId"), Datos("KeyID"))
        If String.IsNullOrEmpty(Llave) OrElse String.IsNullOrEmpty(Datos("PublicKeyId")) Then Return Fallo(401, "Llaves del comercio no validas")
        If Ruta.EndsWith("getpaymentlist") Then
            Dim Desde As Date = Date.ParseExact(Datos("startdate"), "yyyy-MM-dd", CultureInfo.InvariantCulture)
            Dim Hasta As Date = Date.ParseExact(Datos("endate"), "yyyy-MM-dd", CultureInfo.InvariantCulture).AddDays(1)
            Dim Lista = Operaciones.Where(Function(o) o("tipo") = "PAGO MOVIL" AndAlso Date.ParseExact(o("fecha"), "dd/MM/yyyy", CultureInfo.InvariantCulture) >= Desde _
                                              AndAlso Date.ParseExact(o("fecha"), "dd/MM/yyyy", CultureInfo.InvariantCulture) < Hasta).ToList
            If Lista.Count = 0 Then Return Fallo(404, "Sin pagos en las fechas")
            Return Aprobado(Lista.Last, "Pagos moviles recibidos", Lista.Count)
        End If
        Dim Operacion As String = Ruta.Substring(Ruta.LastIndexOf("/"c) + 1)
        Select Case Operacion
            Case "cierre"
                Return Totales("CIERRE", True)
            Case "precierre", "reporte", "ultimocierre"
                Return Totales(Operacion.ToUpper, False)
            Case "ultimo"
                Dim Lista = Vigentes()
                If Lista.Count = 0 Then Return Fallo(404, "Sin operaciones en el lote")
                Return Aprobado(Lista.Last, "Ultima operacion aprobada", Lista.Count)
            Case "parametros"
                Dim Op As New NameValueCollection From {{"monto", "0"}, {"tipo", "PARAMETROS"}}
                Return Aprobado(Op, "Parametros recibidos", 0)
        End Select
        If Monto(Datos) <= 0 Then Return Fallo(400, "Monto incorrecto")
        If Operacion = "void" Then
            Dim Original = Vigentes().FirstOrDefault(Function(o) o("referencia") = Datos("referencia"))
            If Original Is Nothing Then Return Fallo(400, "Referencia no encontrada")
            If Math.Abs(Double.Parse(Original("monto"), CultureInfo.InvariantCulture) - Monto(Datos)) > 0.001 Then Return Fallo(400, "El monto no coincide con la operacion")
            Return Aprobado(Registrar("ANULACION", Datos, Original("tarjeta")), "Anulacion aprobada", 1)
        End If
        If Operacion = "card" Then
            If String.IsNullOrEmpty(Datos("cedula")) Then Return Fallo(400, "Cedula del tarjetahabiente requerida")
            Return Aprobado(Registrar("COMPRA", Datos, If(Datos("tarjeta") = "1", "CREDITO", "DEBITO")), "Compra aprobada", 1)
        End If
        If Operacion = "p2p" AndAlso String.IsNullOrEmpty(Datos("telefono")) Then Return Fallo(400, "Telefono del pagador requerido")
        Dim Nombre As String = If(Operacion = "p2p", "PAGO MOVIL", If(Operacion = "change", "CAMBIO", Operacion.ToUpper))
        Return Aprobado(Registrar(Nombre, Datos, ""), "Operacion aprobada", 1)
    End Function
End Class
