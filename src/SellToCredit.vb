''' <summary>
''' Sells on credit from the payment screen: the days until the due date, and whether the credit
''' carries the IGTF; PagoNew then leaves the whole sale as one credit line.
''' </summary>
Partial Public Class SellToCredit
    Inherits Form

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub SellToCredit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ChkIgtf.Visible = (MyCodeCountry = CodigosPaises.Vzla)
    End Sub

    Private Sub BtnAceptar_Click(sender As Object, e As EventArgs) Handles BtnAceptar.Click
        PagoNew.AdjudicarCredito(CShort(Nu1.Value), If(ChkIgtf.Checked, CByte(1), CByte(0)))
        Close()
    End Sub

    Private Sub BtnCancelar_Click(sender As Object, e As EventArgs) Handles BtnCancelar.Click
        Close()
    End Sub
End Class
