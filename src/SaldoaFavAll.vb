''' <summary>
''' Pays with the customer's balance in favour, held in three currencies: A the local one, B
''' Monex1, C Monex2. The amounts used of each go to lblafav1 to lblafav3 of the payment screen,
''' whose SumaSaldosafav adds them up in the local currency.
''' </summary>
Partial Public Class SaldoaFavAll
    Inherits Form

    Private Origen As Short = 0
    Private ReadOnly Disponible(2) As Double

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' NOrigen 0 Pagos, 1 PagoCtrl; A, B and C are the balances the customer holds.
    ''' </summary>
    Friend Sub GetInfoPaid(ByVal MedioPago As Short, ByVal NOrigen As Short, ByVal Bloqueado As Boolean, ByVal Referencia As String,
                           ByVal A As Double, ByVal B As Double, ByVal C As Double, ByVal Titulo As String)
        Origen = NOrigen
        Text = Titulo
        Disponible(0) = A : Disponible(1) = B : Disponible(2) = C
        Dim Cajas() As TextBox = {TxtA, TxtB, TxtC}
        Dim Etiquetas() As Label = {LblA, LblB, LblC}
        For i As Integer = 0 To 2
            Etiquetas(i).Text = DevMonedaSTR(i) & " (disponible " & My_Formati(Disponible(i), decTot, 1) & ")"
            Cajas(i).Text = My_Formati(0, decTot)
            Cajas(i).Enabled = Disponible(i) > 0
        Next
    End Sub

    Private Sub BtnAceptar_Click(sender As Object, e As EventArgs) Handles BtnAceptar.Click
        Dim Cajas() As TextBox = {TxtA, TxtB, TxtC}
        For i As Integer = 0 To 2
            If Not IsNumeric(Cajas(i).Text) OrElse CDbl(Cajas(i).Text) < 0 OrElse CDbl(Cajas(i).Text) > Disponible(i) Then
                MsgBox("¡El monto en " & DevMonedaSTR(i) & " debe estar entre 0 y " & My_Formati(Disponible(i), decTot, 1) & "!", MsgBoxStyle.Exclamation, "Saldo a Favor")
                Cajas(i).Focus()
                Exit Sub
            End If
        Next
        Dim Forma As Form = If(Origen = 1, CType(PagoCtrl, Form), Pagos)
        For i As Integer = 0 To 2
            Forma.Controls.Find("lblafav" & (i + 1), True)(0).Text = My_Formati(CDbl(Cajas(i).Text), decTot, 1)
        Next
        Close()
    End Sub

    Private Sub BtnCancelar_Click(sender As Object, e As EventArgs) Handles BtnCancelar.Click
        Close()
    End Sub
End Class
