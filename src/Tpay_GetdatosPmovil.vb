''' <summary>
''' A mobile payment received (0), a change sent to the customer (1) or another payment (2) through
''' the merchant gateway: the payer's document and phone and the bank reference are sent, and the
''' gateway's answer is left in NMerchantParam for the caller (Merchan_coincoinx).
''' </summary>
Partial Public Class Tpay_GetdatosPmovil
    Inherits Form

    ''' <summary>
    ''' Values kept by PrepararEspacios for BtnProcesar_Click to send, so the form must be prepared
    ''' before it is processed.
    ''' </summary>
    Private Monto As Double = 0
    Private Operacion As Short = 0
    Private LlaveId As String = ""
    Private LlavePublica As String = ""
    Private Pedido As String = ""

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' NMerchantParam is preloaded with error 199 "Operación cancelada", so closing the form
    ''' without processing leaves the caller that answer.
    ''' </summary>
    Friend Sub PrepararEspacios(ByVal Cedula As String, ByVal NMonto As Double, ByVal NOperacion As Short, ByVal Direccion As String, ByVal NLlaveId As String,
                                ByVal NLlavePublica As String, ByVal TelefonoComercio As String, ByVal NPedido As String, ByVal Libre As String)
        Monto = NMonto : Operacion = NOperacion : LlaveId = NLlaveId : LlavePublica = NLlavePublica : Pedido = NPedido
        ' Operacion is clamped to 0..2 to pick the title, e.g. 5 gives "Otros Pagos" and -1 gives
        ' DevMedioPagoSTR(9); the route and the label below use the same clamp.
        Text = {DevMedioPagoSTR(9), "Cambio", "Otros Pagos"}(Math.Min(Math.Max(CInt(Operacion), 0), 2))
        LblOperacion.Text = Text & " - " & Direccion & If(TelefonoComercio <> "", " - Comercio " & TelefonoComercio, "")
        LblMonto.Text = Mone.ToString & " " & My_Formati(Monto, decTot, 1)
        TxtCedula.Text = Cedula
        TxtTelefono.Clear()
        TxtReferencia.Clear()
        NMerchantParam.Length = 0
        NMerchantParam.Append(New Merchan_coincoinx().PreparaErrAnswer(199, "Operación cancelada"))
    End Sub

    Private Sub BtnProcesar_Click(sender As Object, e As EventArgs) Handles BtnProcesar.Click
        ' Both document and phone are required for every operation; the form stays open so they
        ' can be corrected.
        If Trim(TxtCedula.Text) = "" Or Trim(TxtTelefono.Text) = "" Then
            MsgBox("¡Debe indicar la cédula y el teléfono!", MsgBoxStyle.Exclamation, Text) : Exit Sub
        End If
        ' Operacion 0 posts to payment/p2p, 1 to payment/change, and 2 or anything higher to
        ' payment/other.
        Dim Ruta As String = {"payment/p2p", "payment/change", "payment/other"}(Math.Min(Math.Max(CInt(Operacion), 0), 2))
        ' Monto is written with two decimals and a dot whatever the culture, e.g. 1234.5 gives
        ' "1234.50"; each text value is percent-escaped so that "&" or "=" in it cannot split the
        ' form data, and TxtReferencia goes as banco.
        Dim Datos As String = "KeyId=" & Uri.EscapeDataString(LlaveId) & "&PublicKeyId=" & Uri.EscapeDataString(LlavePublica) &
            "&monto=" & Monto.ToString("0.00", Globalization.CultureInfo.InvariantCulture) & "&cedula=" & Uri.EscapeDataString(Trim(TxtCedula.Text)) &
            "&telefono=" & Uri.EscapeDataString(Trim(TxtTelefono.Text)) & "&banco=" & Uri.EscapeDataString(Trim(TxtReferencia.Text)) &
            "&orden=" & Uri.EscapeDataString(Pedido) & "&operador=" & Uri.EscapeDataString(OperadorDiariodeTurno)
        Dim Cx As New Merchan_coincoinx
        Dim Respuesta As String = MchSePotocols.RespuestaMerchant(Cx, 0, {"PAGO MOVIL", "CAMBIO", "OTROS"}(Math.Min(Math.Max(CInt(Operacion), 0), 2)), Cx.Set_PaymentPost(Ruta, Datos))
        ' The preloaded cancel answer is replaced by the gateway's reply before the form closes.
        NMerchantParam.Length = 0
        NMerchantParam.Append(Respuesta)
        Close()
    End Sub

    Private Sub BtnCancelar_Click(sender As Object, e As EventArgs) Handles BtnCancelar.Click
        Close()
    End Sub
End Class
