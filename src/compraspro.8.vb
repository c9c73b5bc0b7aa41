Imports MySql.Data.MySqlClient

Partial Public Class compraspro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs for each character key before the TextBox inserts it, and decides the outcome only by
    ''' rewriting e.KeyChar. A character left as it is gets inserted, and a zeroed one does not.
    ''' Non-character keys such as Delete or the arrows never raise KeyPress, so they pass
    ''' unfiltered. The same body is repeated in every txtprecio and txtpr KeyPress handler below,
    ''' and only the box that takes focus on Enter differs. A change to the accepted characters
    ''' therefore has to be copied into each one.
    ''' </summary>
    Private Sub Txtprecio2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtprecio2.KeyPress
        ' Both "." and "," are translated before filtering, so the Select below checks the
        ' separator the user will actually see, not the key pressed.
        If e.KeyChar = "." Or e.KeyChar = "," Then
            ' The value from Cambiadecimales is used as a character code, so it must be something
            ' CInt accepts. The Select below admits both "," and ".", so either result survives.
            e.KeyChar = Chr(CInt(Cambiadecimales(e.KeyChar)))
        End If

        Select e.KeyChar
            ' Backspace stays allowed so the user can still edit. Return stays allowed so the
            ' focus check below can see it.
            Case "0" To "9", ChrW(Keys.Back), ChrW(Keys.Return), ",", "."
            ' Everything outside the list ends up here, for example letters, spaces and the minus
            ' sign, so a negative price cannot be typed. Each key is judged on its own, without
            ' looking at the text already in the box.
            Case Else
                ' Assigning "" to a Char gives Chr(0). The TextBox ignores Chr(0), so the
                ' keystroke is dropped.
                e.KeyChar = ""
        End Select

        ' The Return test runs after filtering, so only a surviving Enter moves focus. The Enter
        ' order is txtprecio2, then txtprecio3, txtprecio4, txtprecio5, then txtexistencia.
        If e.KeyChar = ChrW(Keys.Return) Then txtprecio3.Focus()
    End Sub

    ''' <summary>
    ''' TextChanged fires after each accepted keystroke. Typing 125 runs CalculoPreciosVenta three
    ''' times, with the box holding 1, then 12, then 125. Backspace changes the text too and
    ''' triggers another run.
    ''' </summary>
    Private Sub Txtprecio2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtprecio2.TextChanged
        ' Recalculation runs only while the user is typing in this box. If code assigns this box's
        ' text while another control has focus, it does not start another CalculoPreciosVenta.
        If Not txtprecio2.Focused Then Exit Sub
        ' CalculoPreciosVenta takes no argument, so it is not told which price box changed. The
        ' TextChanged handlers of all eight price boxes here, txtprecio2 to 5 and txtpr2 to 5,
        ' call it the same way.
        CalculoPreciosVenta()
    End Sub

    ''' <summary>
    ''' This check mirrors the one in GotFocus, so editable boxes turn green on entry and go back to
    ''' the window colour on exit.
    ''' </summary>
    Private Sub Txtprecio2_LostFocus(sender As Object, e As EventArgs) Handles txtprecio2.LostFocus
        ' A read-only box was never highlighted in GotFocus, so its colour is left alone here.
        If Not txtprecio2.ReadOnly Then txtprecio2.BackColor = SystemColors.Window
    End Sub

    ''' <summary>
    ''' When an Enter in another box's KeyPress calls Focus on this box, this handler runs during
    ''' that call. Tabbing or clicking into the box runs the same code.
    ''' </summary>
    Private Sub Txtprecio2_GotFocus(sender As Object, e As EventArgs) Handles txtprecio2.GotFocus
        ' A read-only box gets neither the selection nor the green highlight, so it looks and
        ' behaves like a plain display field.
        If Not txtprecio2.ReadOnly Then
            ' An empty box has nothing to select, so only the highlight is applied.
            If txtprecio2.Text <> "" Then
                ' The selection starts at the first character and covers the full length. For a
                ' text of 12,50 that is five characters, so typing 8 leaves just 8 in the box.
                txtprecio2.SelectionStart = 0
                ' The whole value is selected so the first digit typed replaces it instead of
                ' being appended.
                txtprecio2.SelectionLength = Len(txtprecio2.Text)
            End If
            ' The green marks the box that will receive typing. The LostFocus handler is the only
            ' place in this file that sets it back.
            txtprecio2.BackColor = Color.LightGreen
        End If
    End Sub

    ''' <summary>
    ''' Behaves like the txtprecio GotFocus handlers. Text.Length gives the same count as Len here
    ''' because a TextBox returns an empty string, not Nothing, when it holds no text.
    ''' </summary>
    Private Sub Txtpr2_GotFocus(sender As Object, e As EventArgs) Handles txtpr2.GotFocus
        If Not txtpr2.ReadOnly Then
            If txtpr2.Text <> "" Then
                txtpr2.SelectionStart = 0
                txtpr2.SelectionLength = txtpr2.Text.Length
            End If
            txtpr2.BackColor = Color.LightGreen
        End If
    End Sub

    ''' <summary>
    ''' Restores the normal background that GotFocus replaced with LightGreen. Read-only boxes were
    ''' never recoloured, so they are skipped.
    ''' </summary>
    Private Sub Txtpr2_LostFocus(sender As Object, e As EventArgs) Handles txtpr2.LostFocus
        If Not txtpr2.ReadOnly Then txtpr2.BackColor = SystemColors.Window
    End Sub

    Private Sub Txtpr2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtpr2.TextChanged
        ' Same guard as the txtprecio boxes. Only user edits in this box trigger the
        ' recalculation.
        If Not txtpr2.Focused Then Exit Sub
        ' txtpr2 and txtprecio2 share the same recalculation entry point, so an edit in either
        ' column ends in the same CalculoPreciosVenta call.
        CalculoPreciosVenta()
    End Sub

    ''' <summary>
    ''' Filters exactly like Txtprecio2_KeyPress. The only difference in behaviour is that a
    ''' surviving Enter sends focus to txtpr3 instead of txtprecio3.
    ''' </summary>
    Private Sub Txtpr2_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtpr2.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then
            e.KeyChar = Chr(CInt(Cambiadecimales(e.KeyChar)))
        End If

        Select e.KeyChar
            Case "0" To "9", ChrW(Keys.Back), ChrW(Keys.Return), ",", "."
            Case Else
                ' Zeroing e.KeyChar is the only way these handlers cancel a key. None of them sets
                ' e.Handled.
                e.KeyChar = ""
        End Select

        ' The txtpr boxes form their own Enter chain: txtpr2, then txtpr3, txtpr4, txtpr5, then
        ' txtexistencia.
        If e.KeyChar = ChrW(Keys.Return) Then txtpr3.Focus()
    End Sub

    ''' <summary>
    ''' Copy of the txtprecio2 filter for the third price box. Only its Enter target differs.
    ''' </summary>
    Private Sub Txtprecio3_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtprecio3.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then
            e.KeyChar = Chr(CInt(Cambiadecimales(e.KeyChar)))
        End If

        Select e.KeyChar
            ' The empty Case branch means accepted keys need no action. The character is left as
            ' it is and the TextBox inserts it.
            Case "0" To "9", ChrW(Keys.Back), ChrW(Keys.Return), ",", "."
            Case Else
                e.KeyChar = ""
        End Select

        ' Calling Focus on txtprecio4 fires its GotFocus, which selects its whole text, so the
        ' user can overwrite the next price straight away.
        If e.KeyChar = ChrW(Keys.Return) Then txtprecio4.Focus()
    End Sub

    ''' <summary>
    ''' Guarded like the others, so the recalculation follows only edits typed into txtprecio3
    ''' itself.
    ''' </summary>
    Private Sub Txtprecio3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtprecio3.TextChanged
        If Not txtprecio3.Focused Then Exit Sub
        CalculoPreciosVenta()
    End Sub

    Private Sub Txtprecio3_LostFocus(sender As Object, e As EventArgs) Handles txtprecio3.LostFocus
        If Not txtprecio3.ReadOnly Then txtprecio3.BackColor = SystemColors.Window
    End Sub

    ''' <summary>
    ''' Same select-all and highlight as txtprecio2, whether the box is reached by Tab, by a click
    ''' or by Enter from txtprecio2.
    ''' </summary>
    Private Sub Txtprecio3_GotFocus(sender As Object, e As EventArgs) Handles txtprecio3.GotFocus
        If Not txtprecio3.ReadOnly Then
            If txtprecio3.Text <> "" Then
                txtprecio3.SelectionStart = 0
                txtprecio3.SelectionLength = Len(txtprecio3.Text)
            End If
            txtprecio3.BackColor = Color.LightGreen
        End If
    End Sub

    ''' <summary>
    ''' Filter for the third box of the txtpr column. It matches the txtprecio one apart from its
    ''' Enter target, txtpr4.
    ''' </summary>
    Private Sub Txtpr3_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtpr3.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then
            e.KeyChar = Chr(CInt(Cambiadecimales(e.KeyChar)))
        End If

        Select e.KeyChar
            Case "0" To "9", ChrW(Keys.Back), ChrW(Keys.Return), ",", "."
            Case Else
                e.KeyChar = ""
        End Select

        If e.KeyChar = ChrW(Keys.Return) Then txtpr4.Focus()
    End Sub

    Private Sub Txtpr3_GotFocus(sender As Object, e As EventArgs) Handles txtpr3.GotFocus
        If Not txtpr3.ReadOnly Then
            If txtpr3.Text <> "" Then
                txtpr3.SelectionStart = 0
                txtpr3.SelectionLength = txtpr3.Text.Length
            End If
            txtpr3.BackColor = Color.LightGreen
        End If
    End Sub

    Private Sub Txtpr3_LostFocus(sender As Object, e As EventArgs) Handles txtpr3.LostFocus
        If Not txtpr3.ReadOnly Then txtpr3.BackColor = SystemColors.Window
    End Sub

    Private Sub Txtpr3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtpr3.TextChanged
        If Not txtpr3.Focused Then Exit Sub
        CalculoPreciosVenta()
    End Sub

    Private Sub Txtprecio4_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtprecio4.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then
            e.KeyChar = Chr(CInt(Cambiadecimales(e.KeyChar)))
        End If

        Select e.KeyChar
            Case "0" To "9", ChrW(Keys.Back), ChrW(Keys.Return), ",", "."
            Case Else
                e.KeyChar = ""
        End Select

        If e.KeyChar = ChrW(Keys.Return) Then txtprecio5.Focus()
    End Sub

    ''' <summary>
    ''' Each change to txtprecio4 while it has focus reruns the shared calculation. A change made
    ''' while focus is elsewhere is ignored here.
    ''' </summary>
    Private Sub Txtprecio4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtprecio4.TextChanged
        If Not txtprecio4.Focused Then Exit Sub
        CalculoPreciosVenta()
    End Sub

    Private Sub Txtprecio4_LostFocus(sender As Object, e As EventArgs) Handles txtprecio4.LostFocus
        If Not txtprecio4.ReadOnly Then txtprecio4.BackColor = SystemColors.Window
    End Sub

    Private Sub Txtprecio4_GotFocus(sender As Object, e As EventArgs) Handles txtprecio4.GotFocus
        ' The early exit behaves the same as the nested If used in the other GotFocus handlers.
        If txtprecio4.ReadOnly Then Exit Sub
        If txtprecio4.Text <> "" Then
            txtprecio4.SelectionStart = 0
            txtprecio4.SelectionLength = Len(txtprecio4.Text)
        End If
        txtprecio4.BackColor = Color.LightGreen
    End Sub

    Private Sub Txtpr4_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtpr4.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then
            e.KeyChar = Chr(CInt(Cambiadecimales(e.KeyChar)))
        End If

        Select e.KeyChar
            Case "0" To "9", ChrW(Keys.Back), ChrW(Keys.Return), ",", "."
            Case Else
                e.KeyChar = ""
        End Select

        ' Enter from txtpr4 goes to txtpr5, the last box of this column before the chain reaches
        ' the stock box.
        If e.KeyChar = ChrW(Keys.Return) Then txtpr5.Focus()
    End Sub

    ''' <summary>
    ''' On entry the selection runs from position 0 to Text.Length, for example 3 characters for
    ''' 9,5, so the next digit typed replaces the whole value.
    ''' </summary>
    Private Sub Txtpr4_GotFocus(sender As Object, e As EventArgs) Handles txtpr4.GotFocus
        If Not txtpr4.ReadOnly Then
            If txtpr4.Text <> "" Then
                txtpr4.SelectionStart = 0
                txtpr4.SelectionLength = txtpr4.Text.Length
            End If
            txtpr4.BackColor = Color.LightGreen
        End If
    End Sub

    Private Sub Txtpr4_LostFocus(sender As Object, e As EventArgs) Handles txtpr4.LostFocus
        If Not txtpr4.ReadOnly Then txtpr4.BackColor = SystemColors.Window
    End Sub

    Private Sub Txtpr4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtpr4.TextChanged
        If Not txtpr4.Focused Then Exit Sub
        CalculoPreciosVenta()
    End Sub

    ''' <summary>
    ''' Last box of the txtprecio column. Its filter is unchanged, and only its Enter target leads
    ''' out of the price column.
    ''' </summary>
    Private Sub Txtprecio5_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtprecio5.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then
            e.KeyChar = Chr(CInt(Cambiadecimales(e.KeyChar)))
        End If

        Select e.KeyChar
            Case "0" To "9", ChrW(Keys.Back), ChrW(Keys.Return), ",", "."
            Case Else
                e.KeyChar = ""
        End Select

        ' Both price chains end at the stock box. Enter from the last box of either column
        ' continues with quantities.
        If e.KeyChar = ChrW(Keys.Return) Then txtexistencia.Focus()
    End Sub

    Private Sub Txtprecio5_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtprecio5.TextChanged
        If Not txtprecio5.Focused Then Exit Sub
        CalculoPreciosVenta()
    End Sub

    Private Sub Txtprecio5_LostFocus(sender As Object, e As EventArgs) Handles txtprecio5.LostFocus
        If Not txtprecio5.ReadOnly Then txtprecio5.BackColor = SystemColors.Window
    End Sub

    Private Sub Txtprecio5_GotFocus(sender As Object, e As EventArgs) Handles txtprecio5.GotFocus
        If Not txtprecio5.ReadOnly Then
            If txtprecio5.Text <> "" Then
                txtprecio5.SelectionStart = 0
                txtprecio5.SelectionLength = Len(txtprecio5.Text)
            End If
            txtprecio5.BackColor = Color.LightGreen
        End If
    End Sub

    ''' <summary>
    ''' Last box of the txtpr column. Once this handler moves focus, the next keys are judged by
    ''' Txtexistencia_KeyPress under the unit rules instead of this price filter.
    ''' </summary>
    Private Sub Txtpr5_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtpr5.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then
            e.KeyChar = Chr(CInt(Cambiadecimales(e.KeyChar)))
        End If

        Select e.KeyChar
            Case "0" To "9", ChrW(Keys.Back), ChrW(Keys.Return), ",", "."
            Case Else
                e.KeyChar = ""
        End Select

        ' Chr(13) is the same character as ChrW(Keys.Return) used in the other handlers.
        If e.KeyChar = Chr(13) Then
            txtexistencia.Focus()
        End If
    End Sub

    Private Sub Txtpr5_GotFocus(sender As Object, e As EventArgs) Handles txtpr5.GotFocus
        If Not txtpr5.ReadOnly Then
            If txtpr5.Text <> "" Then
                txtpr5.SelectionStart = 0
                txtpr5.SelectionLength = txtpr5.Text.Length
            End If
            txtpr5.BackColor = Color.LightGreen
        End If
    End Sub

    Private Sub Txtpr5_LostFocus(sender As Object, e As EventArgs) Handles txtpr5.LostFocus
        If Not txtpr5.ReadOnly Then txtpr5.BackColor = SystemColors.Window
    End Sub

    ''' <summary>
    ''' The last of the eight TextChanged handlers here that call CalculoPreciosVenta.
    ''' </summary>
    Private Sub Txtpr5_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtpr5.TextChanged
        If Not txtpr5.Focused Then Exit Sub
        CalculoPreciosVenta()
    End Sub

    ''' <summary>
    ''' Returns aMonto as a percentage of basecAL, rounded to two decimals. Example: base 80, amount
    ''' 20 gives 25. Base 3, amount 1 gives 33.33. Base 200, amount 250 gives 125.
    ''' </summary>
    Private Function DevPorcentDos(ByVal basecAL As Double, ByVal aMonto As Double) As Double
        ' If either value is zero or negative, the result is 0. This also avoids dividing by zero.
        ' And evaluates both sides, which does no harm with plain comparisons.
        If basecAL > 0 And aMonto > 0 Then
            ' Format returns a string in the current culture, for example "05.00" for 5. Assigning
            ' it to the Double converts it back with the same culture, so the separator matches.
            DevPorcentDos = Format(aMonto / basecAL * 100, "00.00")
        Else
            ' Decimal.Zero widens to the Double 0.
            DevPorcentDos = Decimal.Zero
        End If
    End Function

    ''' <summary>
    ''' The stock box uses the same select-all and highlight on entry as the price boxes. Arriving
    ''' by Enter from txtprecio5 or txtpr5 therefore lets a new quantity replace the old one.
    ''' </summary>
    Private Sub Txtexistencia_GotFocus(sender As Object, e As EventArgs) Handles txtexistencia.GotFocus
        If Not txtexistencia.ReadOnly Then
            If txtexistencia.Text <> "" Then
                txtexistencia.SelectionStart = 0
                txtexistencia.SelectionLength = txtexistencia.Text.Length
            End If
            txtexistencia.BackColor = Color.LightGreen
        End If
    End Sub

    Private Sub Txtexistencia_LostFocus(sender As Object, e As EventArgs) Handles txtexistencia.LostFocus
        If Not txtexistencia.ReadOnly Then txtexistencia.BackColor = SystemColors.Window
    End Sub

    ''' <summary>
    ''' Filters stock quantities according to the unit. txtmide.Text is compared with
    ''' DevUniMedidaStr(0) on every keystroke, so a change in txtmide takes effect from the next
    ''' key, and any other txtmide text takes the decimal branch. Unlike the price boxes' handlers,
    ''' these quantity handlers never call CalculoPreciosVenta.
    ''' </summary>
    Private Sub Txtexistencia_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtexistencia.KeyPress
        ' Whole-unit items accept no separator at all, so a quantity can never be typed with
        ' decimals here. The rule is checked per keystroke only. Text already in the box is not
        ' rechecked when txtmide changes.
        If Me.txtmide.Text = DevUniMedidaStr(0) Then
            ' In the whole-unit branch Cambiadecimales is never called, so "." and "," reach this
            ' Select untranslated. Typing 2, then ".", then 5 leaves 25 in the box.
            Select Case e.KeyChar
                ' Only digits, Backspace and Enter pass. The "." and "," keys fall to Case Else
                ' and are dropped.
                Case "0" To "9", ChrW(Keys.Back), ChrW(Keys.Return)

                Case Else
                    e.KeyChar = ""
            End Select
        Else
            ' Other units use the same separator translation and filter as the price boxes.
            If e.KeyChar = "." Or e.KeyChar = "," Then
                ' In the decimal branch the separator is translated first, exactly as in the price
                ' boxes, so prices and quantities go through the same conversion.
                e.KeyChar = Chr(CInt(Cambiadecimales(e.KeyChar)))
            End If

            Select Case e.KeyChar
                ' Enter is accepted in both branches, and the focus test after End If depends on
                ' that.
                Case "0" To "9", ChrW(Keys.Back), ChrW(Keys.Return), ",", "."

                ' Letters, signs and spaces are rejected in the decimal branch too. The two
                ' branches differ only in how they treat the separator keys.
                Case Else
                    e.KeyChar = ""
            End Select
        End If
        ' Enter leads from stock into the warehouse quantities in order: txtdeposito1,
        ' txtdeposito2, and so on.
        If e.KeyChar = ChrW(Keys.Return) Then txtdeposito1.Focus()
    End Sub

    ''' <summary>
    ''' The warehouse quantity boxes share the select-all and highlight behaviour of the price
    ''' boxes.
    ''' </summary>
    Private Sub Txtdeposito1_GotFocus(sender As Object, e As EventArgs) Handles txtdeposito1.GotFocus
        If Not txtdeposito1.ReadOnly Then
            If txtdeposito1.Text <> "" Then
                txtdeposito1.SelectionStart = 0
                txtdeposito1.SelectionLength = txtdeposito1.Text.Length
            End If
            txtdeposito1.BackColor = Color.LightGreen
        End If
    End Sub

    ''' <summary>
    ''' Resets the highlight set in Txtdeposito1_GotFocus, again only for editable boxes.
    ''' </summary>
    Private Sub Txtdeposito1_LostFocus(sender As Object, e As EventArgs) Handles txtdeposito1.LostFocus
        If Not txtdeposito1.ReadOnly Then txtdeposito1.BackColor = SystemColors.Window
    End Sub

    ''' <summary>
    ''' First warehouse box. Its whole-unit test and decimal filter are identical to
    ''' Txtexistencia_KeyPress, and only the Enter target differs.
    ''' </summary>
    Private Sub Txtdeposito1_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtdeposito1.KeyPress
        ' Same whole-unit rule as the stock box. Every txtdeposito box repeats it, so a change to
        ' the rule must be made in each handler.
        If Me.txtmide.Text = DevUniMedidaStr(0) Then
            Select Case e.KeyChar
                Case "0" To "9", ChrW(Keys.Back), ChrW(Keys.Return)

                Case Else
                    e.KeyChar = ""
            End Select
        Else
            If e.KeyChar = "." Or e.KeyChar = "," Then
                e.KeyChar = Chr(CInt(Cambiadecimales(e.KeyChar)))
            End If

            Select Case e.KeyChar
                Case "0" To "9", ChrW(Keys.Back), ChrW(Keys.Return), ",", "."

                Case Else
                    e.KeyChar = ""
            End Select
        End If

        ' Chr(13) is Enter. It is tested after filtering, so it survives under either unit rule.
        If e.KeyChar = Chr(13) Then
            ' Enter moves the user to txtdeposito2, whose GotFocus selects its text for
            ' overwriting.
            Me.txtdeposito2.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Second warehouse box, with the same unit-dependent filter. With the whole-unit text in
    ''' txtmide, the keys 1, 0 and "," give 10. Otherwise the comma goes through Cambiadecimales
    ''' before the filter judges it.
    ''' </summary>
    Private Sub Txtdeposito2_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtdeposito2.KeyPress
        If Me.txtmide.Text = DevUniMedidaStr(0) Then
            Select Case e.KeyChar
                Case "0" To "9", ChrW(Keys.Back), ChrW(Keys.Return)

                Case Else
                    e.KeyChar = ""
            End Select
        Else
            If e.KeyChar = "." Or e.KeyChar = "," Then
                e.KeyChar = Chr(CInt(Cambiadecimales(e.KeyChar)))
            End If

            Select Case e.KeyChar
                Case "0" To "9", ChrW(Keys.Back), ChrW(Keys.Return), ",", "."

                Case Else
                    e.KeyChar = ""
            End Select
        End If
        If e.KeyChar = ChrW(Keys.Return) Then txtdeposito3.Focus()
    End Sub

    Private Sub Txtdeposito2_GotFocus(sender As Object, e As EventArgs) Handles txtdeposito2.GotFocus
        If Not txtdeposito2.ReadOnly Then
            If txtdeposito2.Text <> "" Then
                txtdeposito2.SelectionStart = 0
                txtdeposito2.SelectionLength = txtdeposito2.Text.Length
            End If
            txtdeposito2.BackColor = Color.LightGreen
        End If
    End Sub

    Private Sub Txtdeposito2_LostFocus(sender As Object, e As EventArgs) Handles txtdeposito2.LostFocus
        If Not txtdeposito2.ReadOnly Then txtdeposito2.BackColor = SystemColors.Window
    End Sub

    ''' <summary>
    ''' Third warehouse box. DevUniMedidaStr(0) is called again on each keypress here, and nothing
    ''' keeps its result between keys.
    ''' </summary>
    Private Sub Txtdeposito3_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtdeposito3.KeyPress
        If Me.txtmide.Text = DevUniMedidaStr(0) Then
            Select Case e.KeyChar
                Case "0" To "9", ChrW(Keys.Back), ChrW(Keys.Return)

                Case Else
                    e.KeyChar = ""
            End Select
        Else
            If e.KeyChar = "." Or e.KeyChar = "," Then
                e.KeyChar = Chr(CInt(Cambiadecimales(e.KeyChar)))
            End If

            Select Case e.KeyChar
                Case "0" To "9", ChrW(Keys.Back), ChrW(Keys.Return), ",", "."

                Case Else
                    e.KeyChar = ""
            End Select
        End If
        If e.KeyChar = ChrW(Keys.Return) Then txtdeposito4.Focus()
    End Sub

    Private Sub Txtdeposito3_GotFocus(sender As Object, e As EventArgs) Handles txtdeposito3.GotFocus
        If Not txtdeposito3.ReadOnly Then
            If txtdeposito3.Text <> "" Then
                txtdeposito3.SelectionStart = 0
                txtdeposito3.SelectionLength = txtdeposito3.Text.Length
            End If
            txtdeposito3.BackColor = Color.LightGreen
        End If
    End Sub

    Private Sub Txtdeposito3_LostFocus(sender As Object, e As EventArgs) Handles txtdeposito3.LostFocus
        If Not txtdeposito3.ReadOnly Then txtdeposito3.BackColor = SystemColors.Window
    End Sub

    ''' <summary>
    ''' Fourth warehouse box. Backspace passes under both unit rules, so a wrongly typed quantity
    ''' can always be corrected.
    ''' </summary>
    Private Sub Txtdeposito4_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtdeposito4.KeyPress
        If Me.txtmide.Text = DevUniMedidaStr(0) Then
            Select Case e.KeyChar
                Case "0" To "9", ChrW(Keys.Back), ChrW(Keys.Return)

                Case Else
                    e.KeyChar = ""
            End Select
        Else
            If e.KeyChar = "." Or e.KeyChar = "," Then
                e.KeyChar = Chr(CInt(Cambiadecimales(e.KeyChar)))
            End If

            Select Case e.KeyChar
                Case "0" To "9", ChrW(Keys.Back), ChrW(Keys.Return), ",", "."

                Case Else
                    e.KeyChar = ""
            End Select
        End If
        If e.KeyChar = ChrW(Keys.Return) Then txtdeposito5.Focus()
    End Sub

    Private Sub Txtdeposito4_GotFocus(sender As Object, e As EventArgs) Handles txtdeposito4.GotFocus
        If Not txtdeposito4.ReadOnly Then
            If txtdeposito4.Text <> "" Then
                txtdeposito4.SelectionStart = 0
                txtdeposito4.SelectionLength = txtdeposito4.Text.Length
            End If
            txtdeposito4.BackColor = Color.LightGreen
        End If
    End Sub

    Private Sub Txtdeposito4_LostFocus(sender As Object, e As EventArgs) Handles txtdeposito4.LostFocus
        If Not txtdeposito4.ReadOnly Then txtdeposito4.BackColor = SystemColors.Window
    End Sub

    ''' <summary>
    ''' Fifth warehouse box. Enter survives filtering in either branch, so the Enter chain keeps
    ''' working whatever unit txtmide shows.
    ''' </summary>
    Private Sub Txtdeposito5_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtdeposito5.KeyPress
        If Me.txtmide.Text = DevUniMedidaStr(0) Then
            Select Case e.KeyChar
                Case "0" To "9", ChrW(Keys.Back), ChrW(Keys.Return)

                Case Else
                    e.KeyChar = ""
            End Select
        Else
            If e.KeyChar = "." Or e.KeyChar = "," Then
                e.KeyChar = Chr(CInt(Cambiadecimales(e.KeyChar)))
            End If

            Select Case e.KeyChar
                Case "0" To "9", ChrW(Keys.Back), ChrW(Keys.Return), ",", "."

                Case Else
                    e.KeyChar = ""
            End Select
        End If
        If e.KeyChar = ChrW(Keys.Return) Then txtdeposito6.Focus()
    End Sub

    Private Sub Txtdeposito5_GotFocus(sender As Object, e As EventArgs) Handles txtdeposito5.GotFocus
        If Not txtdeposito5.ReadOnly Then
            If txtdeposito5.Text <> "" Then
                txtdeposito5.SelectionStart = 0
                txtdeposito5.SelectionLength = txtdeposito5.Text.Length
            End If
            txtdeposito5.BackColor = Color.LightGreen
        End If
    End Sub

    Private Sub Txtdeposito5_LostFocus(sender As Object, e As EventArgs) Handles txtdeposito5.LostFocus
        If Not txtdeposito5.ReadOnly Then txtdeposito5.BackColor = SystemColors.Window
    End Sub

    ''' <summary>
    ''' Sixth warehouse box, with the same rules. Enter continues to txtdeposito7.
    ''' </summary>
    Private Sub Txtdeposito6_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtdeposito6.KeyPress
        If Me.txtmide.Text = DevUniMedidaStr(0) Then
            Select Case e.KeyChar
                Case "0" To "9", ChrW(Keys.Back), ChrW(Keys.Return)

                Case Else
                    e.KeyChar = ""
            End Select
        Else
            If e.KeyChar = "." Or e.KeyChar = "," Then
                e.KeyChar = Chr(CInt(Cambiadecimales(e.KeyChar)))
            End If

            Select Case e.KeyChar
                Case "0" To "9", ChrW(Keys.Back), ChrW(Keys.Return), ",", "."

                Case Else
                    e.KeyChar = ""
            End Select
        End If
        If e.KeyChar = ChrW(Keys.Return) Then txtdeposito7.Focus()
    End Sub

    ''' <summary>
    ''' For an empty box only the highlight changes. A box with text also gets its whole contents
    ''' selected.
    ''' </summary>
    Private Sub Txtdeposito6_GotFocus(sender As Object, e As EventArgs) Handles txtdeposito6.GotFocus
        If Not txtdeposito6.ReadOnly Then
            If txtdeposito6.Text <> "" Then
                txtdeposito6.SelectionStart = 0
                txtdeposito6.SelectionLength = txtdeposito6.Text.Length
            End If
            txtdeposito6.BackColor = Color.LightGreen
        End If
    End Sub

    Private Sub Txtdeposito6_LostFocus(sender As Object, e As EventArgs) Handles txtdeposito6.LostFocus
        If Not txtdeposito6.ReadOnly Then txtdeposito6.BackColor = SystemColors.Window
    End Sub

    ''' <summary>
    ''' Seventh warehouse box. Its body matches txtdeposito1 except for the next box focused.
    ''' </summary>
    Private Sub Txtdeposito7_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtdeposito7.KeyPress
        If Me.txtmide.Text = DevUniMedidaStr(0) Then
            Select Case e.KeyChar
                Case "0" To "9", ChrW(Keys.Back), ChrW(Keys.Return)

                Case Else
                    e.KeyChar = ""
            End Select
        Else
            If e.KeyChar = "." Or e.KeyChar = "," Then
                e.KeyChar = Chr(CInt(Cambiadecimales(e.KeyChar)))
            End If

            Select Case e.KeyChar
                Case "0" To "9", ChrW(Keys.Back), ChrW(Keys.Return), ",", "."

                Case Else
                    e.KeyChar = ""
            End Select
        End If
        If e.KeyChar = ChrW(Keys.Return) Then txtdeposito8.Focus()
    End Sub

    Private Sub Txtdeposito7_GotFocus(sender As Object, e As EventArgs) Handles txtdeposito7.GotFocus
        If Not txtdeposito7.ReadOnly Then
            If txtdeposito7.Text <> "" Then
                txtdeposito7.SelectionStart = 0
                txtdeposito7.SelectionLength = txtdeposito7.Text.Length
            End If
            txtdeposito7.BackColor = Color.LightGreen
        End If
    End Sub

    Private Sub Txtdeposito7_LostFocus(sender As Object, e As EventArgs) Handles txtdeposito7.LostFocus
        If Not txtdeposito7.ReadOnly Then txtdeposito7.BackColor = SystemColors.Window
    End Sub

    ''' <summary>
    ''' Eighth warehouse box. Under the whole-unit rule a key such as "." is rejected here before
    ''' any translation happens.
    ''' </summary>
    Private Sub Txtdeposito8_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtdeposito8.KeyPress
        If Me.txtmide.Text = DevUniMedidaStr(0) Then
            Select Case e.KeyChar
                Case "0" To "9", ChrW(Keys.Back), ChrW(Keys.Return)

                Case Else
                    e.KeyChar = ""
            End Select
        Else
            If e.KeyChar = "." Or e.KeyChar = "," Then
                e.KeyChar = Chr(CInt(Cambiadecimales(e.KeyChar)))
            End If

            Select Case e.KeyChar
                Case "0" To "9", ChrW(Keys.Back), ChrW(Keys.Return), ",", "."

                Case Else
                    e.KeyChar = ""
            End Select
        End If
        If e.KeyChar = ChrW(Keys.Return) Then txtdeposito9.Focus()
    End Sub

    Private Sub Txtdeposito8_GotFocus(sender As Object, e As EventArgs) Handles txtdeposito8.GotFocus
        If Not txtdeposito8.ReadOnly Then
            If txtdeposito8.Text <> "" Then
                txtdeposito8.SelectionStart = 0
                txtdeposito8.SelectionLength = txtdeposito8.Text.Length
            End If
            txtdeposito8.BackColor = Color.LightGreen
        End If
    End Sub

    Private Sub Txtdeposito8_LostFocus(sender As Object, e As EventArgs) Handles txtdeposito8.LostFocus
        If Not txtdeposito8.ReadOnly Then txtdeposito8.BackColor = SystemColors.Window
    End Sub

    ''' <summary>
    ''' Ninth warehouse box, filtered under the same unit rule as the others.
    ''' </summary>
    Private Sub Txtdeposito9_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtdeposito9.KeyPress
        If Me.txtmide.Text = DevUniMedidaStr(0) Then
            Select Case e.KeyChar
                Case "0" To "9", ChrW(Keys.Back), ChrW(Keys.Return)

                Case Else
                    e.KeyChar = ""
            End Select
        Else
            If e.KeyChar = "." Or e.KeyChar = "," Then
                e.KeyChar = Chr(CInt(Cambiadecimales(e.KeyChar)))
            End If

            Select Case e.KeyChar
                Case "0" To "9", ChrW(Keys.Back), ChrW(Keys.Return), ",", "."

                Case Else
                    e.KeyChar = ""
            End Select
        End If

        ' txtdeposito9 passes Enter on to txtdeposito10.
        If e.KeyChar = ChrW(Keys.Return) Then txtdeposito10.Focus()
    End Sub

    ''' <summary>
    ''' Entering txtdeposito9 by Enter from txtdeposito8 selects its text, so a new quantity
    ''' replaces the old one.
    ''' </summary>
    Private Sub Txtdeposito9_GotFocus(sender As Object, e As EventArgs) Handles txtdeposito9.GotFocus
        If Not txtdeposito9.ReadOnly Then
            If txtdeposito9.Text <> "" Then
                txtdeposito9.SelectionStart = 0
                txtdeposito9.SelectionLength = txtdeposito9.Text.Length
            End If
            txtdeposito9.BackColor = Color.LightGreen
        End If
    End Sub

End Class
