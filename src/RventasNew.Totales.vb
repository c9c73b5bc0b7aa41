' Computes the totals for the RventasNew sales report from the rows already loaded in the Db1
' grid, and handles clicks and keys on that grid. Sumar_R1 first calls LocalClear to blank every
' title and value label. It then makes one pass over the rows, adding to per-document-type sums
' and coloring rows as it goes. Last, it fills two label panels, where several later values are
' computed by reading back the text of earlier labels, so those assignments must keep their order.
' The grid handlers store the current row index in Slrow1 and pass double-clicks and Enter presses
' to Proceder.
Imports MySql.Data.MySqlClient
Imports System.IO.File
Imports System.Drawing.Printing

Partial Public Class RventasNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Walks every row of Db1 and picks the totals by the document type in column 1. It fills the
    ''' lt/lte panel with tax bases and taxes, and the LblTit/LblCampo panel with money totals. Any
    ''' exception ends the pass inside the Catch, which shows its message to the user.
    ''' </summary>
    Public Sub Sumar_R1()
        Try
            ' Blanking the labels first means a failure partway through leaves empty labels rather
            ' than figures from an earlier pass.
            LocalClear()
            ' All accumulators start at zero by declaration. Ala, Alb and Alc hold the six
            ' tax-base buckets (indexes 0 to 5) for invoices, debit notes and credit notes
            ' respectively.
            Dim I As Integer
            'Transacciones
            Dim He1, Hs1, Nc1, Da1, AI1, Dst1, Co1, Cr1, Cb1, Pa1, Dv1, Dev1, DevE1, Sal1, De1, Bs1 As Double
            'Impuestos
            Dim Ala(6), Alb(6), Alc(6), TBIga, TIga, BIdsc, Dscto, IVAr, Idg1, BIigtf1 As Double
            ' Cntt counts FCT, NDB and NCD rows. Cntk counts rows with a positive column 34. Cntj1
            ' is the net count of documents with an IGTF base. Cnti counts ADM rows, Cnte counts
            ' NTE rows, and Cntd counts COB and PAG rows together.
            Dim Cntt, Cntk, Cntd, Cntj1, Cnti, Cnte As Integer
            Dim RegA1 As Integer
            'Contar N.Entrega y Descuentos
            Cnte = 0
            Cntd = 0
            Dscto = 0
            RegA1 = 0
            For I = 0 To Db1.Rows.Count - 1
                ' Non-numeric cells in these columns are overwritten with 0 in the grid itself.
                ' This lets the later CDbl calls and implicit Double conversions on them run
                ' without a conversion exception.
                If Not IsNumeric(Db1.Item(8, I).Value) Then Db1.Item(8, I).Value = 0
                If Not IsNumeric(Db1.Item(18, I).Value) Then Db1.Item(18, I).Value = 0
                Dim BIig1 As Double = Db1.Item(8, I).Value
                Dim BIex1 As Double = Db1.Item(18, I).Value
                If Not IsNumeric(Db1.Item(15, I).Value) Then Db1.Item(15, I).Value = 0
                If Not IsNumeric(Db1.Item(11, I).Value) Then Db1.Item(11, I).Value = 0
                If Not IsNumeric(Db1.Item(12, I).Value) Then Db1.Item(12, I).Value = 0
                If Not IsNumeric(Db1.Item(13, I).Value) Then Db1.Item(13, I).Value = 0
                If Not IsNumeric(Db1.Item(14, I).Value) Then Db1.Item(14, I).Value = 0
                If Not IsNumeric(Db1.Item(22, I).Value) Then Db1.Item(22, I).Value = 0
                If Not IsNumeric(Db1.Item(32, I).Value) Then Db1.Item(32, I).Value = 0
                If Not IsNumeric(Db1.Item(35, I).Value) Then Db1.Item(35, I).Value = 0

                ' Each invoice adds columns 15, 11, 12, 13, 14 and 32 into buckets 0 to 5, and
                ' their sum becomes the invoice's gross amount. Example: column 15 = 100 and
                ' column 11 = 1000, with the rest 0, adds 1100 to He1.
                If Db1.Item(1, I).Value = "FCT" Then
                    Dim ind As Double = 0
                    Dim tind As Double = 0
                    ind = Db1.Item(15, I).Value : Ala(0) += ind : tind += ind
                    ind = Db1.Item(11, I).Value : Ala(1) += ind : tind += ind
                    ind = Db1.Item(12, I).Value : Ala(2) += ind : tind += ind
                    ind = Db1.Item(13, I).Value : Ala(3) += ind : tind += ind
                    ind = Db1.Item(14, I).Value : Ala(4) += ind : tind += ind
                    ind = Db1.Item(32, I).Value : Ala(5) += ind : tind += ind
                    He1 += tind
                    Cntt += 1
                    ' Column 7 splits the base in column 8 into cash (CONTADO) and credit totals.
                    ' Any other text, including an empty value, counts as credit.
                    If Db1.Item(7, I).Value = "CONTADO" Then Co1 += BIig1 Else Cr1 += BIig1
                    ' A row with column 29 = 1 is added to the documents-without-income total and
                    ' shaded grey. Its column 18 amount is left out of the Dst1 cost total.
                    If Val(Db1.Item(29, I).Value) = 1 Then
                        Dev1 += BIig1
                        ColorearUnaLinea(Db1, I, Color.LightGray)
                    Else
                        Dst1 += BIex1
                    End If
                    ' Column 35 is the IGTF base. Each invoice with a positive base adds one to
                    ' the count and adds the amount to the base total.
                    If CDbl(Db1.Item(35, I).Value) > 0 Then Cntj1 += 1 : BIigtf1 += CDbl(Db1.Item(35, I).Value)
                    If IsNumeric(Db1.Item(22, I).Value) Then BIdsc += CDbl(Db1.Item(22, I).Value)
                End If
                If Db1.Item(1, I).Value = "NDB" Then
                    Dim ind As Double = 0
                    Dim tind As Double = 0
                    ind = Db1.Item(15, I).Value : Alb(0) += ind : tind += ind
                    ind = Db1.Item(11, I).Value : Alb(1) += ind : tind += ind
                    ind = Db1.Item(12, I).Value : Alb(2) += ind : tind += ind
                    ind = Db1.Item(13, I).Value : Alb(3) += ind : tind += ind
                    ind = Db1.Item(14, I).Value : Alb(4) += ind : tind += ind
                    ind = Db1.Item(32, I).Value : Alb(5) += ind : tind += ind
                    Hs1 += tind
                    Cntt += 1
                    If CDbl(Db1.Item(35, I).Value) > 0 Then Cntj1 += 1 : BIigtf1 += CDbl(Db1.Item(35, I).Value)
                    If IsNumeric(Db1.Item(22, I).Value) Then BIdsc += CDbl(Db1.Item(22, I).Value)
                End If
                ' Credit notes take absolute values, so they reduce the net buckets and the cost
                ' total whether their amounts are stored as positive or negative.
                If Db1.Item(1, I).Value = "NCD" Then
                    Dim ind As Double = 0
                    Dim tind As Double = 0
                    ind = Math.Abs(CDbl(Db1.Item(15, I).Value)) : Alc(0) += ind : tind += ind
                    ind = Math.Abs(CDbl(Db1.Item(11, I).Value)) : Alc(1) += ind : tind += ind
                    ind = Math.Abs(CDbl(Db1.Item(12, I).Value)) : Alc(2) += ind : tind += ind
                    ind = Math.Abs(CDbl(Db1.Item(13, I).Value)) : Alc(3) += ind : tind += ind
                    ind = Math.Abs(CDbl(Db1.Item(14, I).Value)) : Alc(4) += ind : tind += ind
                    ind = Math.Abs(CDbl(Db1.Item(32, I).Value)) : Alc(5) += ind : tind += ind
                    Nc1 += tind
                    Cntt += 1
                    ColorearUnaLinea(Db1, I, Color.LightPink)
                    Dst1 -= Math.Abs(BIex1)
                    Dim ind2 As Double = Math.Abs(CDbl(Db1.Item(35, I).Value))
                    ' A credit note with an IGTF base takes one document off the count and its
                    ' base off the total, so Cntj1 and BIigtf1 are net figures and can go below
                    ' zero.
                    If ind2 > 0 Then Cntj1 -= 1 : BIigtf1 -= ind2
                    If IsNumeric(Db1.Item(22, I).Value) Then BIdsc += CDbl(Db1.Item(22, I).Value)
                End If
                If Db1.Item(1, I).Value = "NTE" Then
                    ' The delivery-note total is the column 8 base minus the column 22 discount.
                    ' Example: base 500 and discount 20 adds 480. Column 22 was already forced to
                    ' a number above.
                    AI1 += BIig1 - CDbl(Db1.Item(22, I).Value)
                    Cnte += 1
                    If Db1.Item(7, I).Value = "CONTADO" Then De1 += BIig1 Else Bs1 += BIig1
                    If Val(Db1.Item(29, I).Value) = 1 Then
                        DevE1 += BIig1
                        ColorearUnaLinea(Db1, I, Color.LightGray)
                    Else
                        Dst1 += BIex1
                    End If
                    If IsNumeric(Db1.Item(22, I).Value) Then Dscto += CDbl(Db1.Item(22, I).Value)
                End If
                ' Collections and other payments both raise Cntd, so the single counter covers
                ' both kinds.
                If Db1.Item(1, I).Value = "COB" Then
                    Cb1 += BIig1
                    ColorearUnaLinea(Db1, I, Color.LightBlue)
                    Cntd += 1
                End If
                If Db1.Item(1, I).Value = "PAG" Then
                    Pa1 += BIig1
                    ColorearUnaLinea(Db1, I, Color.LightSeaGreen)
                    Cntd += 1
                End If
                ' ADM amounts are added as absolute values, so outgoing rows always increase the
                ' Salidas total.
                If Db1.Item(1, I).Value = "ADM" Then
                    Sal1 += Math.Abs(BIig1)
                    ColorearUnaLinea(Db1, I, Color.LightSalmon)
                    Cnti += 1
                End If

                ' These five columns are added for every row, whatever its document type, but only
                ' when the cell holds a number.
                If IsNumeric(Db1.Item(19, I).Value) Then Da1 += CDbl(Db1.Item(19, I).Value)
                If IsNumeric(Db1.Item(21, I).Value) Then IVAr += CDbl(Db1.Item(21, I).Value)
                If IsNumeric(Db1.Item(23, I).Value) Then TIga += CDbl(Db1.Item(23, I).Value)
                If IsNumeric(Db1.Item(24, I).Value) Then Dv1 += CDbl(Db1.Item(24, I).Value)
                If IsNumeric(Db1.Item(34, I).Value) Then
                    If CDbl(Db1.Item(34, I).Value) > 0 Then Cntk += 1
                    Idg1 += CDbl(Db1.Item(34, I).Value)
                End If

                ' DSt is a String, so the Item(String, Integer) overload is used and the column is
                ' looked up by its name "36" or "37", not by position. Rows whose value there is
                ' not "OK" are counted and shaded.
                Dim DSt As String = "36"
                If MyOwnCode = CodigoVersion.Repuestos Or MyOwnCode = CodigoVersion.ARepuestos Then DSt = "37"
                If Db1.Item(DSt, I).Value.Equals("OK") = False Then
                    RegA1 += 1
                    ColorearUnaLinea(Db1, I, Color.PaleVioletRed)
                End If
            Next

            lt1.Text = "Documentos fiscales"
            lte1.Text = Cntt
            lt2.Text = "Total Exento"
            ' Each net bucket is invoices plus debit notes minus credit notes. Example: 1000 + 50
            ' - 200 gives 850.
            lte2.Text = My_Formati(Ala(0) + Alb(0) - Alc(0), decTot, 1)
            lt3.Text = "Total B.I. " & Iva1 & " %"
            lte3.Text = My_Formati(Ala(1) + Alb(1) - Alc(1), decTot, 1)
            lt4.Text = "T." & IVApais.ToString & " " & Iva1 & " %"
            ' The tax is computed from the formatted text of lte3, converted back to a number and
            ' multiplied by the rate formatted as "00.00". Example: 850 at a rate of 16 gives 136.
            ' This depends on My_Formati's text converting back to a number.
            lte4.Text = My_Formati(lte3.Text * Format(Iva1, "00.00") / 100, decTot, 1)
            lt5.Text = "Total B.I. " & Iva2 & " %"
            lte5.Text = My_Formati(Ala(2) + Alb(2) - Alc(2), decTot, 1)
            lt6.Text = "T." & IVApais.ToString & " " & Iva2 & " %"
            lte6.Text = My_Formati(lte5.Text * Format(Iva2, "00.00") / 100, decTot, 1)
            lt7.Text = "Total B.I. " & Iva3 & " %"
            lte7.Text = My_Formati(Ala(3) + Alb(3) - Alc(3), decTot, 1)
            lt8.Text = "T." & IVApais.ToString & " " & Iva3 & " %"
            lte8.Text = My_Formati(lte7.Text * Format(Iva3, "00.00") / 100, decTot, 1)
            lt9.Text = "Total B.I. " & 0 & " %"
            lte9.Text = My_Formati(Ala(4) + Alb(4) - Alc(4), decTot, 1)
            lt10.Text = "T." & IVApais.ToString & " " & 0 & " %"
            ' The fifth bucket uses a fixed rate of 0, so its tax label always shows a formatted
            ' zero.
            lte10.Text = My_Formati(lte9.Text * Format(0, "00.00") / 100, decTot, 1)
            lt11.Text = "T." & IVApais.ToString & " Retenido"
            lte11.Text = My_Formati(IVAr, decTot, 1)
            lte11.ForeColor = Color.Red
            lt12.Text = "Total B.I. " & DevTaxNameSTR(5) & " %"
            lte12.Text = My_Formati(Ala(5) + Alb(5) - Alc(5), decTot, 1)
            lt13.Text = "Total B.I. IGTF"
            lte13.Text = My_Formati(BIigtf1, decTot, 1)
            lte13.ForeColor = Color.Gray
            lt14.Text = "Documentos con IGTF"
            lte14.Text = My_Formati(Cntj1, 0, 1)
            lte14.ForeColor = Color.Gray
            Dim dbltimgtf As Double = 0
            ' IGTF is a flat 0.03 of the net base, and only when that base is positive. Example: a
            ' base of 500 gives 15.
            If BIigtf1 > 0 Then dbltimgtf = BIigtf1 * 0.03
            lt15.Text = "Total IGTF " & Lblmoneda.Text
            lte15.Text = My_Formati(dbltimgtf, decTot, 1)
            ' Both totals are rebuilt from the label texts written above, so they match what is
            ' displayed rather than the raw sums.
            Dim TotFct As Double = My_Formati(CDbl(lte2.Text) + CDbl(lte3.Text) + CDbl(lte5.Text) + CDbl(lte7.Text) + CDbl(lte9.Text) + CDbl(lte12.Text), decTot, 0)
            Dim TotIva As Double = My_Formati(CDbl(lte4.Text) + CDbl(lte6.Text) + CDbl(lte8.Text) + CDbl(lte10.Text), decTot, 0)
            lt16.Text = "Total Documentos " & Lblmoneda.Text
            lte16.Text = My_Formati(TotFct + TotIva + dbltimgtf, decTot, 1)


            LblTit1.Text = "Tot Bruto facturado " & Lblmoneda.Text
            LblCampo1.Text = My_Formati(He1, decTot, 1)
            LblTit2.Text = "Tot Bruto N.Débito " & Lblmoneda.Text
            LblCampo2.Text = My_Formati(Hs1, decTot, 1)
            LblTit3.Text = "Tot Bruto N.Crédit " & Lblmoneda.Text
            LblCampo3.Text = My_Formati(Nc1, decTot, 1)
            LblTit4.Text = "Total N.Entrega " & Lblmoneda.Text
            LblCampo4.Text = My_Formati(AI1, decTot, 1)
            ' The Tag properties carry document counts next to the amounts, for use by other code
            ' that reads these labels.
            LblCampo4.Tag = Cnte
            LblTit5.Text = "Tot Ingreso Cobros " & Lblmoneda.Text
            LblCampo5.Text = My_Formati(Cb1, decTot, 1)
            LblCampo5.Tag = Cntd
            LblTit6.Text = "Tot Ingreso Otros " & Lblmoneda.Text
            LblCampo6.Text = My_Formati(Pa1, decTot, 1)
            LblCampo6.Tag = Cntd
            LblTit7.Text = "Total Salidas " & Lblmoneda.Text
            LblCampo7.Text = My_Formati(Sal1, decTot, 1)
            LblCampo7.Tag = Cnti
            LblTit8.Text = "Documentos sin ingreso " & Lblmoneda.Text
            LblCampo8.Text = My_Formati(Dev1 + DevE1, decTot, 1)
            LblTit9.Text = "Tot Facturas Contado " & Lblmoneda.Text
            LblCampo9.Text = My_Formati(Co1, decTot, 1)
            LblTit10.Text = "Tot Facturas Crédito " & Lblmoneda.Text
            LblCampo10.Text = My_Formati(Cr1, decTot, 1)
            LblTit11.Text = "Tot N.Entrega Contado " & Lblmoneda.Text
            LblCampo11.Text = My_Formati(De1, decTot, 1)
            LblTit12.Text = "Tot N.Entrega Crédito " & Lblmoneda.Text
            LblCampo12.Text = My_Formati(Bs1, decTot, 1)
            LblTit13.Text = "Total Costos Salidas " & Lblmoneda.Text
            LblCampo13.Text = My_Formati(Dst1, decTot, 1)
            LblTit14.Text = "Tot Retiro Efectivo " & Lblmoneda.Text
            LblCampo14.Text = My_Formati(TIga, decTot, 1)
            ' This is the same sum as TotIva but without the second rounding through My_Formati.
            Dim TotIVACau As Double = CDbl(lte4.Text) + CDbl(lte6.Text) + CDbl(lte8.Text) + CDbl(lte10.Text)
            LblTit15.Text = "Total " & IVApais.ToString & " Causado " & Lblmoneda.Text
            LblCampo15.Text = My_Formati(TotIVACau, decTot, 1)
            LblTit16.Text = "Total " & IVApais.ToString & " Retenido " & Lblmoneda.Text
            LblCampo16.Text = My_Formati(IVAr, decTot, 1)
            Dim dbltimgtf2 As Double = 0
            If BIigtf1 > 0 Then dbltimgtf2 = BIigtf1 * 0.03
            LblTit17.Text = "Total IGTF Percibido " & Lblmoneda.Text
            LblCampo17.Text = My_Formati(dbltimgtf2, decTot, 1)

            LblTit18.Text = "Docs. con Descuento "
            LblCampo18.Text = My_Formati(Cntk, 0, 1)
            LblTit19.Text = "Total Descuentos " & Lblmoneda.Text
            LblCampo19.Text = My_Formati(Idg1, decTot, 1)

            ' Utilidad adds the gross invoices, the tax charged, the net delivery notes and the
            ' IGTF, and subtracts the credit notes. The label below then subtracts costs, tax and
            ' documents without income. Example: He1 1000, tax 160, AI1 200, IGTF 0, Nc1 100 gives
            ' 1260. With Dst1 300 and Dev1 0, the label shows 1260 - 300 - 160 = 800.
            Dim Utilidad As Double = He1 + TotIVACau + AI1 + dbltimgtf2 - Nc1
            LblTit20.Text = "Total Utilidad " & Lblmoneda.Text
            LblCampo20.Text = My_Formati(Utilidad - Dst1 - (TotIVACau + Dev1), decTot, 1)

            ' Only these versions get titles for fields 21 and 22. The values are filled for every
            ' version, so other versions show amounts under blank titles.
            If MyOwnCode = CodigoVersion.Repuestos Or MyOwnCode = CodigoVersion.ARepuestos Then
                LblTit21.Text = "Total Propinas " & Lblmoneda.Text
                LblTit22.Text = "Total Servicios " & Lblmoneda.Text
            End If
            LblCampo21.Text = My_Formati(Dv1, decTot, 1)
            LblCampo22.Text = My_Formati(BIdsc + Dscto, decTot, 1)
            LblTit24.Text = "Ventas+Ingresos-Devol " & Lblmoneda.Text
            ' This adds collections and other payments to Utilidad and removes documents without
            ' income, without subtracting costs.
            LblCampo24.Text = My_Formati(Utilidad + Pa1 + Cb1 - Dev1, decTot, 1)
            ' One warning at the end reports the total number of rows whose check column was not
            ' "OK", instead of one message per row.
            If RegA1 > 0 Then MsgBox("¡Existen " & RegA1 & " Registros alterados por intrusión en la Base de Datos!", MsgBoxStyle.Exclamation, "Intrusión reconocida en la Base de Datos")
        Catch ex As Exception
            MsgBox("Error al calcular los totales: " & ex.Message, MsgBoxStyle.Critical, "Totales")
        End Try
    End Sub
    ''' <summary>
    ''' Blanks every title and value label that Sumar_R1 fills. Pair 23 is also cleared, and
    ''' Sumar_R1 never sets it, so it stays blank after each pass.
    ''' </summary>
    Private Sub LocalClear()
        LblTit1.Text = "" : LblCampo1.Text = ""
        LblTit2.Text = "" : LblCampo2.Text = ""
        LblTit3.Text = "" : LblCampo3.Text = ""
        LblTit4.Text = "" : LblCampo4.Text = ""
        LblTit5.Text = "" : LblCampo5.Text = ""
        LblTit6.Text = "" : LblCampo6.Text = ""
        LblTit7.Text = "" : LblCampo7.Text = ""
        LblTit8.Text = "" : LblCampo8.Text = ""
        LblTit9.Text = "" : LblCampo9.Text = ""
        LblTit10.Text = "" : LblCampo10.Text = ""
        LblTit11.Text = "" : LblCampo11.Text = ""
        LblTit12.Text = "" : LblCampo12.Text = ""
        LblTit13.Text = "" : LblCampo13.Text = ""
        LblTit14.Text = "" : LblCampo14.Text = ""
        LblTit15.Text = "" : LblCampo15.Text = ""
        LblTit16.Text = "" : LblCampo16.Text = ""
        LblTit17.Text = "" : LblCampo17.Text = ""
        LblTit18.Text = "" : LblCampo18.Text = ""
        LblTit19.Text = "" : LblCampo19.Text = ""
        LblTit20.Text = "" : LblCampo20.Text = ""
        LblTit21.Text = "" : LblCampo21.Text = ""
        LblTit22.Text = "" : LblCampo22.Text = ""
        LblTit23.Text = "" : LblCampo23.Text = ""
        LblTit24.Text = "" : LblCampo24.Text = ""
        lt1.Text = "" : lte1.Text = ""
        lt2.Text = "" : lte2.Text = ""
        lt3.Text = "" : lte3.Text = ""
        lt4.Text = "" : lte4.Text = ""
        lt5.Text = "" : lte5.Text = ""
        lt6.Text = "" : lte6.Text = ""
        lt7.Text = "" : lte7.Text = ""
        lt8.Text = "" : lte8.Text = ""
        lt9.Text = "" : lte9.Text = ""
        lt10.Text = "" : lte10.Text = ""
        lt11.Text = "" : lte11.Text = ""
        lt12.Text = "" : lte12.Text = ""
        lt13.Text = "" : lte13.Text = ""
        lt14.Text = "" : lte14.Text = ""
        lt15.Text = "" : lte15.Text = ""
        lt16.Text = "" : lte16.Text = ""

    End Sub

    Private Sub db1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Db1.Click
        ' With no rows, CurrentRow has no row, so the guard avoids reading Index from nothing.
        ' Click and KeyUp both store the selected index in Slrow1, keeping it current after mouse
        ' or arrow-key moves.
        If Db1.Rows.Count < 1 Then Exit Sub
        Slrow1 = Db1.CurrentRow.Index
    End Sub
    Private Sub db1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Db1.KeyUp
        If Db1.Rows.Count < 1 Then Exit Sub
        Slrow1 = Db1.CurrentRow.Index
    End Sub
    Private Sub db1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Db1.DoubleClick
        ' A double-click on an empty grid does nothing. Otherwise Proceder runs, the same as
        ' pressing Enter.
        If Db1.Rows.Count < 1 Then Exit Sub
        Proceder()
    End Sub
    Private Sub db1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Db1.KeyPress
        If Db1.Rows.Count < 1 Then Exit Sub
        ' Chr(13) is the carriage return sent by the Enter key. Any other key leaves the grid's
        ' own handling unchanged.
        If e.KeyChar = Chr(13) Then
            Proceder()
        End If
    End Sub
End Class
