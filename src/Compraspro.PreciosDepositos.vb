Partial Public Class Compraspro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each editable field turns LightGreen on focus and goes back to the Window system color when
    ''' it loses focus. GotFocus and LostFocus check ReadOnly the same way, so a read-only box keeps
    ''' its own color throughout.
    ''' </summary>
    Private Sub txtpr2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtpr2.GotFocus
        ' GotFocus runs on every focus gain, including when the form is reactivated with this box
        ' still focused, so the full selection is applied again each time.
        If Not txtpr2.ReadOnly Then
            ' Selecting the whole text means the first key typed replaces the old value instead of
            ' appending to it. An empty box has nothing to select.
            If txtpr2.Text <> "" Then
                ' SelectionStart is set first because SelectionLength counts from it. Setting only
                ' the length would extend the selection from wherever the caret was. For "12,5"
                ' the result is start 0 and length 4.
                txtpr2.SelectionStart = 0
                txtpr2.SelectionLength = txtpr2.Text.Length
            End If
            txtpr2.BackColor = Color.LightGreen
        End If
    End Sub

    ''' <summary>
    ''' SystemColors.Window follows the user's color scheme, so the box returns to the normal
    ''' background rather than a fixed white.
    ''' </summary>
    Private Sub txtpr2_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtpr2.LostFocus
        ' The color is reset only for editable boxes, matching the check in GotFocus.
        If Not txtpr2.ReadOnly Then txtpr2.BackColor = System.Drawing.SystemColors.Window
    End Sub

    Private Sub txtpr2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtpr2.TextChanged
        ' A recalculation runs only for edits made while this box has focus. Setting Text from
        ' code while focus is elsewhere does not recalculate.
        If Not txtpr2.Focused Then Return
        ' CalculoPreciosVenta rewrites the Text of the other margin and price boxes. Those boxes
        ' are not focused, so their own TextChanged handlers return at once and only this box
        ' drives the run.
        CalculoPreciosVenta()
    End Sub


    ''' <summary>
    ''' The filter below judges one character at a time, so it cannot stop a second separator.
    ''' Whether the whole text is a number is left to CalculoPreciosVenta, which in percentage mode
    ''' resets a non-numeric txtpr2, txtprecio2 and lblpreciop2 to 0.
    ''' </summary>
    Private Sub txtpr2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtpr2.KeyPress
        ' The separator mapping has to run before the filter below, because the filter checks the
        ' mapped character, not the key that was pressed.
        If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))

        ' And binds tighter than Or in Visual Basic, so the digit range test forms its own clause.
        ' Digits, both separators, backspace and Enter pass, and any other key is overwritten in
        ' the Else branch. Both separators stay on the list, so whatever Cambiadecimales maps a
        ' separator to is kept only if it is itself "." or ",".
        If e.KeyChar = "." Or e.KeyChar = "," Or e.KeyChar = Chr(8) Or e.KeyChar = Chr(13) Or e.KeyChar >= "0" And e.KeyChar <= "9" Then
        Else
            e.KeyChar = ""
        End If
        ' Enter passes the filter unchanged, so this test still sees it and moves focus to the
        ' next field in the column.
        If e.KeyChar = Chr(13) Then
            ' Enter moves through this column in the order txtpr2, txtpr3, txtpr4, txtpr5, then
            ' the stock field.
            txtpr3.Focus()
        End If
    End Sub
    ''' <summary>
    ''' The sale-price boxes use the same mapping and filter as the margin boxes, and only the Enter
    ''' target differs. A change to the accepted keys has to be repeated in every handler of both
    ''' columns.
    ''' </summary>
    Private Sub txtprecio3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtprecio3.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))

        If e.KeyChar = "." Or e.KeyChar = "," Or e.KeyChar = Chr(8) Or e.KeyChar = Chr(13) Or e.KeyChar >= "0" And e.KeyChar <= "9" Then
        Else
            e.KeyChar = ""
        End If
        If e.KeyChar = Chr(13) Then
            ' Enter moves through this column in the order txtprecio3, txtprecio4, txtprecio5,
            ' then the stock field.
            txtprecio4.Focus()
        End If
    End Sub

    ''' <summary>
    ''' In the "Definiendo el Porcentaje de Ganancia" mode, CalculoPreciosVenta recomputes
    ''' txtprecio3 from txtpr3, or sets it to 0 when txtpr3 is not above 0. An edit here is
    ''' therefore overwritten by the same run it triggers, unless one of the early exits at the top
    ''' of that method applies.
    ''' </summary>
    Private Sub txtprecio3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtprecio3.TextChanged
        If Not txtprecio3.Focused Then Return
        ' Nothing is recalculated until lblCostoOtrMoney holds a number above 0 and both
        ' lblivapventa and cmbmelocambia have text. Until then, typed values stay exactly as
        ' entered.
        CalculoPreciosVenta()
    End Sub

    Private Sub txtprecio3_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtprecio3.LostFocus
        If Not txtprecio3.ReadOnly Then txtprecio3.BackColor = System.Drawing.SystemColors.Window
    End Sub


    ''' <summary>
    ''' Len and Text.Length give the same count here, because the test below rules out the empty
    ''' case. The handlers in this class use both forms.
    ''' </summary>
    Private Sub txtprecio3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtprecio3.GotFocus
        If Not txtprecio3.ReadOnly Then
            If txtprecio3.Text <> "" Then
                txtprecio3.SelectionStart = 0
                txtprecio3.SelectionLength = Len(txtprecio3.Text)
            End If
            txtprecio3.BackColor = Color.LightGreen
        End If
    End Sub

    ''' <summary>
    ''' In percentage mode this box is the margin for price 3. CalculoPreciosVenta turns it into
    ''' txtprecio3 through DevPrecioVal on the unit cost and then applies the tax multiplier.
    ''' </summary>
    Private Sub txtpr3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtpr3.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))

        If e.KeyChar = "." Or e.KeyChar = "," Or e.KeyChar = Chr(8) Or e.KeyChar = Chr(13) Or e.KeyChar >= "0" And e.KeyChar <= "9" Then
        Else
            e.KeyChar = ""
        End If
        If e.KeyChar = Chr(13) Then
            txtpr4.Focus()
        End If
    End Sub

    ''' <summary>
    ''' txtpr3 repeats the GotFocus, LostFocus, KeyPress and TextChanged set of txtpr2. The handlers
    ''' of each box must change together for the color and selection rules to stay consistent.
    ''' </summary>
    Private Sub txtpr3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtpr3.GotFocus
        If Not txtpr3.ReadOnly Then
            If txtpr3.Text <> "" Then
                txtpr3.SelectionStart = 0
                txtpr3.SelectionLength = txtpr3.Text.Length
            End If
            txtpr3.BackColor = Color.LightGreen
        End If
    End Sub

    Private Sub txtpr3_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtpr3.LostFocus
        If Not txtpr3.ReadOnly Then txtpr3.BackColor = System.Drawing.SystemColors.Window
    End Sub


    ''' <summary>
    ''' Any accepted edit here recomputes all five price levels, not only level 3, because
    ''' CalculoPreciosVenta always works through levels 1 to 5 in turn.
    ''' </summary>
    Private Sub txtpr3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtpr3.TextChanged
        If Not txtpr3.Focused Then Return
        ' With yesIva set, ivituu is read from txteiva1 on each run, so a tax change there takes
        ' effect at the next edit in any margin or price box.
        CalculoPreciosVenta()
    End Sub

    ''' <summary>
    ''' In the mode other than percentage, this price is divided by the tax multiplier and passed to
    ''' DevPorcent with the unit cost to fill txtpr4.
    ''' </summary>
    Private Sub txtprecio4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtprecio4.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))

        If e.KeyChar = "." Or e.KeyChar = "," Or e.KeyChar = Chr(8) Or e.KeyChar = Chr(13) Or e.KeyChar >= "0" And e.KeyChar <= "9" Then
        Else
            e.KeyChar = ""
        End If
        If e.KeyChar = Chr(13) Then
            txtprecio5.Focus()
        End If
    End Sub
    ''' <summary>
    ''' With yesIva off, ivituu is 0, the multiplier text is "1.0000" and Val gives 1. The typed
    ''' price is then compared with the cost unchanged.
    ''' </summary>
    Private Sub txtprecio4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtprecio4.TextChanged
        If Not txtprecio4.Focused Then Return
        ' Each run also refreshes lblpreciop1 to lblpreciop5 through PriceInDifMoneyUPS, using the
        ' currency chosen by lblmonedasem, so the second-currency column follows every edit.
        CalculoPreciosVenta()
    End Sub

    Private Sub txtprecio4_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtprecio4.LostFocus
        If Not txtprecio4.ReadOnly Then txtprecio4.BackColor = System.Drawing.SystemColors.Window
    End Sub

    Private Sub txtprecio4_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtprecio4.GotFocus
        If Not txtprecio4.ReadOnly Then
            ' Like the other fields, an empty box has nothing to select but is still
            ' highlighted. LostFocus still resets the color either way.
            If txtprecio4.Text <> "" Then
                txtprecio4.SelectionStart = 0
                txtprecio4.SelectionLength = Len(txtprecio4.Text)
            End If
            txtprecio4.BackColor = Color.LightGreen
        End If
    End Sub

    Private Sub txtpr4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtpr4.KeyPress
        ' Backspace, Chr(8), is on the allowed list so deletions reach the box. Without it the
        ' Else branch would overwrite the key and nothing could be erased from the keyboard.
        If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))

        If e.KeyChar = "." Or e.KeyChar = "," Or e.KeyChar = Chr(8) Or e.KeyChar = Chr(13) Or e.KeyChar >= "0" And e.KeyChar <= "9" Then
        Else
            e.KeyChar = ""
        End If
        If e.KeyChar = Chr(13) Then
            txtpr5.Focus()
        End If
    End Sub

    Private Sub txtpr4_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtpr4.GotFocus
        If Not txtpr4.ReadOnly Then
            If txtpr4.Text <> "" Then
                txtpr4.SelectionStart = 0
                txtpr4.SelectionLength = txtpr4.Text.Length
            End If
            txtpr4.BackColor = Color.LightGreen
        End If
    End Sub

    Private Sub txtpr4_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtpr4.LostFocus
        If Not txtpr4.ReadOnly Then txtpr4.BackColor = System.Drawing.SystemColors.Window
    End Sub


    Private Sub txtpr4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtpr4.TextChanged
        If Not txtpr4.Focused Then Return
        ' In percentage mode, a margin that is still not numeric after Reemplazardecimales resets
        ' its own box, its price and its label to 0. That replaces the text being typed here.
        CalculoPreciosVenta()
    End Sub

    Private Sub txtprecio5_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtprecio5.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))

        If e.KeyChar = "." Or e.KeyChar = "," Or e.KeyChar = Chr(8) Or e.KeyChar = Chr(13) Or e.KeyChar >= "0" And e.KeyChar <= "9" Then
        Else
            e.KeyChar = ""
        End If
        If e.KeyChar = Chr(13) Then
            ' Both price columns end at the stock field. txtpr5 also hands Enter to txtexistencia.
            txtexistencia.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Price 5 is the package price. In the mode other than percentage, its margin is measured
    ''' against the unit cost times lblqtyempaque, so a non-numeric package quantity passes a cost
    ''' of 0 to DevPorcent.
    ''' </summary>
    Private Sub txtprecio5_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtprecio5.TextChanged
        If Not txtprecio5.Focused Then Return
        CalculoPreciosVenta()
    End Sub

    Private Sub txtprecio5_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtprecio5.LostFocus
        If Not txtprecio5.ReadOnly Then txtprecio5.BackColor = System.Drawing.SystemColors.Window
    End Sub

    Private Sub txtprecio5_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtprecio5.GotFocus
        If Not txtprecio5.ReadOnly Then
            If txtprecio5.Text <> "" Then
                txtprecio5.SelectionStart = 0
                txtprecio5.SelectionLength = Len(txtprecio5.Text)
            End If
            txtprecio5.BackColor = Color.LightGreen
        End If
    End Sub

    ''' <summary>
    ''' Margin 5 applies to the package cost. For example, with unit cost 10 and lblqtyempaque 12,
    ''' DevPrecioVal receives 120 as the base, while margins 1 to 4 receive 10.
    ''' </summary>
    Private Sub txtpr5_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtpr5.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))

        If e.KeyChar = "." Or e.KeyChar = "," Or e.KeyChar = Chr(8) Or e.KeyChar = Chr(13) Or e.KeyChar >= "0" And e.KeyChar <= "9" Then
        Else
            e.KeyChar = ""
        End If
        If e.KeyChar = Chr(13) Then
            txtexistencia.Focus()
        End If
    End Sub

    Private Sub txtpr5_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtpr5.GotFocus
        If Not txtpr5.ReadOnly Then
            If txtpr5.Text <> "" Then
                txtpr5.SelectionStart = 0
                txtpr5.SelectionLength = txtpr5.Text.Length
            End If
            txtpr5.BackColor = Color.LightGreen
        End If
    End Sub

    Private Sub txtpr5_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtpr5.LostFocus
        If Not txtpr5.ReadOnly Then txtpr5.BackColor = System.Drawing.SystemColors.Window
    End Sub

    Private Sub txtpr5_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtpr5.TextChanged
        If Not txtpr5.Focused Then Return
        ' In the mode other than percentage this box is an output. CalculoPreciosVenta writes it
        ' from txtprecio5 through DevPorcent on the package cost, so a typed margin is replaced.
        CalculoPreciosVenta()
    End Sub


    ''' <summary>
    ''' Returns aMonto as a percentage of basecAL, rounded to two decimals. For example, base 80 and
    ''' amount 20 give 25, and base 7 and amount 3 give 42.86. If either argument is zero or
    ''' negative the result is 0, which also prevents a division by zero.
    ''' </summary>
    Private Function DevPorcentDos(ByVal basecAL As Double, ByVal aMonto As Double) As Double
        ' And evaluates both sides, which does no harm here because both are plain comparisons. A
        ' result above 100 is kept: amount 160 on base 80 gives 200.
        If basecAL > 0 And aMonto > 0 Then
            ' Porcento is a Double, so the two-decimal text becomes a number again and can show
            ' fewer digits. For example, "25.00" comes back as 25.
            Dim Porcento As Double
            ' Format and CDbl both follow the current culture, so the text converts back correctly
            ' with either decimal separator. The "00" only pads: 5 becomes "05.00", and 150 stays
            ' "150.00" rather than being capped.
            Porcento = CDbl(Format((aMonto / basecAL * 100), "00.00"))
            ' Rounding to two places can give 0 for a positive amount. Base 100000 and amount 1
            ' give 0.001, which formats as "00.00", so 0 is returned just as in the Else branch.
            Return Porcento
        Else
            Return 0
        End If

    End Function
    Private Sub txtexistencia_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtexistencia.GotFocus
        If Not txtexistencia.ReadOnly Then
            If txtexistencia.Text <> "" Then
                txtexistencia.SelectionStart = 0
                txtexistencia.SelectionLength = txtexistencia.Text.Length
            End If
            txtexistencia.BackColor = Color.LightGreen
        End If
    End Sub

    Private Sub txtexistencia_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtexistencia.LostFocus
        If Not txtexistencia.ReadOnly Then txtexistencia.BackColor = System.Drawing.SystemColors.Window
    End Sub

    Private Sub txtexistencia_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtexistencia.KeyPress
        ' The label is compared on every key, so a change of unit takes effect immediately. When
        ' it matches DevUniMedidaStr(0), this quantity accepts whole numbers only.
        If txtmide.Text = DevUniMedidaStr(0) Then
            ' And binds tighter than Or, so this test reads as a digit or backspace. Enter falls
            ' into the empty ElseIf and is left unchanged, so the focus move at the end still sees
            ' it.
            If e.KeyChar >= "0" And e.KeyChar <= "9" Or e.KeyChar = Chr(8) Then
            ElseIf e.KeyChar = Chr(13) Then
            Else
                ' Separators fall through to here as well, because this branch does not map them,
                ' so they are rejected.
                e.KeyChar = ""
            End If
        Else
            ' Any other unit allows a decimal separator, mapped and filtered the same way as in
            ' the price fields.
            If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))

            ' Unlike the whole-number branch, this list keeps both separators after mapping, so a
            ' fractional quantity can be typed.
            If e.KeyChar = "." Or e.KeyChar = "," Or e.KeyChar = Chr(8) Or e.KeyChar = Chr(13) Or e.KeyChar >= "0" And e.KeyChar <= "9" Then
            Else
                e.KeyChar = ""
            End If
        End If
        ' Enter from the stock field starts the warehouse run at txtdeposito1. Each warehouse
        ' field passes to the next one up to txtdeposito10.
        If e.KeyChar = Chr(13) Then
            txtdeposito1.Focus()
        End If

    End Sub

    ''' <summary>
    ''' Each warehouse box from txtdeposito1 to txtdeposito10 has this same GotFocus and LostFocus
    ''' pair, and only the control name changes.
    ''' </summary>
    Private Sub txtdeposito1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdeposito1.GotFocus
        If Not txtdeposito1.ReadOnly Then
            If txtdeposito1.Text <> "" Then
                txtdeposito1.SelectionStart = 0
                txtdeposito1.SelectionLength = txtdeposito1.Text.Length
            End If
            txtdeposito1.BackColor = Color.LightGreen
        End If
    End Sub

    Private Sub txtdeposito1_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtdeposito1.LostFocus
        ' Each box resets its own color here. Along the Enter chain at most one editable box is
        ' green at any time.
        If Not txtdeposito1.ReadOnly Then txtdeposito1.BackColor = System.Drawing.SystemColors.Window
    End Sub

    Private Sub txtdeposito1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtdeposito1.KeyPress
        ' The warehouse quantities follow the same unit rule as the stock field, read from the
        ' same label.
        If txtmide.Text = DevUniMedidaStr(0) Then
            ' Because txtmide is read on each key, changing the unit label does not alter text
            ' already in a warehouse box. Only later keys follow the new rule.
            If e.KeyChar >= "0" And e.KeyChar <= "9" Or e.KeyChar = Chr(8) Then
            ElseIf e.KeyChar = Chr(13) Then
            Else
                e.KeyChar = ""
            End If
        Else
            If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))

            If e.KeyChar = "." Or e.KeyChar = "," Or e.KeyChar = Chr(8) Or e.KeyChar = Chr(13) Or e.KeyChar >= "0" And e.KeyChar <= "9" Then
            Else
                e.KeyChar = ""
            End If
        End If
        If e.KeyChar = Chr(13) Then
            txtdeposito2.Focus()
        End If
    End Sub

    ''' <summary>
    ''' This body repeats unchanged for txtdeposito2 to txtdeposito10, apart from the focus target
    ''' after Enter. A change to the unit rule must be made in each of them and in txtexistencia.
    ''' </summary>
    Private Sub txtdeposito2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtdeposito2.KeyPress
        If txtmide.Text = DevUniMedidaStr(0) Then
            If e.KeyChar >= "0" And e.KeyChar <= "9" Or e.KeyChar = Chr(8) Then
            ElseIf e.KeyChar = Chr(13) Then
            Else
                e.KeyChar = ""
            End If
        Else
            If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))

            If e.KeyChar = "." Or e.KeyChar = "," Or e.KeyChar = Chr(8) Or e.KeyChar = Chr(13) Or e.KeyChar >= "0" And e.KeyChar <= "9" Then
            Else
                e.KeyChar = ""
            End If
        End If

        If e.KeyChar = Chr(13) Then
            txtdeposito3.Focus()
        End If
    End Sub

    Private Sub txtdeposito2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdeposito2.GotFocus
        If Not txtdeposito2.ReadOnly Then
            If txtdeposito2.Text <> "" Then
                txtdeposito2.SelectionStart = 0
                txtdeposito2.SelectionLength = txtdeposito2.Text.Length
            End If
            txtdeposito2.BackColor = Color.LightGreen
        End If
    End Sub

    Private Sub txtdeposito2_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtdeposito2.LostFocus
        If Not txtdeposito2.ReadOnly Then txtdeposito2.BackColor = System.Drawing.SystemColors.Window
    End Sub

    Private Sub txtdeposito3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtdeposito3.KeyPress
        If txtmide.Text = DevUniMedidaStr(0) Then
            If e.KeyChar >= "0" And e.KeyChar <= "9" Or e.KeyChar = Chr(8) Then
            ElseIf e.KeyChar = Chr(13) Then
            Else
                e.KeyChar = ""
            End If
        Else
            If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))

            If e.KeyChar = "." Or e.KeyChar = "," Or e.KeyChar = Chr(8) Or e.KeyChar = Chr(13) Or e.KeyChar >= "0" And e.KeyChar <= "9" Then
            Else
                e.KeyChar = ""
            End If
        End If

        If e.KeyChar = Chr(13) Then
            ' Each warehouse handler passes Enter to the next number. The order of the chain comes
            ' only from these Focus calls, not from the form's tab order.
            txtdeposito4.Focus()
        End If
    End Sub

    Private Sub txtdeposito3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdeposito3.GotFocus
        If Not txtdeposito3.ReadOnly Then
            If txtdeposito3.Text <> "" Then
                txtdeposito3.SelectionStart = 0
                txtdeposito3.SelectionLength = txtdeposito3.Text.Length
            End If
            txtdeposito3.BackColor = Color.LightGreen
        End If
    End Sub

    Private Sub txtdeposito3_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtdeposito3.LostFocus
        If Not txtdeposito3.ReadOnly Then txtdeposito3.BackColor = System.Drawing.SystemColors.Window
    End Sub

    Private Sub txtdeposito4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtdeposito4.KeyPress
        If txtmide.Text = DevUniMedidaStr(0) Then
            If e.KeyChar >= "0" And e.KeyChar <= "9" Or e.KeyChar = Chr(8) Then
            ElseIf e.KeyChar = Chr(13) Then
            Else
                e.KeyChar = ""
            End If
        Else
            If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))

            If e.KeyChar = "." Or e.KeyChar = "," Or e.KeyChar = Chr(8) Or e.KeyChar = Chr(13) Or e.KeyChar >= "0" And e.KeyChar <= "9" Then
            Else
                e.KeyChar = ""
            End If
        End If
        If e.KeyChar = Chr(13) Then
            txtdeposito5.Focus()
        End If
    End Sub

    Private Sub txtdeposito4_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdeposito4.GotFocus
        If Not txtdeposito4.ReadOnly Then
            If txtdeposito4.Text <> "" Then
                txtdeposito4.SelectionStart = 0
                txtdeposito4.SelectionLength = txtdeposito4.Text.Length
            End If
            txtdeposito4.BackColor = Color.LightGreen
        End If
    End Sub

    Private Sub txtdeposito4_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtdeposito4.LostFocus
        If Not txtdeposito4.ReadOnly Then txtdeposito4.BackColor = System.Drawing.SystemColors.Window
    End Sub

    Private Sub txtdeposito5_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtdeposito5.KeyPress
        If txtmide.Text = DevUniMedidaStr(0) Then
            If e.KeyChar >= "0" And e.KeyChar <= "9" Or e.KeyChar = Chr(8) Then
            ElseIf e.KeyChar = Chr(13) Then
            Else
                e.KeyChar = ""
            End If
        Else
            If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))

            If e.KeyChar = "." Or e.KeyChar = "," Or e.KeyChar = Chr(8) Or e.KeyChar = Chr(13) Or e.KeyChar >= "0" And e.KeyChar <= "9" Then
            Else
                e.KeyChar = ""
            End If
        End If
        If e.KeyChar = Chr(13) Then
            txtdeposito6.Focus()
        End If
    End Sub

    Private Sub txtdeposito5_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdeposito5.GotFocus
        If Not txtdeposito5.ReadOnly Then
            If txtdeposito5.Text <> "" Then
                txtdeposito5.SelectionStart = 0
                txtdeposito5.SelectionLength = txtdeposito5.Text.Length
            End If
            txtdeposito5.BackColor = Color.LightGreen
        End If
    End Sub

    Private Sub txtdeposito5_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtdeposito5.LostFocus
        If Not txtdeposito5.ReadOnly Then txtdeposito5.BackColor = System.Drawing.SystemColors.Window
    End Sub

    Private Sub txtdeposito6_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtdeposito6.KeyPress
        If txtmide.Text = DevUniMedidaStr(0) Then
            If e.KeyChar >= "0" And e.KeyChar <= "9" Or e.KeyChar = Chr(8) Then
            ElseIf e.KeyChar = Chr(13) Then
            Else
                e.KeyChar = ""
            End If
        Else
            If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))

            If e.KeyChar = "." Or e.KeyChar = "," Or e.KeyChar = Chr(8) Or e.KeyChar = Chr(13) Or e.KeyChar >= "0" And e.KeyChar <= "9" Then
            Else
                e.KeyChar = ""
            End If

        End If
        If e.KeyChar = Chr(13) Then
            txtdeposito7.Focus()
        End If
    End Sub

    Private Sub txtdeposito6_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdeposito6.GotFocus
        If Not txtdeposito6.ReadOnly Then
            If txtdeposito6.Text <> "" Then
                txtdeposito6.SelectionStart = 0
                txtdeposito6.SelectionLength = txtdeposito6.Text.Length
            End If
            txtdeposito6.BackColor = Color.LightGreen
        End If
    End Sub

    Private Sub txtdeposito6_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtdeposito6.LostFocus
        If Not txtdeposito6.ReadOnly Then txtdeposito6.BackColor = System.Drawing.SystemColors.Window
    End Sub

    Private Sub txtdeposito7_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtdeposito7.KeyPress
        If txtmide.Text = DevUniMedidaStr(0) Then
            If e.KeyChar >= "0" And e.KeyChar <= "9" Or e.KeyChar = Chr(8) Then
            ElseIf e.KeyChar = Chr(13) Then
            Else
                e.KeyChar = ""
            End If
        Else
            If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))

            If e.KeyChar = "." Or e.KeyChar = "," Or e.KeyChar = Chr(8) Or e.KeyChar = Chr(13) Or e.KeyChar >= "0" And e.KeyChar <= "9" Then
            Else
                e.KeyChar = ""
            End If
        End If

        If e.KeyChar = Chr(13) Then
            txtdeposito8.Focus()
        End If
    End Sub

    Private Sub txtdeposito7_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdeposito7.GotFocus
        If Not txtdeposito7.ReadOnly Then
            If txtdeposito7.Text <> "" Then
                txtdeposito7.SelectionStart = 0
                txtdeposito7.SelectionLength = txtdeposito7.Text.Length
            End If
            txtdeposito7.BackColor = Color.LightGreen
        End If
    End Sub

    Private Sub txtdeposito7_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtdeposito7.LostFocus
        If Not txtdeposito7.ReadOnly Then txtdeposito7.BackColor = System.Drawing.SystemColors.Window
    End Sub

    Private Sub txtdeposito8_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtdeposito8.KeyPress
        If txtmide.Text = DevUniMedidaStr(0) Then
            If e.KeyChar >= "0" And e.KeyChar <= "9" Or e.KeyChar = Chr(8) Then
            ElseIf e.KeyChar = Chr(13) Then
            Else
                e.KeyChar = ""
            End If
        Else
            If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))

            If e.KeyChar = "." Or e.KeyChar = "," Or e.KeyChar = Chr(8) Or e.KeyChar = Chr(13) Or e.KeyChar >= "0" And e.KeyChar <= "9" Then
            Else
                e.KeyChar = ""
            End If
        End If

        If e.KeyChar = Chr(13) Then
            txtdeposito9.Focus()
        End If
    End Sub

    Private Sub txtdeposito8_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdeposito8.GotFocus
        If Not txtdeposito8.ReadOnly Then
            If txtdeposito8.Text <> "" Then
                txtdeposito8.SelectionStart = 0
                txtdeposito8.SelectionLength = txtdeposito8.Text.Length
            End If
            txtdeposito8.BackColor = Color.LightGreen
        End If
    End Sub

    Private Sub txtdeposito8_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtdeposito8.LostFocus
        If Not txtdeposito8.ReadOnly Then txtdeposito8.BackColor = System.Drawing.SystemColors.Window
    End Sub

    ''' <summary>
    ''' txtdeposito9 hands Enter to the last warehouse box, whose handler chooses between the batch
    ''' field, no move at all and the add button.
    ''' </summary>
    Private Sub txtdeposito9_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtdeposito9.KeyPress
        If txtmide.Text = DevUniMedidaStr(0) Then
            If e.KeyChar >= "0" And e.KeyChar <= "9" Or e.KeyChar = Chr(8) Then
            ElseIf e.KeyChar = Chr(13) Then
            Else
                e.KeyChar = ""
            End If
        Else
            If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))

            If e.KeyChar = "." Or e.KeyChar = "," Or e.KeyChar = Chr(8) Or e.KeyChar = Chr(13) Or e.KeyChar >= "0" And e.KeyChar <= "9" Then
            Else
                e.KeyChar = ""
            End If
        End If
        If e.KeyChar = Chr(13) Then
            txtdeposito10.Focus()
        End If
    End Sub

    Private Sub txtdeposito9_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdeposito9.GotFocus
        If Not txtdeposito9.ReadOnly Then
            If txtdeposito9.Text <> "" Then
                txtdeposito9.SelectionStart = 0
                txtdeposito9.SelectionLength = txtdeposito9.Text.Length
            End If
            txtdeposito9.BackColor = Color.LightGreen
        End If
    End Sub

    Private Sub txtdeposito9_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtdeposito9.LostFocus
        If Not txtdeposito9.ReadOnly Then txtdeposito9.BackColor = System.Drawing.SystemColors.Window
    End Sub

    ''' <summary>
    ''' The key rules here match the other warehouse boxes. Only the Enter branch differs, because
    ''' this is the last box of the run.
    ''' </summary>
    Private Sub txtdeposito10_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtdeposito10.KeyPress
        If txtmide.Text = DevUniMedidaStr(0) Then
            If e.KeyChar >= "0" And e.KeyChar <= "9" Or e.KeyChar = Chr(8) Then
            ElseIf e.KeyChar = Chr(13) Then
            Else
                e.KeyChar = ""
            End If
        Else
            If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))

            If e.KeyChar = "." Or e.KeyChar = "," Or e.KeyChar = Chr(8) Or e.KeyChar = Chr(13) Or e.KeyChar >= "0" And e.KeyChar <= "9" Then
            Else
                e.KeyChar = ""
            End If

        End If
        ' The next stop depends on chklote, chktyc and their group boxes as they stand when Enter
        ' is pressed, so toggling them changes where the run ends.
        If e.KeyChar = Chr(13) Then
            ' Batch entry takes precedence over tyc when both are checked. A box checked inside a
            ' disabled group is ignored, and only CheckState.Checked counts, not Indeterminate.
            If chklote.CheckState = CheckState.Checked And grplote.Enabled Then
                ' Batch entry continues at txtlote. When only the tyc group applies, the empty
                ' branch below moves nothing, so Enter leaves focus on txtdeposito10.
                txtlote.Focus()
            ElseIf chktyc.CheckState = CheckState.Checked And grptyc.Enabled Then

            Else
                ' When neither group applies, Enter on the last warehouse field moves to the add
                ' button.
                btnagregaprod.Focus()
            End If
        End If
    End Sub
End Class
