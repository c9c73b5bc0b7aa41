''' <summary>
''' Leaves the change of a sale, or part of it, as the customer's balance in favour: PagoNew shows
''' it as a "Cambio Saldo a Favor" line (LblLineaSaldoaFavor) and credits it when it invoices.
''' </summary>
Partial Public Class Tpay_asigSaldoFavor
    Inherits Form

    Private Cambio As Double = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Origen 0 is PagoNew; NCambio the change due in the local currency.
    ''' </summary>
    Friend Sub PrepararDatos(ByVal Origen As Short, ByVal NCambio As Double, ByVal Pedido As Integer, ByVal Rif As String)
        Cambio = NCambio
        LblCliente.Text = Rif
        LblCambio.Text = "Cambio " & Mone.ToString & " " & My_Formati(Cambio, decTot, 1)
        TxtMonto.Text = My_Formati(Cambio, decTot)
    End Sub

    Private Sub BtnAceptar_Click(sender As Object, e As EventArgs) Handles BtnAceptar.Click
        If LblCliente.Text = "" Then
            MsgBox("¡Debe existir un cliente para dejarle saldo a favor!", MsgBoxStyle.Exclamation, "Saldo a Favor") : Exit Sub
        End If
        If Not IsNumeric(TxtMonto.Text) OrElse CDbl(TxtMonto.Text) <= 0 OrElse Math.Round(CDbl(TxtMonto.Text) - Cambio, decTot) > 0 Then
            MsgBox("¡El monto debe ser mayor a cero y no superar el cambio!", MsgBoxStyle.Exclamation, "Saldo a Favor") : TxtMonto.Focus() : Exit Sub
        End If
        Dim Monto As Double = CDbl(TxtMonto.Text)
        PagoNew.LblLineaSaldoaFavor.Text = "0|0|" & Monto & "|0|" & Monto
        Close()
    End Sub

    Private Sub BtnCancelar_Click(sender As Object, e As EventArgs) Handles BtnCancelar.Click
        Close()
    End Sub
End Class
