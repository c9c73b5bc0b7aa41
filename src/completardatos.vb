''' <summary>
''' Edits the extra data of the customer that digital invoicing asks for (lblaq holds it); on
''' accepting it goes back to the payment screen Pagos.
''' </summary>
Partial Public Class completardatos
    Inherits Form

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub completardatos_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        TxtDatos.Text = lblaq.Text
        TxtDatos.Focus()
    End Sub

    Private Sub BtnAceptar_Click(sender As Object, e As EventArgs) Handles BtnAceptar.Click
        lblaq.Text = Replace(Trim(TxtDatos.Text), "|", " ")
        Pagos.lblextradatos.Text = lblaq.Text
        Close()
    End Sub
End Class
