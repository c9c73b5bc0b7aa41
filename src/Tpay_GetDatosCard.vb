''' <summary>
''' A card purchase or its void through the merchant gateway: the cardholder's document is
''' confirmed and the operation sent; the gateway's answer, in the layout of MchSePotocols, is
''' left in NMerchantParam for the caller (Merchan_coincoinx).
''' </summary>
Partial Public Class Tpay_GetDatosCard
    Inherits Form

    Private Tarjeta As Short = 0
    Private Monto As Double = 0
    Private Anular As Boolean = False
    Private LlaveId As String = ""
    Private LlavePublica As String = ""

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' NTarjeta 0 debit, 1 credit; Operacion 0 purchase, 1 void of the purchase Orden (its
    ''' reference); Direccion is the gateway the answer comes from.
    ''' </summary>
    Friend Sub PrepararEspacios(ByVal NTarjeta As Short, ByVal Cedula As String, ByVal NMonto As Double, ByVal Operacion As Short, ByVal Direccion As String,
                                ByVal NLlaveId As String, ByVal NLlavePublica As String, ByVal Telefono As String, ByVal Banco As String, ByVal Orden As String)
        Tarjeta = NTarjeta : Monto = NMonto : Anular = (Operacion = 1) : LlaveId = NLlaveId : LlavePublica = NLlavePublica
        Text = If(Anular, "Anulación ", "Compra ") & If(Tarjeta = 1, "Tarjeta de Crédito", "Tarjeta de Débito")
        LblOperacion.Text = Text & " - " & Direccion
        LblMonto.Text = Mone.ToString & " " & My_Formati(Monto, decTot, 1)
        TxtCedula.Text = Cedula
        TxtReferencia.Text = Orden
        LblReferencia.Text = If(Anular, "Referencia", "Orden")
        NMerchantParam.Length = 0
        NMerchantParam.Append(New Merchan_coincoinx().PreparaErrAnswer(199, "Operación cancelada"))
    End Sub

    Private Sub BtnProcesar_Click(sender As Object, e As EventArgs) Handles BtnProcesar.Click
        If Not Anular And Trim(TxtCedula.Text) = "" Then
            MsgBox("¡Debe indicar la cédula del tarjetahabiente!", MsgBoxStyle.Exclamation, Text) : TxtCedula.Focus() : Exit Sub
        End If
        Dim Datos As String = "KeyId=" & Uri.EscapeDataString(LlaveId) & "&PublicKeyId=" & Uri.EscapeDataString(LlavePublica) & "&tarjeta=" & Tarjeta &
            "&monto=" & Monto.ToString("0.00", Globalization.CultureInfo.InvariantCulture) & "&cedula=" & Uri.EscapeDataString(Trim(TxtCedula.Text)) &
            "&operador=" & Uri.EscapeDataString(OperadorDiariodeTurno) & If(Anular, "&referencia=", "&orden=") & Uri.EscapeDataString(Trim(TxtReferencia.Text))
        Dim Cx As New Merchan_coincoinx
        Dim Respuesta As String = MchSePotocols.RespuestaMerchant(Cx, 0, If(Anular, "ANULACION", "COMPRA"), Cx.Set_PaymentPost(If(Anular, "payment/card/void", "payment/card"), Datos))
        NMerchantParam.Length = 0
        NMerchantParam.Append(Respuesta)
        Close()
    End Sub

    Private Sub BtnCancelar_Click(sender As Object, e As EventArgs) Handles BtnCancelar.Click
        Close()
    End Sub
End Class
