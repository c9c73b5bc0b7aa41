''' <summary>
''' Shows a payment summary window at the screen's top-left corner and closes it on any click or key
''' press, on the form or on any of its labels. Every way of closing raises FormClosing, which sends
''' a thank-you message through DisplayLCD.
''' </summary>
Public Class Pagueña
    Private Sub Pagueña_Click(sender As Object, e As EventArgs) Handles Me.Click

        Me.Close()
        ' Close alone does not dispose a form shown modally, so Dispose is called explicitly to
        ' release it.
        MyBase.Dispose()

    End Sub

    Private Sub Pagueña_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Runs for every close path below, so the message is sent exactly once per close.
        Call DisplayLCD("Gracias ... ", "Por su Compra")
    End Sub

    Private Sub Pagueña_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        Me.Close()
        MyBase.Dispose()
    End Sub

    Private Sub Pagueña_Load(sender As Object, e As EventArgs) Handles Me.Load
        Label1.Text = "Total Pagado " + Mone.ToString
        Label4.Text = "Cambio " + Mone.ToString
        ' Pins the window to the top-left corner regardless of the start position.
        Me.Left = 0
        Me.Top = 0
    End Sub


    ''' <summary>
    ''' Clicks on child labels do not raise the form's Click event, so each label needs its own
    ''' handler.
    ''' </summary>
    Private Sub Label5_Click(sender As Object, e As EventArgs) Handles Label5.Click
        Me.Close()
        MyBase.Dispose()
    End Sub

    Private Sub lblcambio_Click(sender As Object, e As EventArgs) Handles lblcambio.Click
        Me.Close()
        MyBase.Dispose()
    End Sub

    Private Sub Label4_Click(sender As Object, e As EventArgs) Handles Label4.Click
        Me.Close()
        MyBase.Dispose()
    End Sub

    Private Sub lbltotal_Click(sender As Object, e As EventArgs) Handles lbltotal.Click
        Me.Close()
        MyBase.Dispose()
    End Sub

    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Label1.Click
        Me.Close()
        MyBase.Dispose()
    End Sub
End Class
