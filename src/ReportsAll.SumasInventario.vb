' Totals the rows of the Lreports.dbh grid for several report layouts and writes captions and
' totals into the numbered lbl and lblp label pairs on Lreports. Each method follows the same
' order: it returns if the grid has no rows, clears the labels with BorrarAqui, walks every row
' adding numeric cells into a local suma array, then sets the captions and the values. Captions
' append Mone, and sales captions also append IVApais. Values pass through My_Formati, with decTot
' for money amounts. The labels are the only shared state, so whichever method runs last decides
' what is shown.
Partial Public Class ReportsAll
    Private Sub Suma_Inf_ProduccInvMensual()
        ' An empty grid returns before BorrarAqui runs, so the labels keep whatever an earlier
        ' report wrote.
        If Lreports.dbh.RowCount = 0 Then Exit Sub
        Dim i As Integer
        Dim suma(20) As Double
        ' Clearing happens before any caption is set, so labels this layout does not use are left
        ' blank.
        Lreports.BorrarAqui()
        For i = 0 To Lreports.dbh.Rows.Count - 1
            ' The IsNumeric guards skip empty or text cells rather than failing on them. A cell
            ' that passes is added by late-bound conversion to Double. Grid column indexes map to
            ' suma slots with a fixed offset, not one-to-one; for example, column 10 goes to
            ' suma(3).
            If IsNumeric(Lreports.dbh.Item(7, i).Value) Then suma(0) += Lreports.dbh.Item(7, i).Value
            If IsNumeric(Lreports.dbh.Item(8, i).Value) Then suma(1) += Lreports.dbh.Item(8, i).Value
            If IsNumeric(Lreports.dbh.Item(10, i).Value) Then suma(3) += Lreports.dbh.Item(10, i).Value
            If IsNumeric(Lreports.dbh.Item(11, i).Value) Then suma(4) += Lreports.dbh.Item(11, i).Value
            If IsNumeric(Lreports.dbh.Item(12, i).Value) Then suma(5) += Lreports.dbh.Item(12, i).Value
            If IsNumeric(Lreports.dbh.Item(13, i).Value) Then suma(6) += Lreports.dbh.Item(13, i).Value
            If IsNumeric(Lreports.dbh.Item(14, i).Value) Then suma(7) += Lreports.dbh.Item(14, i).Value
            If IsNumeric(Lreports.dbh.Item(15, i).Value) Then suma(8) += Lreports.dbh.Item(15, i).Value
            If IsNumeric(Lreports.dbh.Item(16, i).Value) Then suma(9) += Lreports.dbh.Item(16, i).Value
            If IsNumeric(Lreports.dbh.Item(17, i).Value) Then suma(10) += Lreports.dbh.Item(17, i).Value
            If IsNumeric(Lreports.dbh.Item(18, i).Value) Then suma(11) += Lreports.dbh.Item(18, i).Value
            If IsNumeric(Lreports.dbh.Item(19, i).Value) Then suma(12) += Lreports.dbh.Item(19, i).Value
            If IsNumeric(Lreports.dbh.Item(20, i).Value) Then suma(13) += Lreports.dbh.Item(20, i).Value
            If IsNumeric(Lreports.dbh.Item(21, i).Value) Then suma(14) += Lreports.dbh.Item(21, i).Value
            If IsNumeric(Lreports.dbh.Item(22, i).Value) Then suma(15) += Lreports.dbh.Item(22, i).Value
            If IsNumeric(Lreports.dbh.Item(23, i).Value) Then suma(16) += Lreports.dbh.Item(23, i).Value
            If IsNumeric(Lreports.dbh.Item(24, i).Value) Then suma(17) += Lreports.dbh.Item(24, i).Value
            If IsNumeric(Lreports.dbh.Item(32, i).Value) Then suma(18) += Lreports.dbh.Item(32, i).Value
            If IsNumeric(Lreports.dbh.Item(33, i).Value) Then suma(19) += Lreports.dbh.Item(33, i).Value

        Next i
        ' Odd-numbered labels hold quantities and even-numbered labels hold amounts in Mone.
        ' Salidas is the exception: lbl11 has the quantity, and lbl12 and lbl13 both hold amounts.
        Lreports.lbl1.Text = "Inv. Inicial"
        Lreports.lbl2.Text = "Costo Inicial " + Mone.ToString
        Lreports.lbl3.Text = "En Proceso"
        Lreports.lbl4.Text = "T. En Proceso " + Mone.ToString
        Lreports.lbl5.Text = "Producido"
        Lreports.lbl6.Text = "T. Producido " + Mone.ToString
        Lreports.lbl7.Text = "Terminado"
        Lreports.lbl8.Text = "T. Terminado " + Mone.ToString
        Lreports.lbl9.Text = "Entradas"
        Lreports.lbl10.Text = "T. Entradas " + Mone.ToString
        Lreports.lbl11.Text = "Salidas ventas"
        Lreports.lbl12.Text = "T. Costo salidas " + Mone.ToString
        Lreports.lbl13.Text = "T. salidas PVP " + Mone.ToString
        Lreports.lbl14.Text = "Ajustado"
        Lreports.lbl15.Text = "T. Ajustado " + Mone.ToString
        Lreports.lbl16.Text = "Exis. Actual"
        Lreports.lbl17.Text = "T. Exis. Actual " + Mone.ToString

        ' Quantity sums are formatted with 3 and 0, and money sums with decTot and 1. Each lblp
        ' label shows the suma slot whose caption sits in the matching lbl label.
        Lreports.lblp1.Text = My_Formati(suma(0), 3, 0)
        Lreports.lblp2.Text = My_Formati(suma(1), decTot, 1)
        Lreports.lblp3.Text = My_Formati(suma(3), 3, 0)
        Lreports.lblp4.Text = My_Formati(suma(4), decTot, 1)
        Lreports.lblp5.Text = My_Formati(suma(5), 3, 0)
        Lreports.lblp6.Text = My_Formati(suma(6), decTot, 1)
        Lreports.lblp7.Text = My_Formati(suma(7), 3, 0)
        Lreports.lblp8.Text = My_Formati(suma(8), decTot, 1)
        Lreports.lblp9.Text = My_Formati(suma(9), 3, 0)
        Lreports.lblp10.Text = My_Formati(suma(10), decTot, 1)
        Lreports.lblp11.Text = My_Formati(suma(11), 3, 0)
        Lreports.lblp12.Text = My_Formati(suma(12), decTot, 1)
        Lreports.lblp13.Text = My_Formati(suma(13), decTot, 1)
        Lreports.lblp14.Text = My_Formati(suma(14), 3, 0)
        Lreports.lblp15.Text = My_Formati(suma(15), decTot, 1)
        Lreports.lblp16.Text = My_Formati(suma(16), 3, 0)
        Lreports.lblp17.Text = My_Formati(suma(17), decTot, 1)
    End Sub
    Private Sub Suma_Especial()
        If Lreports.dbh.RowCount = 0 Then Exit Sub
        Dim i As Integer
        Dim suma(7) As Double
        Lreports.BorrarAqui()
        For i = 0 To Lreports.dbh.Rows.Count - 1
            Dim Producido As Double = 0
            Dim Vendido As Double = 0
            ' Both values reset to 0 on every row, so a non-numeric cell counts as zero instead of
            ' carrying over the previous row's value.
            If IsNumeric(Lreports.dbh.Item(2, i).Value) Then Producido = Lreports.dbh.Item(2, i).Value
            If IsNumeric(Lreports.dbh.Item(4, i).Value) Then Vendido = Lreports.dbh.Item(4, i).Value
            ' Rows marked "+" in column 5 count as incoming. Every other value, including a blank,
            ' falls into the outgoing group. Each group keeps column 2, column 4 and a row count.
            If Lreports.dbh.Item(5, i).Value = "+" Then
                suma(0) += Producido
                suma(1) += Vendido
                suma(2) += 1
            Else
                suma(3) += Producido
                suma(4) += Vendido
                suma(5) += 1
            End If
        Next i
        Lreports.lbl1.Text = "Ingresos"
        Lreports.lbl2.Text = "Total Moneda Entradas "
        Lreports.lbl3.Text = "Total al Cambio " + Mone.ToString
        Lreports.lbl4.Text = "Cambio Promedio " + Mone.ToString
        Lreports.lbl6.Text = "Egresos"
        Lreports.lbl7.Text = "Total Moneda Salidas"
        Lreports.lbl8.Text = "Total al Cambio " + Mone.ToString
        Lreports.lbl9.Text = "Cambio Promedio " + Mone.ToString
        Lreports.lbl10.Text = "Operaciones"
        Lreports.lbl11.Text = "Total Moneda Sumado "
        Lreports.lbl12.Text = "Total al Cambio " + Mone.ToString
        Lreports.lbl13.Text = "Cambio Promedio " + Mone.ToString

        ' The row counts are assigned straight to Text without My_Formati, so they appear as plain
        ' whole numbers.
        Lreports.lblp1.Text = suma(2)
        Lreports.lblp2.Text = My_Formati(suma(0), decTot, 1)
        Lreports.lblp3.Text = My_Formati(suma(1), decTot, 1)
        ' The average rate is the column 4 total divided by the column 2 total. For example, 100
        ' and 250 give 2.5. A zero column 2 total shows 0 instead of dividing.
        Dim cambio As Double = If(suma(0) = 0, 0, suma(1) / suma(0))
        Lreports.lblp4.Text = My_Formati(cambio, decTot, 1)
        Lreports.lblp6.Text = suma(5)
        Lreports.lblp7.Text = My_Formati(suma(3), decTot, 1)
        Lreports.lblp8.Text = My_Formati(suma(4), decTot, 1)
        cambio = If(suma(3) = 0, 0, suma(4) / suma(3))
        Lreports.lblp9.Text = My_Formati(cambio, decTot, 1)
        ' The operations block combines both groups: the count is the sum of both row counts, and
        ' the two totals are incoming minus outgoing.
        Lreports.lblp10.Text = suma(2) + suma(5)
        Lreports.lblp11.Text = My_Formati(suma(0) - suma(3), decTot, 1)
        Lreports.lblp12.Text = My_Formati(suma(1) - suma(4), decTot, 1)
        ' The overall rate pools both groups. For example, incoming 100 and 250 with outgoing 20
        ' and 60 give 310 / 120 ≈ 2.583.
        cambio = (suma(1) + suma(4)) / (suma(0) + suma(3))
        Lreports.lblp13.Text = My_Formati(cambio, decTot, 1)

    End Sub
    Private Sub SumaProductosvendidos()
        If Lreports.dbh.RowCount = 0 Then Exit Sub
        Dim i As Integer
        Dim suma(18) As Double
        Lreports.BorrarAqui()
        For i = 0 To Lreports.dbh.Rows.Count - 1
            ' Only columns 7, 8, 9, 18 and 19 are summed here. Column 8 is the amount before tax
            ' and column 19 is the tax.
            If IsNumeric(Lreports.dbh.Item(7, i).Value) Then suma(0) += Lreports.dbh.Item(7, i).Value
            If IsNumeric(Lreports.dbh.Item(8, i).Value) Then suma(1) += Lreports.dbh.Item(8, i).Value
            If IsNumeric(Lreports.dbh.Item(9, i).Value) Then suma(2) += Lreports.dbh.Item(9, i).Value
            If IsNumeric(Lreports.dbh.Item(18, i).Value) Then suma(4) += Lreports.dbh.Item(18, i).Value
            If IsNumeric(Lreports.dbh.Item(19, i).Value) Then suma(5) += Lreports.dbh.Item(19, i).Value
        Next i
        Lreports.lbl1.Text = "Salidas Prd."
        ' lbl2 and lblp2 are blanked to leave a gap in the layout.
        Lreports.lbl2.Text = ""
        Lreports.lbl3.Text = "Total Costo " + Mone.ToString
        Lreports.lbl4.Text = "Total Salidas S/" + IVApais.ToString + " " + Mone.ToString
        Lreports.lbl5.Text = "Total " + IVApais.ToString + " " + Mone.ToString
        Lreports.lbl6.Text = "Total Salidas + " + IVApais.ToString + " " + Mone.ToString
        Lreports.lbl7.Text = "Total Comisiones " + Mone.ToString

        Lreports.lblp1.Text = My_Formati(suma(0), 3, 0)
        Lreports.lblp2.Text = ""
        ' The cost total comes from column 9 (suma(2)) and the untaxed sales total from column 8
        ' (suma(1)), so the displayed order differs from the column order.
        Lreports.lblp3.Text = My_Formati(suma(2), decTot, 1)
        Lreports.lblp4.Text = My_Formati(suma(1), decTot, 1)
        Lreports.lblp5.Text = My_Formati(suma(5), decTot, 1)
        ' The total with tax is the untaxed amount plus the tax column. For example, 1000 plus 160
        ' gives 1160.
        Lreports.lblp6.Text = My_Formati(suma(1) + (suma(5)), decTot, 1)
        ' The commission total comes from column 18.
        Lreports.lblp7.Text = My_Formati(suma(4), decTot, 1)
    End Sub
    Private Sub suma_DepMarProv_mensual()
        If Lreports.dbh.RowCount = 0 Then Exit Sub
        Dim i As Integer
        Dim suma(18) As Double
        Lreports.BorrarAqui()
        For i = 0 To Lreports.dbh.Rows.Count - 1
            ' Columns 2 to 5 map in order to suma(0) to suma(3): quantity, sales before tax, cost
            ' and tax.
            If IsNumeric(Lreports.dbh.Item(2, i).Value) Then suma(0) += Lreports.dbh.Item(2, i).Value
            If IsNumeric(Lreports.dbh.Item(3, i).Value) Then suma(1) += Lreports.dbh.Item(3, i).Value
            If IsNumeric(Lreports.dbh.Item(4, i).Value) Then suma(2) += Lreports.dbh.Item(4, i).Value
            If IsNumeric(Lreports.dbh.Item(5, i).Value) Then suma(3) += Lreports.dbh.Item(5, i).Value
        Next i
        Lreports.lbl1.Text = "Salidas"
        Lreports.lbl2.Text = "Total Salidas S/" + IVApais.ToString + Mone.ToString
        Lreports.lbl3.Text = "Total Costo " + Mone.ToString
        Lreports.lbl4.Text = "Total " + IVApais.ToString + " " + Mone.ToString
        Lreports.lbl5.Text = "Total Salidas + " + IVApais.ToString + " " + Mone.ToString

        ' The quantity here is formatted with 3 and 1, while the other methods format quantities
        ' with 3 and 0.
        Lreports.lblp1.Text = My_Formati(suma(0), 3, 1)
        Lreports.lblp2.Text = My_Formati(suma(1), decTot, 1)
        Lreports.lblp3.Text = My_Formati(suma(2), decTot, 1)
        Lreports.lblp4.Text = My_Formati(suma(3), decTot, 1)
        ' The total with tax adds suma(1) and suma(3), the same way SumaProductosvendidos adds its
        ' untaxed and tax sums.
        Lreports.lblp5.Text = My_Formati(suma(1) + (suma(3)), decTot, 1)

    End Sub
    Private Sub SumaMostSealed()
        If Lreports.dbh.RowCount = 0 Then Exit Sub
        Dim i As Integer
        Dim suma(4) As Double
        Lreports.BorrarAqui()
        For i = 0 To Lreports.dbh.Rows.Count - 1
            ' Columns 8, 9 and 10 map to the quantity, the sales amount and the cost, shown in
            ' that order in lblp1 to lblp3.
            If IsNumeric(Lreports.dbh.Item(8, i).Value) Then suma(0) += Lreports.dbh.Item(8, i).Value
            If IsNumeric(Lreports.dbh.Item(9, i).Value) Then suma(1) += Lreports.dbh.Item(9, i).Value
            If IsNumeric(Lreports.dbh.Item(10, i).Value) Then suma(2) += Lreports.dbh.Item(10, i).Value
        Next i
        Lreports.lbl1.Text = "T. Salidas"
        Lreports.lbl2.Text = "Total Salidas " + Mone.ToString
        Lreports.lbl3.Text = "Total Costo Sal. " + Mone.ToString

        ' The quantity uses 3 and 0, and both amounts use decTot and 1, matching the other
        ' inventory summaries.
        Lreports.lblp1.Text = My_Formati(suma(0), 3, 0)
        Lreports.lblp2.Text = My_Formati(suma(1), decTot, 1)
        Lreports.lblp3.Text = My_Formati(suma(2), decTot, 1)

    End Sub
End Class
