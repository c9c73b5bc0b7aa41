Partial Public Class PagoCtrl
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Applies the payment: the card and mobile payment lines still waiting for the merchant
    ''' terminal are charged, then the amount of each payment means is saved with the document.
    ''' </summary>
    Private Sub BtnOK_Click(sender As Object, e As EventArgs) Handles BtnOK.Click
        SumaPagos()
        If CDbl(lblpagado.Text) <= 0 Then
            MsgBox("¡No ha determinado ningún pago!", MsgBoxStyle.Exclamation, "Hey, escoge los pagos") : Exit Sub
        End If
        If Not CobrarConTarjetas(lbllocalid.Text) Then Exit Sub
        MakePagoProtocolsNew(CShort(Val(lblentraosale.Text)), txtndoc.Text, If(lblentraosale.Text = "1", "ADM", "COB"))
        Close()
    End Sub
End Class
