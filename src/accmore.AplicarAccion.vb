Partial Public Class accmore
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Checks the input for the operation named in lblqueencontre, runs the matching bulk helper
    ''' over the loaded rows, and reports the count the helper returns. Only a count above zero
    ''' counts as a change.
    ''' </summary>
    Private Sub tlcheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlcheck.Click
        ' With no rows loaded the click does nothing, not even update lblresultado.
        If dbchargue.RowCount = 0 Then Exit Sub
        ' Local to this click, so a success on an earlier click never carries over; only a helper
        ' returning a positive count sets it below.
        Dim blchanges As Boolean = False
        ' Receives the count from whichever helper runs. When no caption matches, it is never
        ' assigned and never read, since every read sits inside a branch.
        Dim wr As Integer
        ' The operation is picked by exact string comparison with lblqueencontre.Text. If a
        ' caption changes and its string here does not, no branch matches and the click ends in
        ' "Falló" with no message box.
        If lblqueencontre.Text = "Reemplazar" Then
            ' Only the replacement text loses its single and double quotes; the search text in
            ' txtfilt1 is used as typed. Quotes are stripped before the empty check, so a
            ' replacement made only of quotes is refused as empty.
            txtfilt2.Text = Replace(Replace(txtfilt2.Text, "'", ""), """", "")
            ' The search word is only compared with the empty string and never trimmed, so a
            ' single space passes and reaches Reemplazalos exactly as typed. The replacement text,
            ' by contrast, has already lost its quotes.
            If txtfilt1.Text = "" Then MsgBox("¡Debe definir la palabra a buscar!", MsgBoxStyle.Exclamation, "Falta la palabra a Buscar") : Exit Sub
            ' The quote stripping above writes back into txtfilt2 itself, so the box shows the
            ' stripped text even when the click stops at one of these two checks.
            If txtfilt2.Text = "" Then MsgBox("¡Debe definir la palabra a reemplazar!", MsgBoxStyle.Exclamation, "Falta la palabra a Reemplazar") : Exit Sub
            ' Search text goes first and replacement second; the returned count is what the
            ' success message reports as the number of replacements.
            wr = Reemplazalos(txtfilt1.Text, txtfilt2.Text)
            ' Every branch applies the same test: only a strictly positive count is success, so 0
            ' and any negative return both take the Else path and leave blchanges False.
            If wr > 0 Then
                blchanges = True
                ' MsgBox is modal, so the form reset and the change to lblresultado wait until the
                ' user closes this box.
                MsgBox("¡Se realizaron  (" & CStr(wr) & ") reemplazos!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                ' The failure message quotes the search word from txtfilt1, not the replacement,
                ' because a zero count is reported as the word not being found; searching for CAJA
                ' shows it inside the brackets.
                MsgBox("¡No se encontró la palabra (" & txtfilt1.Text & ")!", MsgBoxStyle.Exclamation, "¡No se encontraron coincidencias!")
            End If
        ElseIf lblqueencontre.Text = "Descuento PP" Then
            ' IsNumeric must run before each CDbl, because CDbl throws on text it cannot convert.
            ' Reordering these checks would turn bad input into an exception instead of a message.
            If Not IsNumeric(txtfilt1.Text) Then MsgBox("¡Debe definir un porcentaje (%) Válido!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            ' Reached only once IsNumeric has accepted the text. CDbl parses the text again for
            ' each comparison and for the call, so all three see the same number, and a value such
            ' as 12.5 passes and is handed on unrounded.
            If CDbl(txtfilt1.Text) < 0 Then MsgBox("¡El porcentaje no puede ser menor a cero!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            ' The accepted range is 0 to 99 inclusive. For example, 99.5 is refused and 0 is
            ' passed on.
            If CDbl(txtfilt1.Text) > 99 Then MsgBox("¡El porcentaje no puede ser mayor a 99 %!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            ' Descuentalos gets the percentage as a Double inside the checked 0 to 99 range; its
            ' count drives both the message and blchanges.
            wr = Descuentalos(CDbl(txtfilt1.Text))
            If wr > 0 Then
                blchanges = True
                ' The count shown is the helper's return value, which need not equal the number of
                ' rows loaded or ticked in the grid.
                MsgBox("¡Se realizaron  (" & CStr(wr) & ") Descuentos!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                ' This generic failure text is reused by most branches below and gives no reason;
                ' the helper's count is the only information available at this point.
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
        ElseIf lblqueencontre.Text = "Comisiones PP" Then
            ' Commission percentages follow the discount rules exactly: -1 is refused by the lower
            ' check, 99 passes, and 99.01 is refused by the upper one.
            If Not IsNumeric(txtfilt1.Text) Then MsgBox("¡Debe definir un porcentaje de Comisión (%) Válido!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            If CDbl(txtfilt1.Text) < 0 Then MsgBox("¡El porcentaje no puede ser menor a cero!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            If CDbl(txtfilt1.Text) > 99 Then MsgBox("¡El porcentaje no puede ser mayor a 99 %!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            ' Comisionalos receives the same validated Double; its success wording speaks of
            ' commissions assigned rather than changes made.
            wr = Comisionalos(CDbl(txtfilt1.Text))
            If wr > 0 Then
                blchanges = True
                ' Only the count is reported, not the percentage that was applied.
                MsgBox("¡Se asignaron  (" & CStr(wr) & ") Comisiones!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
        ElseIf lblqueencontre.Text = "Impuestos I1" Then
            ' Each tax operation passes a fixed index to DevTaxNameSTR: I1 uses 1, I2 uses 2, I3
            ' uses 3, EX uses 0 and PP uses 5. None of them reads a text box, so nothing is
            ' validated first.
            wr = Impuestalos(DevTaxNameSTR(1))
            ' Because these branches validate nothing, a click in any tax mode always reaches the
            ' helper and ends in one of its two message boxes, unless the helper throws.
            If wr > 0 Then
                blchanges = True
                MsgBox("¡Se asignaron  (" & CStr(wr) & ") Impuestos!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
        ElseIf lblqueencontre.Text = "Impuestos I2" Then
            ' Only the index differs from the I1 branch; both success messages are worded the
            ' same, so the box does not say which tax was assigned.
            wr = Impuestalos(DevTaxNameSTR(2))
            If wr > 0 Then
                blchanges = True
                MsgBox("¡Se asignaron  (" & CStr(wr) & ") Impuestos!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
        ElseIf lblqueencontre.Text = "Impuestos I3" Then
            wr = Impuestalos(DevTaxNameSTR(3))
            If wr > 0 Then
                blchanges = True
                MsgBox("¡Se asignaron  (" & CStr(wr) & ") Impuestos!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
        ElseIf lblqueencontre.Text = "Impuestos EX" Then
            ' Index 0 for the exempt mode and 5 for the PP mode sit outside the 1 to 3 run used by
            ' I1 to I3, so the indexes do not follow the caption order.
            wr = Impuestalos(DevTaxNameSTR(0))
            If wr > 0 Then
                blchanges = True
                MsgBox("¡Se asignaron  (" & CStr(wr) & ") Impuestos!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
        ElseIf lblqueencontre.Text = "Impuestos PP" Then
            wr = Impuestalos(DevTaxNameSTR(5))
            If wr > 0 Then
                blchanges = True
                MsgBox("¡Se asignaron  (" & CStr(wr) & ") Impuestos!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
        ElseIf lblqueencontre.Text = "Costo Directo" Then
            ' The direct cost branch repeats the discount checks word for word, including the 99
            ' ceiling that the price increases do not have.
            If Not IsNumeric(txtfilt1.Text) Then MsgBox("¡Debe definir un porcentaje (%) Válido!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            ' Negative values are refused before the ceiling is tested, so -150 gets the "menor a
            ' cero" message, not the 99 % one.
            If CDbl(txtfilt1.Text) < 0 Then MsgBox("¡El porcentaje no puede ser menor a cero!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            If CDbl(txtfilt1.Text) > 99 Then MsgBox("¡El porcentaje no puede ser mayor a 99 %!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            ' Directalos gets the same 0 to 99 percentage. Its second argument is 0 for the direct
            ' cost operation and 1 for the indirect one.
            wr = Directalos(CDbl(txtfilt1.Text), 0)
            If wr > 0 Then
                ' blchanges is set before the message box, but it is read only after the whole If
                ' chain, so the order of these two lines does not matter.
                blchanges = True
                MsgBox("¡Se realizaron  (" & CStr(wr) & ") Cambios de Costos Directos!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
        ElseIf lblqueencontre.Text = "Costo Indirecto" Then
            If Not IsNumeric(txtfilt1.Text) Then MsgBox("¡Debe definir un porcentaje (%) Válido!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            If CDbl(txtfilt1.Text) < 0 Then MsgBox("¡El porcentaje no puede ser menor a cero!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            If CDbl(txtfilt1.Text) > 99 Then MsgBox("¡El porcentaje no puede ser mayor a 99 %!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            ' Passing 1 instead of 0 is the only thing that sets this call apart from the direct
            ' branch; swapping the two literals would swap which operation each caption runs.
            wr = Directalos(CDbl(txtfilt1.Text), 1)
            If wr > 0 Then
                blchanges = True
                MsgBox("¡Se realizaron  (" & CStr(wr) & ") Cambios de Costos Indirectos!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
        ElseIf lblqueencontre.Text = "Aumentar % Todos PVP" Then
            ' Increases check only for numeric text and sign. Zero passes both checks and is sent
            ' on as 0; whether that changes any row is for CambiarPrecios to report through its
            ' count.
            If Not IsNumeric(txtfilt1.Text) Then MsgBox("¡Debe definir un porcentaje de AUMENTO (%) Válido!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            If CDbl(txtfilt1.Text) < 0 Then MsgBox("¡El porcentaje no puede ser menor a cero!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            ' CambiarPrecios(percent, target, direction) takes target 0 for all sale prices, 1 for
            ' invoice cost, and 2 to 6 for Precio 1 to Precio 5. Direction 1 raises and 0 lowers.
            ' Increases only refuse negatives and have no upper limit here, so 150 is passed on as
            ' is.
            wr = CambiarPrecios(CDbl(txtfilt1.Text), 0, 1)
            If wr > 0 Then
                blchanges = True
                ' The wording says sale prices were raised for any positive count CambiarPrecios
                ' returns, including after a zero-percent input.
                MsgBox("¡Se AUMENTARON  (" & CStr(wr) & ") Precios de Venta!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
        ElseIf lblqueencontre.Text = "Aumentar % Costo Factura" Then
            ' Raising the invoice cost uses target 1 with direction 1; its message reports costs
            ' rather than sale prices, though the checks are the same.
            If Not IsNumeric(txtfilt1.Text) Then MsgBox("¡Debe definir un porcentaje de AUMENTO (%) Válido!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            If CDbl(txtfilt1.Text) < 0 Then MsgBox("¡El porcentaje no puede ser menor a cero!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            wr = CambiarPrecios(CDbl(txtfilt1.Text), 1, 1)
            If wr > 0 Then
                blchanges = True
                MsgBox("¡Se AUMENTARON  (" & CStr(wr) & ") Precios de Costo Factura!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
        ElseIf lblqueencontre.Text = "Aumentar % Precio 1" Then
            If Not IsNumeric(txtfilt1.Text) Then MsgBox("¡Debe definir un porcentaje de AUMENTO (%) Válido!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            If CDbl(txtfilt1.Text) < 0 Then MsgBox("¡El porcentaje no puede ser menor a cero!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            ' Precio 1 maps to target 2, one above its price number; for example, 10 entered here
            ' calls CambiarPrecios(10, 2, 1).
            wr = CambiarPrecios(CDbl(txtfilt1.Text), 2, 1)
            If wr > 0 Then
                blchanges = True
                MsgBox("¡Se AUMENTARON  (" & CStr(wr) & ") Precios de Venta 1!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
        ElseIf lblqueencontre.Text = "Aumentar % Precio 2" Then
            If Not IsNumeric(txtfilt1.Text) Then MsgBox("¡Debe definir un porcentaje de AUMENTO (%) Válido!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            If CDbl(txtfilt1.Text) < 0 Then MsgBox("¡El porcentaje no puede ser menor a cero!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            ' The targets run consecutively, so in these branches the target is always the price
            ' number plus one; Precio 2 here is 3.
            wr = CambiarPrecios(CDbl(txtfilt1.Text), 3, 1)
            If wr > 0 Then
                blchanges = True
                MsgBox("¡Se AUMENTARON  (" & CStr(wr) & ") Precios de Venta 2!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
        ElseIf lblqueencontre.Text = "Aumentar % Precio 3" Then
            If Not IsNumeric(txtfilt1.Text) Then MsgBox("¡Debe definir un porcentaje de AUMENTO (%) Válido!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            If CDbl(txtfilt1.Text) < 0 Then MsgBox("¡El porcentaje no puede ser menor a cero!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            ' A 5 % raise of Precio 3 calls CambiarPrecios(5, 4, 1), which differs from the
            ' matching decrease only in its last argument.
            wr = CambiarPrecios(CDbl(txtfilt1.Text), 4, 1)
            If wr > 0 Then
                blchanges = True
                MsgBox("¡Se AUMENTARON  (" & CStr(wr) & ") Precios de Venta 3!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
        ElseIf lblqueencontre.Text = "Aumentar % Precio 4" Then
            If Not IsNumeric(txtfilt1.Text) Then MsgBox("¡Debe definir un porcentaje de AUMENTO (%) Válido!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            If CDbl(txtfilt1.Text) < 0 Then MsgBox("¡El porcentaje no puede ser menor a cero!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            wr = CambiarPrecios(CDbl(txtfilt1.Text), 5, 1)
            If wr > 0 Then
                blchanges = True
                MsgBox("¡Se AUMENTARON  (" & CStr(wr) & ") Precios de Venta 4!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
        ElseIf lblqueencontre.Text = "Aumentar % Precio 5" Then
            If Not IsNumeric(txtfilt1.Text) Then MsgBox("¡Debe definir un porcentaje de AUMENTO (%) Válido!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            If CDbl(txtfilt1.Text) < 0 Then MsgBox("¡El porcentaje no puede ser menor a cero!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            ' Precio 5 is target 6, the highest target this handler sends.
            wr = CambiarPrecios(CDbl(txtfilt1.Text), 6, 1)
            If wr > 0 Then
                blchanges = True
                MsgBox("¡Se AUMENTARON  (" & CStr(wr) & ") Precios de Venta 5!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
        ElseIf lblqueencontre.Text = "Disminuir % Todos PVP" Then
            ' Decreases have no ceiling at this level either: 120 passes both checks and is handed
            ' to CambiarPrecios with direction 0, which alone decides how it is applied.
            If Not IsNumeric(txtfilt1.Text) Then MsgBox("¡Debe definir un porcentaje de DISMINUCIÓN (%) Válido!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            If CDbl(txtfilt1.Text) < 0 Then MsgBox("¡El porcentaje no puede ser menor a cero!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            ' The decrease branches reuse the same target numbers with direction 0. For example,
            ' "Disminuir % Precio 3" calls CambiarPrecios(p, 4, 0).
            wr = CambiarPrecios(CDbl(txtfilt1.Text), 0, 0)
            If wr > 0 Then
                blchanges = True
                ' The decrease messages repeat the increase ones except for DISMINUYERON, which is
                ' how the user tells the direction apart.
                MsgBox("¡Se DISMINUYERON  (" & CStr(wr) & ") Precios de Venta!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
        ElseIf lblqueencontre.Text = "Disminuir % Costo Factura" Then
            If Not IsNumeric(txtfilt1.Text) Then MsgBox("¡Debe definir un porcentaje de DISMINUCIÓN (%) Válido!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            If CDbl(txtfilt1.Text) < 0 Then MsgBox("¡El porcentaje no puede ser menor a cero!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            ' The invoice cost decrease uses target 1 with direction 0, the mirror of the increase
            ' branch.
            wr = CambiarPrecios(CDbl(txtfilt1.Text), 1, 0)
            If wr > 0 Then
                blchanges = True
                MsgBox("¡Se DISMINUYERON  (" & CStr(wr) & ") Precios de Costo Factura!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
        ElseIf lblqueencontre.Text = "Disminuir % Precio 1" Then
            If Not IsNumeric(txtfilt1.Text) Then MsgBox("¡Debe definir un porcentaje de DISMINUCIÓN (%) Válido!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            If CDbl(txtfilt1.Text) < 0 Then MsgBox("¡El porcentaje no puede ser menor a cero!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            ' Precio 1 decreases use target 2 again; only the direction argument separates this
            ' call from the matching increase.
            wr = CambiarPrecios(CDbl(txtfilt1.Text), 2, 0)
            If wr > 0 Then
                blchanges = True
                MsgBox("¡Se DISMINUYERON  (" & CStr(wr) & ") Precios de Venta 1!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
        ElseIf lblqueencontre.Text = "Disminuir % Precio 2" Then
            If Not IsNumeric(txtfilt1.Text) Then MsgBox("¡Debe definir un porcentaje de DISMINUCIÓN (%) Válido!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            If CDbl(txtfilt1.Text) < 0 Then MsgBox("¡El porcentaje no puede ser menor a cero!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            wr = CambiarPrecios(CDbl(txtfilt1.Text), 3, 0)
            If wr > 0 Then
                blchanges = True
                MsgBox("¡Se DISMINUYERON  (" & CStr(wr) & ") Precios de Venta 2!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
        ElseIf lblqueencontre.Text = "Disminuir % Precio 3" Then
            If Not IsNumeric(txtfilt1.Text) Then MsgBox("¡Debe definir un porcentaje de DISMINUCIÓN (%) Válido!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            If CDbl(txtfilt1.Text) < 0 Then MsgBox("¡El porcentaje no puede ser menor a cero!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            wr = CambiarPrecios(CDbl(txtfilt1.Text), 4, 0)
            If wr > 0 Then
                blchanges = True
                MsgBox("¡Se DISMINUYERON  (" & CStr(wr) & ") Precios de Venta 3!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
        ElseIf lblqueencontre.Text = "Disminuir % Precio 4" Then
            If Not IsNumeric(txtfilt1.Text) Then MsgBox("¡Debe definir un porcentaje de DISMINUCIÓN (%) Válido!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            If CDbl(txtfilt1.Text) < 0 Then MsgBox("¡El porcentaje no puede ser menor a cero!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            wr = CambiarPrecios(CDbl(txtfilt1.Text), 5, 0)
            If wr > 0 Then
                blchanges = True
                MsgBox("¡Se DISMINUYERON  (" & CStr(wr) & ") Precios de Venta 4!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
        ElseIf lblqueencontre.Text = "Disminuir % Precio 5" Then
            If Not IsNumeric(txtfilt1.Text) Then MsgBox("¡Debe definir un porcentaje de DISMINUCIÓN (%) Válido!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            If CDbl(txtfilt1.Text) < 0 Then MsgBox("¡El porcentaje no puede ser menor a cero!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            wr = CambiarPrecios(CDbl(txtfilt1.Text), 6, 0)
            If wr > 0 Then
                blchanges = True
                MsgBox("¡Se DISMINUYERON  (" & CStr(wr) & ") Precios de Venta 5!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
        ElseIf lblqueencontre.Text = "Establecer Todos los PVP" Then
            ' The set-price branches take a plain amount: numeric and not negative is all that is
            ' required, so 0.5 and 100000 both pass.
            If Not IsNumeric(txtfilt1.Text) Then MsgBox("¡Debe definir un Precio Válido!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            If CDbl(txtfilt1.Text) < 0 Then MsgBox("¡El Precio no puede ser menor a cero!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            ' EstablecePrecios uses the same target numbering as CambiarPrecios: 0 for all sale
            ' prices, 1 for invoice cost, 2 to 6 for Precio 1 to 5. The value is an amount, not a
            ' percentage, and zero is accepted.
            wr = EstablecePrecios(CDbl(txtfilt1.Text), 0)
            ' The success text repeats only the count, not the amount that was set.
            If wr > 0 Then
                blchanges = True
                MsgBox("¡Se establecieron  (" & CStr(wr) & ") Precios de Venta!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
        ElseIf lblqueencontre.Text = "Establecer Costo Factura" Then
            If Not IsNumeric(txtfilt1.Text) Then MsgBox("¡Debe definir un Precio Válido!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            If CDbl(txtfilt1.Text) < 0 Then MsgBox("¡El Precio no puede ser menor a cero!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            ' Target 1 sets the invoice cost, so its success message speaks of costs instead of
            ' sale prices.
            wr = EstablecePrecios(CDbl(txtfilt1.Text), 1)
            If wr > 0 Then
                blchanges = True
                MsgBox("¡Se establecieron  (" & CStr(wr) & ") Costos!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
        ElseIf lblqueencontre.Text = "Establecer Precio Venta 1" Then
            If Not IsNumeric(txtfilt1.Text) Then MsgBox("¡Debe definir un Precio Válido!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            If CDbl(txtfilt1.Text) < 0 Then MsgBox("¡El Precio no puede ser menor a cero!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            ' Precio Venta 1 is target 2, the same number CambiarPrecios uses for Precio 1, so the
            ' set and change modes of one price pass the same target.
            wr = EstablecePrecios(CDbl(txtfilt1.Text), 2)
            If wr > 0 Then
                blchanges = True
                MsgBox("¡Se establecieron  (" & CStr(wr) & ") Precios de Venta 1!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
        ElseIf lblqueencontre.Text = "Establecer Precio Venta 2" Then
            If Not IsNumeric(txtfilt1.Text) Then MsgBox("¡Debe definir un Precio Válido!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            If CDbl(txtfilt1.Text) < 0 Then MsgBox("¡El Precio no puede ser menor a cero!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            wr = EstablecePrecios(CDbl(txtfilt1.Text), 3)
            If wr > 0 Then
                blchanges = True
                MsgBox("¡Se establecieron  (" & CStr(wr) & ") Precios de Venta 2!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
        ElseIf lblqueencontre.Text = "Establecer Precio Venta 3" Then
            If Not IsNumeric(txtfilt1.Text) Then MsgBox("¡Debe definir un Precio Válido!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            If CDbl(txtfilt1.Text) < 0 Then MsgBox("¡El Precio no puede ser menor a cero!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            wr = EstablecePrecios(CDbl(txtfilt1.Text), 4)
            If wr > 0 Then
                blchanges = True
                MsgBox("¡Se establecieron  (" & CStr(wr) & ") Precios de Venta 3!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
        ElseIf lblqueencontre.Text = "Establecer Precio Venta 4" Then
            If Not IsNumeric(txtfilt1.Text) Then MsgBox("¡Debe definir un Precio Válido!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            If CDbl(txtfilt1.Text) < 0 Then MsgBox("¡El Precio no puede ser menor a cero!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            wr = EstablecePrecios(CDbl(txtfilt1.Text), 5)
            If wr > 0 Then
                blchanges = True
                MsgBox("¡Se establecieron  (" & CStr(wr) & ") Precios de Venta 4!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
        ElseIf lblqueencontre.Text = "Establecer Precio Venta 5" Then
            If Not IsNumeric(txtfilt1.Text) Then MsgBox("¡Debe definir un Precio Válido!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            If CDbl(txtfilt1.Text) < 0 Then MsgBox("¡El Precio no puede ser menor a cero!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            ' Precio Venta 5 uses target 6, the same mapping as the increase and decrease
            ' branches.
            wr = EstablecePrecios(CDbl(txtfilt1.Text), 6)
            If wr > 0 Then
                blchanges = True
                MsgBox("¡Se establecieron  (" & CStr(wr) & ") Precios de Venta 5!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
        ElseIf lblqueencontre.Text = "Define Moneda A" Then
            ' The three currency operations pass Mone, Monex1 or Monex2 as text. They read no
            ' input box.
            wr = ReemplazarMoneda(Mone.ToString)
            ' The success message names the same currency value that was passed to
            ' ReemplazarMoneda, so the user sees which one was applied.
            If wr > 0 Then
                blchanges = True
                MsgBox("¡Se establecieron  (" & CStr(wr) & ") Cambios de Moneda " & Mone.ToString & "!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
        ElseIf lblqueencontre.Text = "Define Moneda B" Then
            wr = ReemplazarMoneda(Monex1.ToString)
            If wr > 0 Then
                blchanges = True
                MsgBox("¡Se establecieron  (" & CStr(wr) & ") Cambios de Moneda " & Monex1.ToString & "!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
        ElseIf lblqueencontre.Text = "Define Moneda C" Then
            ' Monex2 is used only by this branch in the handler.
            wr = ReemplazarMoneda(Monex2.ToString)
            If wr > 0 Then
                blchanges = True
                MsgBox("¡Se establecieron  (" & CStr(wr) & ") Cambios de Moneda " & Monex2.ToString & "!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
        ElseIf lblqueencontre.Text = "Define EXT Agotada" Then
            ' Any non-negative quantity is accepted. Fractions such as 2.5 pass, since the value
            ' is converted with CDbl.
            If Not IsNumeric(txtfilt1.Text) Then MsgBox("¡Debe definir una cantidad Válida!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            ' Zero passes this check and is sent as 0; only negatives are refused.
            If CDbl(txtfilt1.Text) < 0 Then MsgBox("¡La cantidad no puede ser menor a cero!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            ' ExTAgotada receives the quantity as a Double, and its count is reported as the
            ' number of exhausted stock definitions.
            wr = ExTAgotada(CDbl(txtfilt1.Text))
            If wr > 0 Then
                blchanges = True
                MsgBox("¡Se definieron  (" & CStr(wr) & ") existencias agotadas!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
        ElseIf lblqueencontre.Text = "Definir % Gana Precio 1" Then
            ' Profit percentages have no ceiling here, so 250 passes; only non-numeric and
            ' negative input is refused.
            If Not IsNumeric(txtfilt1.Text) Then MsgBox("¡Debe incluir un porcentaje de ganancia Válido!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            ' Negatives are refused in the five "Definir % Gana" branches, while the add-to-profit
            ' branch at the end of the chain does not test the sign.
            If CDbl(txtfilt1.Text) < 0 Then MsgBox("¡La cantidad no puede ser menor a cero!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            ' PorcentGanancia numbers prices from 0, so Precio 1 is 0 and Precio 5 is 4. That is
            ' one less than the price number, whereas CambiarPrecios and EstablecePrecios use the
            ' price number plus one.
            wr = PorcentGanancia(CDbl(txtfilt1.Text), 0)
            If wr > 0 Then
                blchanges = True
                MsgBox("¡Se definieron  (" & CStr(wr) & ") porcentajes de ganancia!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
        ElseIf lblqueencontre.Text = "Definir % Gana Precio 2" Then
            If Not IsNumeric(txtfilt1.Text) Then MsgBox("¡Debe incluir un porcentaje de ganancia Válido!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            If CDbl(txtfilt1.Text) < 0 Then MsgBox("¡La cantidad no puede ser menor a cero!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            ' Precio 2 is index 1 here but target 3 in the increase branches: the same price, with
            ' numbers two apart.
            wr = PorcentGanancia(CDbl(txtfilt1.Text), 1)
            If wr > 0 Then
                blchanges = True
                MsgBox("¡Se definieron  (" & CStr(wr) & ") porcentajes de ganancia!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
        ElseIf lblqueencontre.Text = "Definir % Gana Precio 3" Then
            If Not IsNumeric(txtfilt1.Text) Then MsgBox("¡Debe incluir un porcentaje de ganancia Válido!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            If CDbl(txtfilt1.Text) < 0 Then MsgBox("¡La cantidad no puede ser menor a cero!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            ' Precio 3 passes index 2, and in CambiarPrecios the same number 2 means Precio 1, so
            ' copying a call between the two helpers shifts the price by two.
            wr = PorcentGanancia(CDbl(txtfilt1.Text), 2)
            If wr > 0 Then
                blchanges = True
                MsgBox("¡Se definieron  (" & CStr(wr) & ") porcentajes de ganancia!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
        ElseIf lblqueencontre.Text = "Definir % Gana Precio 4" Then
            If Not IsNumeric(txtfilt1.Text) Then MsgBox("¡Debe incluir un porcentaje de ganancia Válido!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            If CDbl(txtfilt1.Text) < 0 Then MsgBox("¡La cantidad no puede ser menor a cero!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            wr = PorcentGanancia(CDbl(txtfilt1.Text), 3)
            If wr > 0 Then
                blchanges = True
                MsgBox("¡Se definieron  (" & CStr(wr) & ") porcentajes de ganancia!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
        ElseIf lblqueencontre.Text = "Definir % Gana Precio 5" Then
            If Not IsNumeric(txtfilt1.Text) Then MsgBox("¡Debe incluir un porcentaje de ganancia Válido!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            If CDbl(txtfilt1.Text) < 0 Then MsgBox("¡La cantidad no puede ser menor a cero!", MsgBoxStyle.Exclamation, "Dato o tipo incorrecto") : Exit Sub
            ' Precio 5 is index 4, the highest index this handler passes to PorcentGanancia.
            wr = PorcentGanancia(CDbl(txtfilt1.Text), 4)
            If wr > 0 Then
                blchanges = True
                MsgBox("¡Se definieron  (" & CStr(wr) & ") porcentajes de ganancia!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
        ElseIf lblqueencontre.Text = "Quitar Decimeles PVP" Then
            ' No input is read or validated, so the count from QuitarDecimales alone decides
            ' success, as it does for the next two operations.
            wr = QuitarDecimales()
            If wr > 0 Then
                blchanges = True
                MsgBox("¡Se quitaron  (" & CStr(wr) & ") decimales a los precios de venta!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
        ElseIf lblqueencontre.Text = "Corregir % Gana Todos" Then
            ' Called with no arguments; its one count is reported as profits and costs adjusted
            ' together.
            wr = AjustaryFixGanancias()
            If wr > 0 Then
                blchanges = True
                MsgBox("¡Se Ajustaron  (" & CStr(wr) & ") Ganancias y Costos!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
        ElseIf lblqueencontre.Text = "AjustarCostoSalida" Then
            ' Also called with no arguments; the message reports output costs and historic costs
            ' adjusted from a single count.
            wr = AjustarCostosSalidas()
            If wr > 0 Then
                blchanges = True
                MsgBox("¡Se Ajustaron  (" & CStr(wr) & ") Costos de Salidas y Costos Historicos!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
        ElseIf lblqueencontre.Text = "Eliminar productos" Then
            ' Takes no input; the count it returns is reported as products marked for deletion.
            wr = VerificarProductosSinMovimiento()
            If wr > 0 Then
                ' The flag is set when products were marked and cleared when none were. A flag
                ' left over from an earlier run that marked products therefore does not survive a
                ' run that marks none.
                blchanges = True : sliminarproduct = True
                ' This handler only sets sliminarproduct and reports the count; it performs no
                ' deletion itself.
                MsgBox("¡Se Marcaron  (" & CStr(wr) & ") Productos para ser eliminados!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                sliminarproduct = False
                MsgBox("¡No existen actualmente productos sin movimientos!", MsgBoxStyle.Exclamation, "¡No se realizaron las marcas!")
            End If
        ElseIf lblqueencontre.Text = "AjustarCostosNoMigrados" Then
            ' This uses Monex1, the same currency as "Define Moneda B", but passes it to
            ' ReemplazarMonedaensoloCostos instead of ReemplazarMoneda.
            wr = ReemplazarMonedaensoloCostos(Monex1.ToString)
            ' The success text names Monex1 as the currency the costs were adjusted to.
            If wr > 0 Then
                blchanges = True
                MsgBox("¡Se Ajustaron  (" & CStr(wr) & ") Costos a la Moneda " & Monex1.ToString & "!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
        ElseIf lblqueencontre.Text = "Cambiar Unidad de Medida" Then
            ' The same quote stripping as the word replacement, done before the empty check.
            txtfilt2.Text = Replace(Replace(txtfilt2.Text, "'", ""), """", "")
            ' Unlike txtfilt2, the unit to find keeps any quotes, since only the replacement box
            ' is stripped.
            If txtfilt1.Text = "" Then MsgBox("¡Debe definir la Unidad de Medida a buscar!", MsgBoxStyle.Exclamation, "Falta la  Unidad de Medida a Buscar") : Exit Sub
            ' The empty checks run search first, then replacement, so with both boxes empty only
            ' the search message appears.
            If txtfilt2.Text = "" Then MsgBox("¡Debe definir la  Unidad de Medida a reemplazar!", MsgBoxStyle.Exclamation, "Falta la  Unidad de Medida a Reemplazar") : Exit Sub
            ' The new unit must pass chequeaTipos before ReemplazaCampo is called. The unit being
            ' searched for is not checked.
            If Not chequeaTipos(txtfilt2.Text) Then MsgBox("¡La unidad de medida a reemplazar no está registrada en el sistema de Medidas!", MsgBoxStyle.Exclamation, "Unidad de Medida no registrada") : Exit Sub
            ' The search unit and the registered new unit are passed with the fixed 20; the
            ' general word replacement calls Reemplazalos with no such number.
            wr = ReemplazaCampo(txtfilt1.Text, txtfilt2.Text, 20)
            If wr > 0 Then
                blchanges = True
                MsgBox("¡Se realizaron  (" & CStr(wr) & ") reemplazos!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                ' The not-found message echoes the unit searched for, as typed.
                MsgBox("¡No se encontró la Unidad de Medida (" & txtfilt1.Text & ")!", MsgBoxStyle.Exclamation, "¡No se encontraron coincidencias!")
            End If
        ElseIf lblqueencontre.Text = "AjustarCostoentre" Then
            ' The empty check comes first so blank input gets its own message. Zero is then
            ' refused because this value is passed on as the divisor.
            If txtfilt1.Text = "" Then MsgBox("¡Debe definir el monto valor a dividir (por ejemplo 1.000.000)!", MsgBoxStyle.Exclamation, "Falta el monto valor divisor") : Exit Sub
            ' Blank text was caught just above, so this message appears only for non-empty text
            ' that IsNumeric refuses.
            If Not IsNumeric(txtfilt1.Text) Then MsgBox("¡Debe definir un monto valor numerico y superior a Cero!", MsgBoxStyle.Exclamation, "Monto valor divisor incorrecto") : Exit Sub
            ' With zero and negatives refused, AjustarCostosporDivisor never receives a zero
            ' divisor from this handler.
            If CDbl(txtfilt1.Text) <= 0 Then MsgBox("¡Debe definir un monto valor numerico superior a Cero!", MsgBoxStyle.Exclamation, "Monto valor divisor incorrecto") : Exit Sub
            ' AjustarCostosporDivisor counts only ticked rows whose new cost stays above zero, so
            ' a selection made only of rows with an empty cost returns 0 and shows the no-change
            ' message.
            wr = AjustarCostosporDivisor(CDbl(txtfilt1.Text))
            If wr > 0 Then
                blchanges = True
                MsgBox("¡Se realizaron  (" & CStr(wr) & ") reemplazos!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                ' This branch uses its own no-change wording instead of the shared failure text.
                MsgBox("¡No se realizó ningún cambio solicitado!", MsgBoxStyle.Exclamation, "No se realizó ningún cambio")
            End If
        ElseIf lblqueencontre.Text = "Precio Igual a Precio X" Then
            ' Both inputs must be numeric and exactly one character long, and the range checks
            ' that follow narrow them further. Anything that passes all eight checks has a Val
            ' from 1 to 5, so CShort only ever receives 1 to 5.
            If Not IsNumeric(txtfilt1.Text) Then MsgBox("¡Debe definir el numero de Precio a Igualar, por ejemplo: 1 (esto equivaldria a precio 1)!", MsgBoxStyle.Exclamation, "No ha definido el numero del precio a igualar") : Exit Sub
            If Not IsNumeric(txtfilt2.Text) Then MsgBox("¡Debe definir el numero de Precio de Reemplazo, por ejemplo: 2 (esto equivaldria a reemplazar el precio X por este precio)!", MsgBoxStyle.Exclamation, "No ha definido el numero del precio a igualar") : Exit Sub
            ' Length is tested before range, so "12" gets the single-digit message, not the 1-to-5
            ' one.
            If Not Len(txtfilt1.Text) = 1 Then MsgBox("¡El Precio a Igualar debe ser representado con un solo digito, por ejemplo: 1 (esto equivaldria a precio 1)!", MsgBoxStyle.Exclamation, "Debe definir un solo digito numérico") : Exit Sub
            If Not Len(txtfilt2.Text) = 1 Then MsgBox("¡El Precio de reemplazo debe ser representado con un solo digito, por ejemplo: 2 (esto equivaldria a precio 2)!", MsgBoxStyle.Exclamation, "Debe definir un solo digito numérico") : Exit Sub
            ' For example, "7" stops here, while "0" passes this check but stops at the lower
            ' bound two lines below.
            If Val(txtfilt1.Text) > 5 Then MsgBox("¡El Precio a Igualar debe ser representado con un solo digito entre 1 y 5, por ejemplo: 1 (esto equivaldria a precio 1)!", MsgBoxStyle.Exclamation, "Debe definir un solo digito numérico") : Exit Sub
            ' Each number is bounded on its own, so "5" and "1" pass in either order.
            If Val(txtfilt2.Text) > 5 Then MsgBox("¡El Precio de reemplazo debe ser representado con un solo digito entre 1 y 5, por ejemplo: 2 (esto equivaldria a precio 2)!", MsgBoxStyle.Exclamation, "Debe definir un solo digito numérico") : Exit Sub
            If Val(txtfilt1.Text) < 1 Then MsgBox("¡El Precio a Igualar debe ser representado con un solo digito entre 1 y 5, por ejemplo: 1 (esto equivaldria a precio 1)!", MsgBoxStyle.Exclamation, "Debe definir un solo digito numérico entre 1 y 5") : Exit Sub
            If Val(txtfilt2.Text) < 1 Then MsgBox("¡El Precio de reemplazo debe ser representado con un solo digito entre 1 y 5, por ejemplo: 2 (esto equivaldria a precio 2)!", MsgBoxStyle.Exclamation, "Debe definir un solo digito numérico entre 1 y 5") : Exit Sub
            ' Equal numbers are refused, so the two price numbers passed on always differ.
            If Val(txtfilt1.Text) = Val(txtfilt2.Text) Then MsgBox("¿En serio? Te diste cuenta que quieres igualar el Precio" & CStr(Val(txtfilt1.Text)) & " con el mismo Precio" & CStr(Val(txtfilt2.Text)) & "!", MsgBoxStyle.Exclamation, "No puedes igualar el precio" & CStr(Val(txtfilt1.Text)) & " consigo mismo") : Exit Sub
            ' The first argument is the price to be equalled and the second is its replacement.
            ' For example, "1" and "2" call IgualaLosPrecios(1, 2) and report "reemplazos de
            ' Precio1 por Precio2".
            wr = IgualaLosPrecios(CShort(Val(txtfilt1.Text)), CShort(Val(txtfilt2.Text)))
            ' IgualaLosPrecios counts every ticked row whatever the tiers hold, so a positive
            ' count here means at least one row was ticked.
            If wr > 0 Then
                blchanges = True
                ' The first number is the tier overwritten and the second its source, matching
                ' IgualaLosPrecios, which writes the Epr2 tier into the Epr1 tier.
                MsgBox("¡Se realizaron  (" & CStr(wr) & ") reemplazos de Precio" & CStr(Val(txtfilt1.Text)) & " por Precio" & CStr(Val(txtfilt2.Text)) & "!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                ' Because every ticked row is counted, this branch is reached when no row was
                ' ticked.
                MsgBox("¡No se encontró el Precio" & txtfilt1.Text & ")!", MsgBoxStyle.Exclamation, "¡No se encontraron coincidencias!")
            End If
        ElseIf lblqueencontre.Text = "Aumentar monto a % de Ganancia - todos los precios" Then
            ' Only IsNumeric is checked, so a negative amount such as -5 reaches PorcentGanancia.
            If Not IsNumeric(txtfilt1.Text) Then MsgBox("¡Debe definir un monto valor válido a sumar al porcentaje (%) de ganancia!", MsgBoxStyle.Exclamation, "Dato o valor incorrecto") : Exit Sub
            ' This passes index 0 with True as the third argument. Only the True flag sets it
            ' apart from "Definir % Gana Precio 1", which passes the same 0. Only IsNumeric is
            ' checked here.
            wr = PorcentGanancia(CDbl(txtfilt1.Text), 0, True)
            If wr > 0 Then
                blchanges = True
                MsgBox("¡Se realizaron  (" & CStr(wr) & ") sobre la misma Ganancia!", MsgBoxStyle.Information, "¡Proceso preparado!")
            Else
                MsgBox("¡No se realizó el proceso solicitado", MsgBoxStyle.Exclamation, "¡No se realizaron cambios!")
            End If
        End If
        ' blchanges is set only inside a branch whose helper returned a positive count. Every
        ' validation failure leaves through Exit Sub before this point, so lblresultado keeps its
        ' previous text. "Falló" appears only after a run that changed nothing, or when the label
        ' text matched no branch.
        If blchanges Then
            ' limpiarLocal, the same call each menu handler makes before it sets up a mode, runs
            ' only after a change. After a failure this method leaves lblqueencontre as it was.
            limpiarLocal()
            lblresultado.Text = "Ok"
            ' tlapplic is enabled only after at least one row changed. tlcheck is disabled here
            ' and nothing in this method enables it again.
            tlcheck.Enabled = False
            tlapplic.Enabled = True
        Else
            ' tlcheck stays enabled on this path, so the user can correct the input or selection
            ' and click again.
            lblresultado.Text = "Falló"
        End If

    End Sub

End Class
