Imports MySql.Data.MySqlClient
Imports System.Data.OleDb
Imports System.Drawing.Imaging

Imports PosPrinterDemo


Partial Public Class accservi
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles tlcheck.Click. It runs the operation named in lblqueencontre, shows the count the
    ''' chosen helper returns, and switches from tlcheck to tlapplic only when that count is above
    ''' zero. txtfilt1 holds the value or search word, and txtfilt2 holds the replacement text.
    ''' </summary>
    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlcheck.Click
        'Aplicar cambios
        If dbchargue.RowCount = 0 Then
            ' An empty grid ends the handler before any label or box is read, so no message
            ' appears, lblresultado keeps its earlier text and tlcheck stays enabled.
            Exit Sub
        End If
        ' This flag is the only value carried from whichever branch ran to the closing block. Each
        ' branch sets it only after its helper returns a count above zero, so a branch that exits
        ' early or gets zero back leaves it False.
        Dim algocambio As Boolean = False
        ' Each branch is chosen by comparing the whole label text with a literal, so the label
        ' must hold exactly these strings, including the spelling "Quitar Decimeles PVP". Any
        ' other text runs no helper and ends in "Fail".
        If lblqueencontre.Text = "Reemplazar" Then

            ' The quotes are removed and written back to the box before the empty check, so a
            ' replacement made only of quote characters is cleared and then refused below. Only
            ' the replacement text is stripped; the search text goes to Reemplazalos as typed.
            txtfilt2.Text = Replace(Replace(txtfilt2.Text, "'", ""), """", "")
            ' The search word is checked before the replacement, so with both boxes empty the user
            ' sees only the search-word message. The test is an exact comparison with the empty
            ' string, so a search word of a single space passes and is sent on.
            If txtfilt1.Text = "" Then
                MsgBox("¡Debe definir la palabra a buscar!", vbExclamation, "Falta la palabra a Buscar")
                Exit Sub
            End If
            ' txtfilt2 was already rewritten, so the stripped text stays in the box even when this
            ' check refuses it. For example, typing '' leaves the box empty after the message.
            If txtfilt2.Text = "" Then
                MsgBox("¡Debe definir la palabra a reemplazar!", vbExclamation, "Falta la palabra a Reemplazar")
                Exit Sub
            End If
            ' Reemplazalos returns the number of replacements. A count of zero shows the not-found
            ' message with the search word and leaves algocambio False.
            Dim cambis As Integer = Reemplazalos(txtfilt1.Text, txtfilt2.Text)
            ' Worked example: if Reemplazalos returns 3, the message reads "(3) reemplazos" and
            ' the closing block writes "Ok". A negative count takes the else path just as zero
            ' does.
            If cambis > 0 Then
                algocambio = True
                MsgBox("¡Se realizaron  (" & cambis & ") reemplazos!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                ' The not-found message repeats txtfilt1 exactly as typed, with any quote
                ' characters it holds, because only txtfilt2 was stripped.
                MsgBox("¡No se encontró la palabra (" & txtfilt1.Text & ")!", MsgBoxStyle.Exclamation, "¡No se encontraron coincidencias!")
            End If
        ElseIf lblqueencontre.Text = "Descuento PP" Then

            ' IsNumeric runs first because CDbl throws on text it cannot convert, including an
            ' empty box.
            If Not IsNumeric(txtfilt1.Text) Then
                ' IsNumeric and CDbl both read the text under the current culture, so the decimal
                ' separator the user must type depends on the machine's regional settings. "12,5"
                ' and "12.5" can be read differently on two machines.
                MsgBox("¡Debe definir un porcentaje (%) Válido!", vbExclamation, "Dato o tipo incorrecto")
                Exit Sub
            End If
            ' The accepted range is 0 to 99 inclusive: 99 passes and 99.5 is refused. The text is
            ' parsed again for each check and for the call, so every read sees the same box
            ' content.
            If CDbl(txtfilt1.Text) < 0.0 Then
                ' Example: "-5" stops here. "0" passes both bounds and is sent to Descuentalos as
                ' 0.0, and the outcome then depends only on the count it returns.
                MsgBox("¡El porcentaje no puede ser menor a cero!", vbExclamation, "Dato o tipo incorrecto")
                Exit Sub
            End If
            ' This is a plain greater-than test against 99.0, so "99" and "99.0" are accepted and
            ' "99.01" is refused.
            If CDbl(txtfilt1.Text) > 99.0 Then
                MsgBox("¡El porcentaje no puede ser mayor a 99 %!", vbExclamation, "Dato o tipo incorrecto")
                Exit Sub
            End If

            ' The typed number goes to Descuentalos as it stands, for example 15.0 for "15". No
            ' division by 100 happens in this handler.
            Dim cambis As Integer = Descuentalos(CDbl(txtfilt1.Text))
            If cambis > 0 Then
                algocambio = True
                MsgBox("¡Se realizaron  (" & cambis & ") Descuentos!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                ' A zero count gives a generic message that does not repeat the percentage, unlike
                ' the replace branch, which echoes the search word.
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If

            '|==============================================
        ElseIf lblqueencontre.Text = "Comisiones PP" Then

            ' The commission branch repeats the discount checks in the same order: numeric text
            ' first, then not below zero, then not above 99. Each failure ends the handler with
            ' its own message.
            If Not IsNumeric(txtfilt1.Text) Then
                MsgBox("¡Debe definir un porcentaje de Comisión (%) Válido!", vbExclamation, "Dato o tipo incorrecto")
                Exit Sub
            End If
            ' This uses the same 0 to 99 range as the discount, and zero passes.
            If CDbl(txtfilt1.Text) < 0.0 Then
                MsgBox("¡El porcentaje no puede ser menor a cero!", vbExclamation, "Dato o tipo incorrecto")
                Exit Sub
            End If
            If CDbl(txtfilt1.Text) > 99.0 Then
                MsgBox("¡El porcentaje no puede ser mayor a 99 %!", vbExclamation, "Dato o tipo incorrecto")
                Exit Sub
            End If

            ' The percentage is handed to Comisionalos unchanged. The count it returns both fills
            ' the message and decides algocambio.
            Dim cambis As Integer = Comisionalos(CDbl(txtfilt1.Text))
            If cambis > 0 Then
                algocambio = True
                MsgBox("¡Se asignaron  (" & cambis & ") Comisiones!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
            '|==============================================
        ElseIf lblqueencontre.Text = "Impuestos I1" Then

            ' The tax branches read no textbox. The tax name comes from DevTaxNameSTR, with index
            ' 1, 2 and 3 for I1 to I3.
            Dim cambis As Integer = Impuestalos(DevTaxNameSTR(1))
            ' As in every branch, only a positive return from Impuestalos reaches the block that
            ' enables tlapplic.
            If cambis > 0 Then
                algocambio = True
                MsgBox("¡Se asignaron  (" & cambis & ") Impuestos!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
            '|==============================================
        ElseIf lblqueencontre.Text = "Impuestos I2" Then

            ' The I2 branch differs from I1 only in the index given to DevTaxNameSTR. A new tax
            ' option needs its own ElseIf with the exact label text and its own index.
            Dim cambis As Integer = Impuestalos(DevTaxNameSTR(2))
            If cambis > 0 Then
                algocambio = True
                MsgBox("¡Se asignaron  (" & cambis & ") Impuestos!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
            '|==============================================
        ElseIf lblqueencontre.Text = "Impuestos I3" Then

            Dim cambis As Integer = Impuestalos(DevTaxNameSTR(3))
            If cambis > 0 Then
                algocambio = True
                MsgBox("¡Se asignaron  (" & cambis & ") Impuestos!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
            '|==============================================
        ElseIf lblqueencontre.Text = "Impuestos EX" Then

            ' EX uses index 0, not 4, so the order of these branches does not follow the index
            ' order.
            Dim cambis As Integer = Impuestalos(DevTaxNameSTR(0))
            ' The success message is the same for all four tax options, so it does not say which
            ' tax was applied.
            If cambis > 0 Then
                algocambio = True
                MsgBox("¡Se asignaron  (" & cambis & ") Impuestos!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
            '|==============================================
        ElseIf lblqueencontre.Text = "Aumentar % Todos PVP" Then

            ' Rises have no upper bound. A zero percentage passes the checks, and the result then
            ' depends on the count CambiarPrecios returns.
            If Not IsNumeric(txtfilt1.Text) Then
                ' The refusal message names AUMENTO for all five rise branches. The fall branches
                ' below use DISMINUCIÓN with the same two checks.
                MsgBox("¡Debe definir un porcentaje de AUMENTO (%) Válido!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto")
                Exit Sub
            End If
            ' Example: "-3" is refused here. "2.5" passes and goes to CambiarPrecios as 2.5 with
            ' column 0 and direction 1.
            If CDbl(txtfilt1.Text) < 0.0 Then
                MsgBox("¡El porcentaje no puede ser menor a cero!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto")
                Exit Sub
            End If
            ' The second argument picks the price column and uses the same numbers as
            ' EstablecePrecios: 0 for all sale prices, 1 for invoice cost, 2 to 5 for sale prices
            ' 1 to 4. The third argument gives the direction, 1 to raise and 0 to lower.
            Dim cambis As Integer = CambiarPrecios(CDbl(txtfilt1.Text), 0, 1)
            ' The number shown is the count CambiarPrecios returned. A zero count shows the
            ' generic message and leaves tlcheck enabled for another try.
            If cambis > 0 Then
                algocambio = True
                MsgBox("¡Se AUMENTARON  (" & cambis & ") Precios de Venta!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If

        ElseIf lblqueencontre.Text = "Aumentar % Costo Factura" Then
            ' Each single-column rise branch differs from the all-prices one only in the second
            ' argument and the message text: 1 here, then 2, 3, 4 and 5 for the four numbered
            ' prices below.
            If Not IsNumeric(txtfilt1.Text) Then
                MsgBox("¡Debe definir un porcentaje de AUMENTO (%) Válido!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto")
                Exit Sub
            End If
            If CDbl(txtfilt1.Text) < 0.0 Then
                MsgBox("¡El porcentaje no puede ser menor a cero!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto")
                Exit Sub
            End If
            Dim cambis As Integer = CambiarPrecios(CDbl(txtfilt1.Text), 1, 1)
            If cambis > 0 Then
                algocambio = True
                MsgBox("¡Se AUMENTARON  (" & cambis & ") Precios de Costo Factura!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If

        ElseIf lblqueencontre.Text = "Aumentar % Precio 1" Then
            If Not IsNumeric(txtfilt1.Text) Then
                MsgBox("¡Debe definir un porcentaje de AUMENTO (%) Válido!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto")
                Exit Sub
            End If
            If CDbl(txtfilt1.Text) < 0.0 Then
                MsgBox("¡El porcentaje no puede ser menor a cero!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto")
                Exit Sub
            End If
            ' Precio 1 is column 2 in this call, one above the invoice-cost column.
            Dim cambis As Integer = CambiarPrecios(CDbl(txtfilt1.Text), 2, 1)
            If cambis > 0 Then
                algocambio = True
                MsgBox("¡Se AUMENTARON  (" & cambis & ") Precios de Venta 1!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If

        ElseIf lblqueencontre.Text = "Aumentar % Precio 2" Then
            If Not IsNumeric(txtfilt1.Text) Then
                MsgBox("¡Debe definir un porcentaje de AUMENTO (%) Válido!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto")
                Exit Sub
            End If
            If CDbl(txtfilt1.Text) < 0.0 Then
                MsgBox("¡El porcentaje no puede ser menor a cero!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto")
                Exit Sub
            End If
            Dim cambis As Integer = CambiarPrecios(CDbl(txtfilt1.Text), 3, 1)
            If cambis > 0 Then
                algocambio = True
                MsgBox("¡Se AUMENTARON  (" & cambis & ") Precios de Venta 2!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If

        ElseIf lblqueencontre.Text = "Aumentar % Precio 3" Then
            If Not IsNumeric(txtfilt1.Text) Then
                MsgBox("¡Debe definir un porcentaje de AUMENTO (%) Válido!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto")
                Exit Sub
            End If
            If CDbl(txtfilt1.Text) < 0.0 Then
                MsgBox("¡El porcentaje no puede ser menor a cero!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto")
                Exit Sub
            End If
            Dim cambis As Integer = CambiarPrecios(CDbl(txtfilt1.Text), 4, 1)
            If cambis > 0 Then
                algocambio = True
                MsgBox("¡Se AUMENTARON  (" & cambis & ") Precios de Venta 3!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If

        ElseIf lblqueencontre.Text = "Aumentar % Precio 4" Then
            If Not IsNumeric(txtfilt1.Text) Then
                MsgBox("¡Debe definir un porcentaje de AUMENTO (%) Válido!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto")
                Exit Sub
            End If
            If CDbl(txtfilt1.Text) < 0.0 Then
                MsgBox("¡El porcentaje no puede ser menor a cero!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto")
                Exit Sub
            End If
            ' Precio 4 maps to column 5, the highest column number this handler passes to
            ' CambiarPrecios.
            Dim cambis As Integer = CambiarPrecios(CDbl(txtfilt1.Text), 5, 1)
            If cambis > 0 Then
                algocambio = True
                MsgBox("¡Se AUMENTARON  (" & cambis & ") Precios de Venta 4!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
            '|==============================================
        ElseIf lblqueencontre.Text = "Disminuir % Todos PVP" Then
            ' The fall branches mirror the rise branches label for label, with the same column
            ' numbers and 0 in place of 1 as the last argument.
            If Not IsNumeric(txtfilt1.Text) Then
                MsgBox("¡Debe definir un porcentaje de DISMINUCIÓN (%) Válido!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto")
                Exit Sub
            End If
            ' Example: "150" passes, since only values below zero are refused, and is sent with
            ' direction 0. What a fall above 100 percent does to a price is left to
            ' CambiarPrecios.
            If CDbl(txtfilt1.Text) < 0.0 Then
                MsgBox("¡El porcentaje no puede ser menor a cero!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto")
                Exit Sub
            End If
            ' The column numbers are the same as for the rises, with 0 as the direction to lower.
            ' Only a negative percentage is refused here, so there is no cap at 99 as there is for
            ' discounts and commissions.
            Dim cambis As Integer = CambiarPrecios(CDbl(txtfilt1.Text), 0, 0)
            If cambis > 0 Then
                algocambio = True
                MsgBox("¡Se DISMINUYERON  (" & cambis & ") Precios de Venta!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If

        ElseIf lblqueencontre.Text = "Disminuir % Costo Factura" Then
            If Not IsNumeric(txtfilt1.Text) Then
                MsgBox("¡Debe definir un porcentaje de DISMINUCIÓN (%) Válido!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto")
                Exit Sub
            End If
            If CDbl(txtfilt1.Text) < 0.0 Then
                MsgBox("¡El porcentaje no puede ser menor a cero!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto")
                Exit Sub
            End If
            ' Column 1 here lowers the invoice cost, matching the column the rise branch uses for
            ' the same label suffix.
            Dim cambis As Integer = CambiarPrecios(CDbl(txtfilt1.Text), 1, 0)
            If cambis > 0 Then
                algocambio = True
                MsgBox("¡Se DISMINUYERON  (" & cambis & ") Precios de Costo Factura!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If

        ElseIf lblqueencontre.Text = "Disminuir % Precio 1" Then
            If Not IsNumeric(txtfilt1.Text) Then
                MsgBox("¡Debe definir un porcentaje de DISMINUCIÓN (%) Válido!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto")
                Exit Sub
            End If
            If CDbl(txtfilt1.Text) < 0.0 Then
                MsgBox("¡El porcentaje no puede ser menor a cero!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto")
                Exit Sub
            End If
            ' Precio 1 again uses column 2 with direction 0, the same pair of numbers as its rise
            ' branch apart from the last argument.
            Dim cambis As Integer = CambiarPrecios(CDbl(txtfilt1.Text), 2, 0)
            If cambis > 0 Then
                algocambio = True
                MsgBox("¡Se DISMINUYERON  (" & cambis & ") Precios de Venta 1!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If

        ElseIf lblqueencontre.Text = "Disminuir % Precio 2" Then
            If Not IsNumeric(txtfilt1.Text) Then
                MsgBox("¡Debe definir un porcentaje de DISMINUCIÓN (%) Válido!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto")
                Exit Sub
            End If
            If CDbl(txtfilt1.Text) < 0.0 Then
                MsgBox("¡El porcentaje no puede ser menor a cero!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto")
                Exit Sub
            End If
            Dim cambis As Integer = CambiarPrecios(CDbl(txtfilt1.Text), 3, 0)
            If cambis > 0 Then
                algocambio = True
                MsgBox("¡Se DISMINUYERON  (" & cambis & ") Precios de Venta 2!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If

        ElseIf lblqueencontre.Text = "Disminuir % Precio 3" Then
            If Not IsNumeric(txtfilt1.Text) Then
                MsgBox("¡Debe definir un porcentaje de DISMINUCIÓN (%) Válido!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto")
                Exit Sub
            End If
            If CDbl(txtfilt1.Text) < 0.0 Then
                MsgBox("¡El porcentaje no puede ser menor a cero!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto")
                Exit Sub
            End If
            Dim cambis As Integer = CambiarPrecios(CDbl(txtfilt1.Text), 4, 0)
            If cambis > 0 Then
                algocambio = True
                MsgBox("¡Se DISMINUYERON  (" & cambis & ") Precios de Venta 3!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If

        ElseIf lblqueencontre.Text = "Disminuir % Precio 4" Then
            If Not IsNumeric(txtfilt1.Text) Then
                MsgBox("¡Debe definir un porcentaje de DISMINUCIÓN (%) Válido!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto")
                Exit Sub
            End If
            If CDbl(txtfilt1.Text) < 0.0 Then
                MsgBox("¡El porcentaje no puede ser menor a cero!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto")
                Exit Sub
            End If
            Dim cambis As Integer = CambiarPrecios(CDbl(txtfilt1.Text), 5, 0)
            If cambis > 0 Then
                algocambio = True
                MsgBox("¡Se DISMINUYERON  (" & cambis & ") Precios de Venta 4!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
            '|==============================================
        ElseIf lblqueencontre.Text = "Establecer Todos los PVP" Then
            ' Here txtfilt1 holds an absolute price, not a percentage. The checks are still only
            ' the numeric and non-negative tests that the percentage branches use.
            If Not IsNumeric(txtfilt1.Text) Then
                MsgBox("¡Debe definir un Precio Válido!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto")
                Exit Sub
            End If
            If CDbl(txtfilt1.Text) < 0.0 Then
                ' Example: "0" passes and goes to EstablecePrecios as 0.0. "-1" stops here with
                ' the price message.
                MsgBox("¡El Precio no puede ser menor a cero!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto")
                Exit Sub
            End If
            ' Zero is an accepted price, since only negatives are refused. The column numbers
            ' match CambiarPrecios: 0 for all sale prices, 1 for invoice cost, 2 to 5 for sale
            ' prices 1 to 4.
            Dim cambis As Integer = EstablecePrecios(CDbl(txtfilt1.Text), 0)
            ' Column 0 yields a single count from EstablecePrecios, and the message shows it as
            ' one total.
            If cambis > 0 Then
                algocambio = True
                MsgBox("¡Se establecieron  (" & cambis & ") Precios de Venta!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
            '|==============================================
        ElseIf lblqueencontre.Text = "Establecer Costo Factura" Then

            If Not IsNumeric(txtfilt1.Text) Then
                MsgBox("¡Debe definir un Precio Válido!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto")
                Exit Sub
            End If
            If CDbl(txtfilt1.Text) < 0.0 Then
                MsgBox("¡El Precio no puede ser menor a cero!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto")
                Exit Sub
            End If
            ' The cost branch sends column 1, the same number the rise and fall branches use for
            ' invoice cost.
            Dim cambis As Integer = EstablecePrecios(CDbl(txtfilt1.Text), 1)
            If cambis > 0 Then
                algocambio = True
                MsgBox("¡Se establecieron  (" & cambis & ") Costos!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
            '|==============================================
        ElseIf lblqueencontre.Text = "Establecer Precio Venta 1" Then
            If Not IsNumeric(txtfilt1.Text) Then
                MsgBox("¡Debe definir un Precio Válido!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto")
                Exit Sub
            End If
            If CDbl(txtfilt1.Text) < 0.0 Then
                MsgBox("¡El Precio no puede ser menor a cero!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto")
                Exit Sub
            End If
            ' Precio Venta 1 is column 2 here, as it is for CambiarPrecios, so values can be
            ' copied between these two families without shifting.
            Dim cambis As Integer = EstablecePrecios(CDbl(txtfilt1.Text), 2)
            If cambis > 0 Then
                algocambio = True
                MsgBox("¡Se establecieron  (" & cambis & ") Precios de Venta 1!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
            '|==============================================
        ElseIf lblqueencontre.Text = "Establecer Precio Venta 2" Then
            If Not IsNumeric(txtfilt1.Text) Then
                MsgBox("¡Debe definir un Precio Válido!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto")
                Exit Sub
            End If
            If CDbl(txtfilt1.Text) < 0.0 Then
                MsgBox("¡El Precio no puede ser menor a cero!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto")
                Exit Sub
            End If
            Dim cambis As Integer = EstablecePrecios(CDbl(txtfilt1.Text), 3)
            If cambis > 0 Then
                algocambio = True
                MsgBox("¡Se establecieron  (" & cambis & ") Precios de Venta 2!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
            '|==============================================
        ElseIf lblqueencontre.Text = "Establecer Precio Venta 3" Then
            If Not IsNumeric(txtfilt1.Text) Then
                MsgBox("¡Debe definir un Precio Válido!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto")
                Exit Sub
            End If
            If CDbl(txtfilt1.Text) < 0.0 Then
                MsgBox("¡El Precio no puede ser menor a cero!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto")
                Exit Sub
            End If
            Dim cambis As Integer = EstablecePrecios(CDbl(txtfilt1.Text), 4)
            If cambis > 0 Then
                algocambio = True
                MsgBox("¡Se establecieron  (" & cambis & ") Precios de Venta 3!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
            '|==============================================
        ElseIf lblqueencontre.Text = "Establecer Precio Venta 4" Then
            If Not IsNumeric(txtfilt1.Text) Then
                MsgBox("¡Debe definir un Precio Válido!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto")
                Exit Sub
            End If
            If CDbl(txtfilt1.Text) < 0.0 Then
                MsgBox("¡El Precio no puede ser menor a cero!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto")
                Exit Sub
            End If
            ' Precio Venta 4 is column 5. The margin branches further down use 3 for the same
            ' price.
            Dim cambis As Integer = EstablecePrecios(CDbl(txtfilt1.Text), 5)
            If cambis > 0 Then
                algocambio = True
                MsgBox("¡Se establecieron  (" & cambis & ") Precios de Venta 4!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
            '|==============================================
        ElseIf lblqueencontre.Text = "Define Moneda A" Then

            ' The currency branches take no input from the boxes. Mone, Monex1 and Monex2 are
            ' passed as text for options A, B and C, and the same text is shown in the message.
            Dim cambis As Integer = ReemplazarMoneda(Mone.ToString)
            ' Mone.ToString is evaluated twice, once for the call and once for the message. Both
            ' reads see Mone as it is at the moment of the click.
            If cambis > 0 Then
                algocambio = True
                MsgBox("¡Se establecieron  (" & cambis & ") Cambios de Moneda " & Mone.ToString & "!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
            '|==============================================
        ElseIf lblqueencontre.Text = "Define Moneda B" Then

            ' Option B differs from A only in passing Monex1. The message again repeats that same
            ' text after the count.
            Dim cambis As Integer = ReemplazarMoneda(Monex1.ToString)
            If cambis > 0 Then
                algocambio = True
                MsgBox("¡Se establecieron  (" & cambis & ") Cambios de Moneda " & Monex1.ToString & "!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
            '|==============================================
        ElseIf lblqueencontre.Text = "Define Moneda C" Then

            ' Option C passes Monex2. Like the other two currency options it has no validation
            ' step, so every click with a non-empty grid reaches ReemplazarMoneda.
            Dim cambis As Integer = ReemplazarMoneda(Monex2.ToString)
            If cambis > 0 Then
                algocambio = True
                MsgBox("¡Se establecieron  (" & cambis & ") Cambios de Moneda " & Monex2.ToString & "!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
            '|==============================================
        ElseIf lblqueencontre.Text = "Definir % Gana Precio 1" Then
            ' Zero passes as a margin; only negatives are refused.
            If Not IsNumeric(txtfilt1.Text) Then
                MsgBox("¡Debe incluir un porcentaje de ganancia Válido!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto")
                Exit Sub
            End If
            ' Example: "30" passes and goes to PorcentGanancia as 30.0 with slot 0 for Precio 1.
            ' "-30" stops here with a message that speaks of a quantity.
            If CDbl(txtfilt1.Text) < 0.0 Then
                MsgBox("¡La cantidad no puede ser menor a cero!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto")
                Exit Sub
            End If
            ' PorcentGanancia numbers its price slots from 0, so Precio 1 is 0 and Precio 4 is 3.
            ' CambiarPrecios and EstablecePrecios use 2 to 5 for the same prices, so copying an
            ' index between the two families shifts the target by one.
            Dim cambis As Integer = PorcentGanancia(CDbl(txtfilt1.Text), 0)
            ' All four margin branches show the same success text, so the message does not name
            ' the price slot that changed.
            If cambis > 0 Then
                algocambio = True
                MsgBox("¡Se definieron  (" & cambis & ") porcentajes de ganancia!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
            '|==============================================
        ElseIf lblqueencontre.Text = "Definir % Gana Precio 2" Then
            If Not IsNumeric(txtfilt1.Text) Then
                MsgBox("¡Debe incluir un porcentaje de ganancia Válido!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto")
                Exit Sub
            End If
            If CDbl(txtfilt1.Text) < 0.0 Then
                MsgBox("¡La cantidad no puede ser menor a cero!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto")
                Exit Sub
            End If
            Dim cambis As Integer = PorcentGanancia(CDbl(txtfilt1.Text), 1)
            If cambis > 0 Then
                algocambio = True
                MsgBox("¡Se definieron  (" & cambis & ") porcentajes de ganancia!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
            '|==============================================
        ElseIf lblqueencontre.Text = "Definir % Gana Precio 3" Then
            If Not IsNumeric(txtfilt1.Text) Then
                MsgBox("¡Debe incluir un porcentaje de ganancia Válido!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto")
                Exit Sub
            End If
            If CDbl(txtfilt1.Text) < 0.0 Then
                MsgBox("¡La cantidad no puede ser menor a cero!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto")
                Exit Sub
            End If
            ' Precio 3 is slot 2 here, while CambiarPrecios and EstablecePrecios address the same
            ' price with 4.
            Dim cambis As Integer = PorcentGanancia(CDbl(txtfilt1.Text), 2)
            If cambis > 0 Then
                algocambio = True
                MsgBox("¡Se definieron  (" & cambis & ") porcentajes de ganancia!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
            '|==============================================
        ElseIf lblqueencontre.Text = "Definir % Gana Precio 4" Then
            If Not IsNumeric(txtfilt1.Text) Then
                MsgBox("¡Debe incluir un porcentaje de ganancia Válido!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto")
                Exit Sub
            End If
            If CDbl(txtfilt1.Text) < 0.0 Then
                MsgBox("¡La cantidad no puede ser menor a cero!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto")
                Exit Sub
            End If
            ' Precio 4 is slot 3, the highest index passed to PorcentGanancia.
            Dim cambis As Integer = PorcentGanancia(CDbl(txtfilt1.Text), 3)
            If cambis > 0 Then
                algocambio = True
                MsgBox("¡Se definieron  (" & cambis & ") porcentajes de ganancia!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
            '|==============================================
            '|==============================================
        ElseIf lblqueencontre.Text = "Quitar Decimeles PVP" Then
            ' This takes no argument and reads neither box, so anything typed in txtfilt1 is
            ' ignored for this option.
            Dim cambis As Integer = QuitarDecimales()
            ' No validation runs first, so every click with a non-empty grid and this label
            ' reaches QuitarDecimales.
            If cambis > 0 Then
                algocambio = True
                MsgBox("¡Se quitaron  (" & cambis & ") decimales a los precios de venta!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                ' A zero count leaves tlcheck enabled, so pressing the button again calls
                ' QuitarDecimales again.
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
            '|==============================================
        End If

        ' Failed validation leaves through Exit Sub before this point, so lblresultado keeps
        ' whatever it showed before; only a helper run sets "Ok" or "Fail". Once a count above
        ' zero comes back, tlcheck is disabled and tlapplic enabled, so this button cannot run a
        ' second operation until something else enables it again.
        If algocambio = True Then
            ' MsgBox blocks until it is dismissed, so "Ok" appears only after the user has closed
            ' the branch's success message.
            lblresultado.Text = "Ok"
            tlcheck.Enabled = False
            ' Within this handler, tlapplic is enabled only here, after a branch has reported at
            ' least one change.
            tlapplic.Enabled = True
        Else
            ' This is reached when the helper reported zero changes or when the label matched none
            ' of the branches above. The buttons stay as they are, so the user can change the
            ' entry and try again.
            lblresultado.Text = "Fail"
        End If

    End Sub

End Class
