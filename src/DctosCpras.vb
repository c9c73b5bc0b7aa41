''' <summary>
''' Gathers four discount values for compraspro in a small dialog. Each text box filters its
''' keystrokes, and Enter moves focus along the chain txtdesa, txtdesb, txtdesc, txtdesd and then
''' Button1. Clicking Button1 turns any non-numeric entry into 0 and copies the four values into
''' compraspro's labels. It then calls compraspro.AplicarFormula and closes the dialog.
''' </summary>
Public Class DctosCpras

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' An empty or non-numeric field, for example "" or "abc", becomes "0", so compraspro's
        ' labels never get non-numeric text; all four labels are filled before AplicarFormula
        ' runs.
        If Not IsNumeric(txtdesa.Text) Then
            txtdesa.Text = 0
        End If
        If Not IsNumeric(txtdesb.Text) Then
            txtdesb.Text = 0
        End If
        If Not IsNumeric(txtdesc.Text) Then
            txtdesc.Text = 0
        End If
        If Not IsNumeric(txtdesd.Text) Then
            txtdesd.Text = 0
        End If

        compraspro.lbldesa.Text = txtdesa.Text
        compraspro.lbldesb.Text = txtdesb.Text
        compraspro.lbldesc.Text = txtdesc.Text
        compraspro.lbldesd.Text = txtdesd.Text

        compraspro.AplicarFormula()

        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub txtdesa_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtdesa.KeyPress
        ' A typed period or comma is swapped for the character whose code Cambiadecimales returns;
        ' any other key except a digit, Backspace or Enter is cleared, and Enter passes focus to
        ' txtdesb.
        If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))

        Select Case e.KeyChar
            Case "0" To "9", ChrW(Keys.Back), Chr(13), ",", "."
            Case Else
                e.KeyChar = ""     'ANULO CUALQUIER TECLA Q ESCRIBAN DIFERENTE A LO PERMITIDO
        End Select
        If e.KeyChar = Chr(13) Then
            txtdesb.Focus()
        End If

    End Sub

    Private Sub txtdesb_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtdesb.KeyPress
        ' Same filtering as txtdesa, with Enter passing focus to txtdesc.
        If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))

        Select Case e.KeyChar
            Case "0" To "9", ChrW(Keys.Back), Chr(13), ",", "."
            Case Else
                e.KeyChar = ""     'ANULO CUALQUIER TECLA Q ESCRIBAN DIFERENTE A LO PERMITIDO
        End Select
        If e.KeyChar = Chr(13) Then
            txtdesc.Focus()
        End If

    End Sub

    Private Sub txtdesc_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtdesc.KeyPress
        ' Same filtering as txtdesa, with Enter passing focus to txtdesd.
        If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))

        Select Case e.KeyChar
            Case "0" To "9", ChrW(Keys.Back), Chr(13), ",", "."
            Case Else
                e.KeyChar = ""     'ANULO CUALQUIER TECLA Q ESCRIBAN DIFERENTE A LO PERMITIDO
        End Select
        If e.KeyChar = Chr(13) Then
            txtdesd.Focus()
        End If

    End Sub

    Private Sub txtdesd_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtdesd.KeyPress
        ' Same filtering as txtdesa, with Enter passing focus to Button1 so a second Enter can
        ' apply the values.
        If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))

        Select Case e.KeyChar
            Case "0" To "9", ChrW(Keys.Back), Chr(13), ",", "."
            Case Else
                e.KeyChar = ""     'ANULO CUALQUIER TECLA Q ESCRIBAN DIFERENTE A LO PERMITIDO
        End Select
        If e.KeyChar = Chr(13) Then
            Button1.Focus()
        End If

    End Sub

    Private Sub DctosCpras_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Dispose()
    End Sub
End Class
