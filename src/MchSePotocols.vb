''' <summary>
''' The protocols of the merchant payment platforms (card terminals, mobile payment, batch
''' closing) that the console MerchantOtp and the payment screens call by platform number (1
''' Instapago, 2 Megasoft, 3 Novared, 4 GtsApi, 5 Sitef, 6 TheFactoryHKA, 7 LatinPagos). Every
''' platform is reached through the merchant gateway client Merchan_coincoinx, at the address of
''' the merchant settings. Answers are "|"-separated: field 0 the code (201 approved, 199 refused;
''' Megasoft answers 200 with its receipt in field 2), field 1 the receipt file, 3 the message, 4
''' the reference and 26 the operation number.
''' </summary>
Partial Public Class MchSePotocols
    ''' <summary>
    ''' The single gateway client behind every call of this instance; all requests, voucher saving
    ''' and answer shaping go through it, and the constructor loads its settings before any method
    ''' runs.
    ''' </summary>
    Private ReadOnly Cliente As New Merchan_coincoinx

    ' The functions each platform's console branch carries out, by platform number.
    Private ReadOnly Funciones As String()() = {
        New String() {},
        New String() {"Compra con Tarjeta Débito", "Compra con Tarjeta Crédito", "Compra con Tarjeta Débito Wifi", "Compra con Tarjeta Crédito Wifi", "Consultar Pago Movil", "Validar Pago Movil",
            "Enviar Cambio", "Anulación Tarjeta Débito", "Anulación Tarjeta Crédito", "Anulación Tarjeta Débito Wifi", "Anulación Tarjeta Crédito Wifi", "Verificar PinPad", "Obtener Serial del PinPad",
            "Imprimir Ultimo Voucher", "Imprimir Voucher por Nro. D3xD", "Mostrar Voucher por Nro. D3xD"},
        New String() {"Compra con Tarjetas", "Compra con Tarjetas Wifi", "Validar Pago Movil", "Cambio", "Compra TDC por Teclado Abierto", "Conformación de Cheques", "Anulación",
            "Preautorización y Completitud", "Avance de Efectivo", "Retiro de Efectivo", "Consumo y Ajuste", "Compras con Otros Medios", "Cards", "Cashea", "Compra Más Servicios",
            "Pago o Recarga de Servicios", "Cierre de Lote", "Precierre de Lote", "Imprimir Ultimo Voucher Aprobado", "Imprimir Ultimo Voucher Procesado", "Imprimir Ultimo Cierre"},
        New String() {"Validar Pago en " & Mone.ToString, "Validar Pago en " & Monex1.ToString, "Validar Pago en " & Monex2.ToString, "Cambio", "Imprimir Ultimo Voucher",
            "Imprimir Voucher por Nro. D3xD", "Mostrar Voucher por Nro. D3xD"},
        New String() {"Validar Pago Movil", "Validar Transferencia Recibida", "Emitir Pago Movil", "Realizar Cobro a Cliente C2P", "Imprimir Ultimo Voucher"},
        New String() {"Compra con Tarjeta Débito", "Compra con Tarjeta Crédito", "Validar Pago Movil", "Validar Transferencia", "Validar C2P", "Validar Zelle", "Biopago", "T. Internacional",
            "Cashea", "Cambio", "Anulación Tarjeta Débito", "Anulación Tarjeta Crédito", "Verificar PinPad", "Imprimir Ultimo Voucher", "Inicialización forzada", "Cierre de Lote Platco",
            "Cierre de Lote Consorcio", "Cierre forzado de Lote Platco", "Cierre forzado de Lote Consorcio", "Cierre de Lote Movil", "Reporte Detallado Platco", "Reporte Detallado Consorcio",
            "Reporte de Totales Platco", "Reporte de Totales Consorcio", "Reporte Transacciones Moviles", "Imprimir Voucher por Nro. D3xD", "Mostrar Voucher por Nro. D3xD", "Configurar Info del PinPad"},
        New String() {"Compra con Tarjeta 1000 PAGOS", "Compra con Tarjeta LATINPAGO", "Compra con Tarjeta BNC", "Compra con Tarjeta BDT", "Compra con Tarjeta RAPIDPAGO",
            "Anulación Tarjeta 1000 PAGOS", "Anulación Tarjeta LATINPAGO", "Anulación Tarjeta BNC", "Anulación Tarjeta BDT", "Anulación Tarjeta RAPIDPAGO",
            "Ultima Transacción Aprobada 1000 PAGOS", "Ultima Transacción Aprobada LATINPAGO", "Ultima Transacción Aprobada BNC", "Ultima Transacción Aprobada BDT", "Ultima Transacción Aprobada RAPIDPAGO",
            "Cierre de Lote 1000 PAGOS", "Cierre de Lote LATINPAGO", "Cierre de Lote BNC", "Cierre de Lote BDT", "Cierre de Lote RAPIDPAGO",
            "Reporte Resumido de Operaciones 1000 PAGOS", "Reporte Resumido de Operaciones LATINPAGO", "Reporte Resumido de Operaciones BNC", "Reporte Resumido de Operaciones BDT",
            "Reporte Resumido de Operaciones RAPIDPAGO", "Imprimir Voucher por Nro. D3xD", "Mostrar Voucher por Nro. D3xD"},
        New String() {"Validar Pago Movil", "Validar C2P", "Enviar Pago Movil P2P", "Enviar Vuelto Digital P2P", "Imprimir Ultimo Voucher", "Consultar Balance de las Cuentas",
            "Reporte Histórico de Operaciones", "Imprimir Voucher por Nro. D3xD", "Mostrar Voucher por Nro. D3xD"}}

    ''' <summary>
    ''' Loads the merchant settings once at creation and ignores the result; Iniciar_Configuraciones
    ''' and AbreConfIniciaVposN call IniciarConf again to reload or report them.
    ''' </summary>
    Public Sub New()
        Cliente.IniciarConf()
    End Sub

    ''' <summary>
    ''' Index 0 of Funciones is an empty placeholder, so only numbers 1 up to Funciones.Length - 1
    ''' pass, which is 1 to 7 with the eight entries shown; 0, 8 and negatives are rejected.
    ''' </summary>
    Private Function PlataformaValida(ByVal Plataforma As Integer) As Boolean
        Return Plataforma > 0 AndAlso Plataforma < Funciones.Length
    End Function

    ''' <summary>
    ''' Turns a gateway answer into the "|" layout above: the operation Tipo is saved as a voucher
    ''' when approved. Megasoft (2) answers 200 with the receipt in field 2.
    ''' </summary>
    Friend Shared Function RespuestaMerchant(ByVal Cx As Merchan_coincoinx, ByVal Plataforma As Integer, ByVal Tipo As String, ByVal Respuesta As String) As String
        ' Filled by exactly one of the two branches below, always through PreparaErrAnswer, so
        ' both outcomes share the same field layout.
        Dim Campos() As String
        ' The approved branch reads Cx.LocalAnswer after AdministraResultados rather than
        ' Respuesta itself, so the data it copies comes from the client's state.
        If Cx.AdministraResultados(Respuesta) Then
            ' Quotes are stripped before splitting, and indexes 1, 3 and 7 are read, so
            ' LocalAnswer needs at least eight "|" fields or this branch throws.
            Dim Datos() As String = Split(Replace(Cx.LocalAnswer, """", ""), "|")
            ' Builds the approved layout with code 201 and Datos(1) as its text, then overwrites
            ' fields 1, 4 and 26; the layout must therefore reach field 26.
            Campos = Split(Cx.PreparaErrAnswer(201, Datos(1)), "|")
            ' The receipt is saved under the operation Tipo followed by the raw local answer, and
            ' whatever Save_TiquetePos returns becomes field 1.
            Campos(1) = Cx.Save_TiquetePos(Tipo & "|" & Cx.LocalAnswer)
            Campos(4) = Datos(3)
            Campos(26) = Datos(7)
        Else
            ' The refused answer is flattened by dropping quotes and braces and splitting on
            ' commas; ",,," guarantees Pares(1) and Pares(2) exist. Example:
            ' {"a":"x","msg":"fail"} becomes "a:x", "msg:fail" and three empty items, so Pares(2)
            ' is empty and the fallback on Pares(1) supplies the message.
            Dim Pares() As String = Split(Replace(Replace(Replace(Respuesta & ",,,", """", ""), "{", ""), "}", ""), ",")
            Dim Mensaje As String = Cx.DevStrSecond(Pares(2), 1)
            If Mensaje = "" Then Mensaje = Cx.DevStrSecond(Pares(1), 1)
            Campos = Split(Cx.PreparaErrAnswer(199, Mensaje), "|")
        End If
        ' Both branches pass through Formato, so the Megasoft rewrite applies to approvals and
        ' refusals alike.
        Return Formato(Plataforma, Join(Campos, "|"))
    End Function

    ' An operation that the gateway carries out by itself, without a card or phone to read.
    Private Function Operar(ByVal Plataforma As Integer, ByVal Operacion As String, ParamArray Campos() As Object) As String
        ' An unknown platform gets a 199 answer here without any request reaching the gateway.
        If Not PlataformaValida(Plataforma) Then Return Cliente.PreparaErrAnswer(199, "Plataforma Merchant no definida")
        ' Appending "|||" guarantees that fields 1 and 2 exist even when the merchant data has
        ' fewer parts, so a short setting yields blank keys instead of an index error.
        Dim Llaves() As String = Split(Ndatamerchant.ToString & "|||", "|")
        ' The keys are URL-escaped; the platform number and the operation name are inserted as
        ' they stand, so the operation must already be URL-safe.
        Dim Datos As String = "KeyId=" & Uri.EscapeDataString(Llaves(1)) & "&PublicKeyId=" & Uri.EscapeDataString(Llaves(2)) & "&plataforma=" & Plataforma & "&operacion=" & Operacion
        ' Campos is read as name/value pairs; a trailing name without a value is skipped, and with
        ' no pairs the loop runs zero times. Example: ("monto", 100, "cedula", "V1") appends
        ' "&monto=100&cedula=V1". Only the values are escaped.
        For i As Integer = 0 To Campos.Length - 2 Step 2
            Datos &= "&" & Campos(i) & "=" & Uri.EscapeDataString(CStr(Campos(i + 1)))
        Next
        ' The operation names both the gateway path and, in upper case, the voucher Tipo; for
        ' example "cierre" posts to merchant/cierre and saves its receipt as CIERRE.
        Return RespuestaMerchant(Cliente, Plataforma, Operacion.ToUpper, Cliente.Set_PaymentPost("merchant/" & Operacion, Datos))
    End Function

    ''' <summary>
    ''' Only platform 2 is reshaped: an approval code of 201 becomes 200, and field 2 takes a copy
    ''' of field 1 whatever the code. The answer needs at least three fields, or indexing field 2
    ''' throws.
    ''' </summary>
    Private Shared Function Formato(ByVal Plataforma As Integer, ByVal Respuesta As String) As String
        If Plataforma <> 2 Then Return Respuesta
        Dim Campos() As String = Split(Respuesta, "|")
        If Campos(0) = "201" Then Campos(0) = "200"
        Campos(2) = Campos(1)
        Return Join(Campos, "|")
    End Function

    ''' <summary>
    ''' Plataforma is not consulted; the same client settings serve every platform.
    ''' </summary>
    Friend Function Iniciar_Configuraciones(ByVal Plataforma As Integer) As Boolean
        Return Cliente.IniciarConf()
    End Function

    ''' <summary>
    ''' Turns the boolean outcome of loading the settings into the usual answer string, 201 when
    ''' loaded and 199 otherwise.
    ''' </summary>
    Friend Function AbreConfIniciaVposN(ByVal Plataforma As Integer) As String
        If Cliente.IniciarConf() Then Return Cliente.PreparaErrAnswer(201, "Configuración Merchant cargada")
        Return Cliente.PreparaErrAnswer(199, "Sin configuración Merchant")
    End Function

    ''' <summary>
    ''' An invalid platform is reported as not running without asking the client.
    ''' </summary>
    Friend Function ChecK_Status_RunN(ByVal Plataforma As Integer) As Boolean
        If Not PlataformaValida(Plataforma) Then Return False
        Return Cliente.ChecK_Status_Run()
    End Function

    ''' <summary>
    ''' Like "20[01]" accepts exactly "200" or "201", so the Megasoft approval rewritten to 200 by
    ''' Formato counts as success too.
    ''' </summary>
    Friend Function SendParametros(ByVal Plataforma As Integer) As Boolean
        Return Split(Operar(Plataforma, "parametros"), "|")(0) Like "20[01]"
    End Function

    ''' <summary>
    ''' The port comes from the gateway address; when that address has no explicit port, Uri
    ''' supplies the scheme default, and when it cannot be parsed the answer is an empty string.
    ''' </summary>
    Friend Function Devolver_Vpos_PuertoN(ByVal Plataforma As Integer) As String
        Try
            Return CStr(New Uri(Merchan_coincoinx.DirWebLonmin).Port)
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Lista must be a ComboBox, or the assignment throws. The entries are Funciones at the
    ''' platform number, so the order of each array is the order the list shows; an invalid platform
    ''' leaves it empty.
    ''' </summary>
    Friend Sub Funciones_listadas(ByVal Plataforma As Integer, ByVal Lista As Object)
        Dim Combo As ComboBox = Lista
        Combo.Items.Clear()
        If PlataformaValida(Plataforma) Then Combo.Items.AddRange(Funciones(Plataforma))
    End Sub

    ''' <summary>
    ''' The payment means of currency Moneda (0 local, 1 Monex1, 2 Monex2) as "code-name", for the
    ''' platforms that validate a payment by its kind.
    ''' </summary>
    Friend Sub Dev_TiposPagosAll_ListAdd(ByVal Plataforma As Integer, ByVal Lista As Object, ByVal Moneda As Integer)
        ' The list is cleared first, so a failed query leaves it empty or partly filled rather
        ' than keeping old entries.
        Dim Combo As ComboBox = Lista
        Combo.Items.Clear()
        Try
            ' The connection, command and reader are all disposed by their Using blocks, even when
            ' a read fails.
            Using cn As MySql.Data.MySqlClient.MySqlConnection = NuevaConexionDB()
                cn.Open()
                ' Moneda is bound as a parameter, and rows come back sorted by their code.
                Using cmd As New MySql.Data.MySqlClient.MySqlCommand("select mpidcode,mpnombre from fmediospagos where mpmoneda=@m order by mpidcode", cn)
                    cmd.Parameters.AddWithValue("@m", Moneda)
                    Using rd As MySql.Data.MySqlClient.MySqlDataReader = cmd.ExecuteReader()
                        While rd.Read()
                            ' Each item joins the code and name with "-": code 5 and name X gives
                            ' "5-X". Any exception stops the fill silently, leaving the items read
                            ' so far.
                            Combo.Items.Add(rd("mpidcode").ToString & "-" & rd("mpnombre").ToString)
                        End While
                    End Using
                End Using
            End Using
        Catch ex As Exception
        End Try
    End Sub

#Region "Tarjetas"
    ''' <summary>
    ''' Card purchases go straight to the client's card routine with type, amount, id and order, and
    ''' the answer is passed through Formato for the platform.
    ''' </summary>
    Friend Function Compra_TarjetasN(ByVal Plataforma As Integer, ByVal Monto As Double, ByVal Cedula As String, ByVal TipoTarjeta As Integer, ByVal Orden As String, ByVal Operador As String, ByVal Libre As Integer) As String
        If Not PlataformaValida(Plataforma) Then Return Cliente.PreparaErrAnswer(199, "Plataforma Merchant no definida")
        Return Formato(Plataforma, Cliente.Compra_TarjetaS(TipoTarjeta, Monto, Cedula, Orden))
    End Function

    ''' <summary>
    ''' The Wifi variant follows the same path as Compra_TarjetasN.
    ''' </summary>
    Friend Function Compra_TarjetasNW(ByVal Plataforma As Integer, ByVal Monto As Double, ByVal Cedula As String, ByVal TipoTarjeta As Integer, ByVal Orden As String, ByVal Operador As String, ByVal Libre As Integer) As String
        Return Compra_TarjetasN(Plataforma, Monto, Cedula, TipoTarjeta, Orden, Operador, Libre)
    End Function

    ''' <summary>
    ''' Follows the same path as Compra_TarjetasN.
    ''' </summary>
    Friend Function Compra_CardsM(ByVal Plataforma As Integer, ByVal Monto As Double, ByVal Cedula As String, ByVal TipoTarjeta As Integer, ByVal Orden As String, ByVal Operador As String, ByVal Libre As Integer) As String
        Return Compra_TarjetasN(Plataforma, Monto, Cedula, TipoTarjeta, Orden, Operador, Libre)
    End Function

    ''' <summary>
    ''' Follows the same path as Compra_TarjetasN.
    ''' </summary>
    Friend Function Compra_TarjetaInternacional(ByVal Plataforma As Integer, ByVal Monto As Double, ByVal Cedula As String, ByVal TipoTarjeta As Integer, ByVal Orden As String, ByVal Operador As String, ByVal Libre As Integer) As String
        Return Compra_TarjetasN(Plataforma, Monto, Cedula, TipoTarjeta, Orden, Operador, Libre)
    End Function

    ''' <summary>
    ''' Sends card type 1 with an empty order and takes the operator from OperadorDiariodeTurno.
    ''' </summary>
    Friend Function Compra_TDC_TecladoAbiertoN(ByVal Plataforma As Integer, ByVal Monto As Double, ByVal Cedula As String, ByVal Libre As Integer) As String
        Return Compra_TarjetasN(Plataforma, Monto, Cedula, 1, "", OperadorDiariodeTurno, Libre)
    End Function

    ''' <summary>
    ''' The reversal passes the original reference together with type, amount and order; an invalid
    ''' platform gets 199.
    ''' </summary>
    Friend Function Anulacion_CompraN(ByVal Plataforma As Integer, ByVal Referencia As String, ByVal Monto As Double, ByVal Orden As String, ByVal TipoTarjeta As Integer) As String
        If Not PlataformaValida(Plataforma) Then Return Cliente.PreparaErrAnswer(199, "Plataforma Merchant no definida")
        Return Formato(Plataforma, Cliente.AnulaCompra_TarjetaS(TipoTarjeta, Monto, Orden, Referencia))
    End Function

    ''' <summary>
    ''' The Wifi reversal follows the same path as Anulacion_CompraN.
    ''' </summary>
    Friend Function Anulacion_CompraNW(ByVal Plataforma As Integer, ByVal Referencia As String, ByVal Monto As Double, ByVal Orden As String, ByVal TipoTarjeta As Integer) As String
        Return Anulacion_CompraN(Plataforma, Referencia, Monto, Orden, TipoTarjeta)
    End Function

    ''' <summary>
    ''' Charges the card lines of a payment label through platform Plataforma.
    ''' </summary>
    Friend Function LeerCardsVposN(ByVal Plataforma As Integer, ByVal Etiqueta As Object, ByVal TipoTarjeta As Short, ByVal Cedula As String, ByVal Monto As Double, ByVal Orden As String) As Boolean
        ' An invalid platform returns False; otherwise the client processes the label and its
        ' result is returned unchanged.
        If Not PlataformaValida(Plataforma) Then Return False
        Return Cliente.LeerCardsVpos(Etiqueta, TipoTarjeta, Cedula, Orden)
    End Function

    ''' <summary>
    ''' Plataforma is not checked; every platform tests the same pinpad through the client.
    ''' </summary>
    Friend Function ChecK_PinPad(ByVal Plataforma As Integer) As Boolean
        Return Cliente.ProbarPinpad()
    End Function

    ''' <summary>
    ''' Plataforma is not checked; the serial comes from the client for every platform.
    ''' </summary>
    Friend Function Devolver_SerialPinPad(ByVal Plataforma As Integer) As String
        Return Cliente.LeerSerialPinpad()
    End Function

    ''' <summary>
    ''' This call and the ones below build gateway operations through Operar, with the field names
    ''' given here as the names in the posted form.
    ''' </summary>
    Friend Function Preautorizar_TDCN(ByVal Plataforma As Integer, ByVal Monto As Double, ByVal Cedula As String) As String
        Return Operar(Plataforma, "preautorizacion", "monto", Monto, "cedula", Cedula)
    End Function

    Friend Function ConsumoAjuste_TDCN(ByVal Plataforma As Integer, ByVal Monto As Double, ByVal Cedula As String) As String
        Return Operar(Plataforma, "ajuste", "monto", Monto, "cedula", Cedula)
    End Function

    Friend Function Avance_EfectivoN(ByVal Plataforma As Integer, ByVal TipoTarjeta As Integer, ByVal Monto As Double, ByVal Cedula As String, ByVal Libre As Integer) As String
        ' Sends the card type as "tipo" before amount and id.
        Return Operar(Plataforma, "avance", "tipo", TipoTarjeta, "monto", Monto, "cedula", Cedula)
    End Function

    Friend Function Retiro_EfectivoN(ByVal Plataforma As Integer, ByVal TipoTarjeta As Integer, ByVal Monto As Double, ByVal Cedula As String, ByVal Libre As Integer) As String
        ' Carries the same fields as Avance_EfectivoN, but under operation "retiro".
        Return Operar(Plataforma, "retiro", "tipo", TipoTarjeta, "monto", Monto, "cedula", Cedula)
    End Function

    Friend Function Compra_mas_ServicioN(ByVal Plataforma As Integer, ByVal Monto As Double, ByVal Cedula As String, ByVal Libre As Integer) As String
        Return Operar(Plataforma, "compraservicio", "monto", Monto, "cedula", Cedula)
    End Function

    Friend Function Pago_ServicioN(ByVal Plataforma As Integer, ByVal Monto As Double, ByVal Referencia As String, ByVal Libre As Integer) As String
        ' The service reference travels as the "referencia" field.
        Return Operar(Plataforma, "servicio", "monto", Monto, "referencia", Referencia)
    End Function

    Friend Function Conformar_ChequesN(ByVal Plataforma As Integer, ByVal Monto As Double, ByVal Cheque As String) As String
        ' The cheque number travels as the "referencia" field.
        Return Operar(Plataforma, "cheque", "monto", Monto, "referencia", Cheque)
    End Function

    Friend Function Compra_Cashea(ByVal Plataforma As Integer, ByVal Monto As Double, ByVal Cedula As String, ByVal Referencia As String) As String
        Return Operar(Plataforma, "cashea", "monto", Monto, "cedula", Cedula, "referencia", Referencia)
    End Function

    Friend Function Compra_Biopago(ByVal Plataforma As Integer, ByVal Monto As Double, ByVal Cedula As String, ByVal Libre As Integer, ByVal Operador As String) As String
        ' Sends the operator along with amount and id.
        Return Operar(Plataforma, "biopago", "monto", Monto, "cedula", Cedula, "operador", Operador)
    End Function
#End Region

#Region "Pagos moviles y otros medios"
    Friend Function Validar_PagoMovil(ByVal Plataforma As Integer, ByVal Monto As Double, ByVal Cedula As String, ByVal Operador As String, ByVal Donativo As Integer,
                                      ByVal Descripcion As String, ByVal Moneda As Integer, ByVal TipoPago As String, ByVal Codigo As String) As String
        ' The mobile payment goes through the client's Compra_PagoMovil with amount, id, operator,
        ' the donation as text and the description; an invalid platform gets 199.
        If Not PlataformaValida(Plataforma) Then Return Cliente.PreparaErrAnswer(199, "Plataforma Merchant no definida")
        Return Formato(Plataforma, Cliente.Compra_PagoMovil(Monto, Cedula, Operador, CStr(Donativo), Descripcion))
    End Function

    Friend Function Consultar_PagoMovil(ByVal Plataforma As Integer, ByVal Monto As Double, ByVal Cedula As String, ByVal Operador As String, ByVal Donativo As Integer,
                                        ByVal Descripcion As String, ByVal Moneda As Integer, ByVal TipoPago As String, ByVal Codigo As String) As String
        ' Sends the same request as Validar_PagoMovil.
        Return Validar_PagoMovil(Plataforma, Monto, Cedula, Operador, Donativo, Descripcion, Moneda, TipoPago, Codigo)
    End Function

    Friend Function Validar_C2P(ByVal Plataforma As Integer, ByVal Monto As Double, ByVal Cedula As String, ByVal Operador As String, ByVal Donativo As Integer,
                                ByVal Descripcion As String, ByVal Moneda As Integer, ByVal TipoPago As String, ByVal Codigo As String) As String
        ' The currency number and the code go as "moneda" and "codigo".
        Return Operar(Plataforma, "c2p", "monto", Monto, "cedula", Cedula, "moneda", Moneda, "codigo", Codigo)
    End Function

    Friend Function Validar_TransferenciaRecibida(ByVal Plataforma As Integer, ByVal Monto As Double, ByVal Referencia As String, ByVal Operador As String, ByVal Donativo As Integer,
                                                  ByVal Descripcion As String, ByVal Moneda As Integer, ByVal TipoPago As String, ByVal Codigo As String) As String
        ' Validation is by reference and currency through operation "transferencia".
        Return Operar(Plataforma, "transferencia", "monto", Monto, "referencia", Referencia, "moneda", Moneda)
    End Function

    Friend Function Validar_Zelle(ByVal Plataforma As Integer, ByVal Monto As Double, ByVal Referencia As String, ByVal Operador As String, ByVal Donativo As Integer,
                                  ByVal Descripcion As String, ByVal Moneda As Integer, ByVal TipoPago As String, ByVal Codigo As String) As String
        ' Has the same fields as the transfer, but uses operation "zelle".
        Return Operar(Plataforma, "zelle", "monto", Monto, "referencia", Referencia, "moneda", Moneda)
    End Function

    ''' <summary>
    ''' Collects the mobile payment lines of a payment label through platform Plataforma.
    ''' </summary>
    Friend Function LeerPagoMovil(ByVal Plataforma As Integer, ByVal Etiqueta As Object, ByVal Cedula As String, ByVal Descripcion As String) As Boolean
        ' An invalid platform returns False; otherwise the client's answer on the label is
        ' returned.
        If Not PlataformaValida(Plataforma) Then Return False
        Return Cliente.LeerPagoMovil(Etiqueta, Cedula, Descripcion)
    End Function

    Friend Function Cambio_Cliente(ByVal Plataforma As Integer, ByVal Monto As Double, ByVal Cedula As String, ByVal Moneda As Integer, ByVal Transaccion As String) As String
        If Not PlataformaValida(Plataforma) Then Return Cliente.PreparaErrAnswer(199, "Plataforma Merchant no definida")
        ' The currency number is turned into its text form by DevMonedaSTR before it reaches the
        ' client.
        Return Formato(Plataforma, Cliente.Cambio_customer(Monto, Cedula, DevMonedaSTR(Moneda), Transaccion))
    End Function

    Friend Function Compra_OtrosMedios(ByVal Plataforma As Integer, ByVal Monto As Double, ByVal Cedula As String, ByVal Operador As String, ByVal Pedido As String) As String
        If Not PlataformaValida(Plataforma) Then Return Cliente.PreparaErrAnswer(199, "Plataforma Merchant no definida")
        ' Amount, id, operator and order are handed to the client's Otras_compras, and the answer
        ' passes through Formato.
        Return Formato(Plataforma, Cliente.Otras_compras(Monto, Cedula, Operador, Pedido))
    End Function

    Friend Function Realizar_Cobros(ByVal Plataforma As Integer, ByVal Monto As Double, ByVal Cedula As String, ByVal Libre As Integer, ByVal Pedido As String) As String
        ' Takes the operator from OperadorDiariodeTurno and otherwise matches Compra_OtrosMedios.
        Return Compra_OtrosMedios(Plataforma, Monto, Cedula, OperadorDiariodeTurno, Pedido)
    End Function
#End Region

#Region "Lotes, reportes y vouchers"
    Friend Function Cierre_CajaN(ByVal Plataforma As Integer, ByVal Tipo As Integer) As String
        ' The closing type selects which batch the gateway closes.
        Return Operar(Plataforma, "cierre", "tipo", Tipo)
    End Function

    Friend Function Cierre_CajaNForzed(ByVal Plataforma As Integer, ByVal Tipo As Integer) As String
        ' Matches Cierre_CajaN but adds forzado=1.
        Return Operar(Plataforma, "cierre", "tipo", Tipo, "forzado", 1)
    End Function

    Friend Function Cierre_CajaMovil(ByVal Plataforma As Integer) As String
        ' Sends the text "movil" as tipo in place of a number.
        Return Operar(Plataforma, "cierre", "tipo", "movil")
    End Function

    Friend Function PreCierre_CajaN(ByVal Plataforma As Integer) As String
        ' Sends no fields beyond the keys, platform and operation.
        Return Operar(Plataforma, "precierre")
    End Function

    Friend Function Reporte_TotalDetallado(ByVal Plataforma As Integer, ByVal Tipo As Integer) As String
        Return Operar(Plataforma, "reporte", "tipo", Tipo)
    End Function

    Friend Function Reporte_TotalDetalladoMovil(ByVal Plataforma As Integer, ByVal Tipo As Integer) As String
        ' Sends tipo=movil in place of the Tipo argument, so the request has the same shape as
        ' Cierre_CajaMovil.
        Return Operar(Plataforma, "reporte", "tipo", "movil")
    End Function

    Friend Function Imprime_UltimoVoucher_AprobadoN(ByVal Plataforma As Integer, ByVal Tipo As Integer) As String
        ' Asks for the last approved voucher of the given type; the answer is saved as a voucher
        ' of type ULTIMO when approved.
        Return Operar(Plataforma, "ultimo", "tipo", Tipo, "estado", "aprobado")
    End Function

    Friend Function Imprime_UltimoVoucher_ProcesadoN(ByVal Plataforma As Integer) As String
        ' Uses the same "ultimo" operation with estado=procesado and no type.
        Return Operar(Plataforma, "ultimo", "estado", "procesado")
    End Function

    Friend Function Imprime_UltimoCierreN(ByVal Plataforma As Integer) As String
        ' Sends no fields beyond the keys, platform and operation.
        Return Operar(Plataforma, "ultimocierre")
    End Function

    Friend Function Imprime_Voucher_NRO(ByVal Plataforma As Integer, ByVal Numero As Integer) As String
        ' Plataforma only controls Formato here; the voucher is printed by number through the
        ' client with no platform check.
        Return Formato(Plataforma, Cliente.Imprime_Voucher(Numero))
    End Function

    Friend Function Mostrar_Voucher_NRO(ByVal Plataforma As Integer, ByVal Numero As Integer) As String
        ' Plataforma only controls Formato here; the voucher is shown by number through the client
        ' with no platform check.
        Return Formato(Plataforma, Cliente.Muestra_Voucher(Numero))
    End Function
#End Region
End Class
