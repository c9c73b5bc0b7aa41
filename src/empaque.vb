''' <summary>
''' Asks how many units a purchase presentation (CAJA, BULTO, ...) holds; the caption is the
''' presentation. The answer becomes the units per presentation of the product being bought.
''' </summary>
Partial Public Class empaque

    ' 0: the product being entered in Compraspro receives the units per presentation.
    Private Modo As Integer = 0

    Friend Sub myWay(ByVal nmodo As Integer)
        Modo = nmodo
    End Sub

    Private Sub btnaceptar_Click(sender As Object, e As EventArgs) Handles btnaceptar.Click
        If Not IsNumeric(txtexistencia.Text) OrElse CDbl(txtexistencia.Text) <= 0 Then
            MsgBox("¡Debe indicar cuantas unidades contiene cada " & Me.Text & "!", MsgBoxStyle.Exclamation, "Unidades por presentación")
            txtexistencia.Focus()
            Exit Sub
        End If
        If Modo = 0 Then Compraspro.lblderiva.Text = CDbl(txtexistencia.Text)
        Me.Close()
    End Sub

    Private Sub txtexistencia_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtexistencia.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then btnaceptar.PerformClick()
    End Sub

    Private Sub empaque_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Label1.Text = "Unidades por " & Me.Text
        txtexistencia.SelectAll()
        txtexistencia.Focus()
    End Sub

End Class
