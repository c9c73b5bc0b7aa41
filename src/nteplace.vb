''' <summary>
''' The currency a delivery note is issued in; it goes to lblmonedaNTE of the payment screen
''' that asks (0 PagoNew, 1 Pagos).
''' </summary>
Partial Public Class nteplace
    Inherits Form

    Private Origen As Short = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    Friend Sub setPrepara(ByVal NOrigen As Short, ByVal Moneda As Integer)
        Origen = NOrigen
        CmbMoneda.Items.Clear()
        CmbMoneda.Items.AddRange({Mone.ToString, Monex1.ToString, Monex2.ToString})
        CmbMoneda.SelectedIndex = If(Moneda >= 0 And Moneda <= 2, Moneda, 0)
    End Sub

    Private Sub BtnAceptar_Click(sender As Object, e As EventArgs) Handles BtnAceptar.Click
        Dim Etiqueta As Label = If(Origen = 1, Pagos.lblmonedaNTE, PagoNew.lblmonedaNTE)
        Etiqueta.Text = CmbMoneda.Text
        Etiqueta.Tag = CmbMoneda.Text
        Close()
    End Sub
End Class
