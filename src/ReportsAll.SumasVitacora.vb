' Totals every numeric money column of the grid in Lreports.dbh into one signed net per column and
' shows those nets in the Lreports labels. Each row's direction comes from its sign cell: a "+"
' adds the row's amounts and any other value subtracts them. The sums go into the local array tl,
' which links the summing loop to the label writes that follow. The caption labels lbl1 to lbl22
' are rebuilt from Mone, Monex1 and Monex2 on each run. The value labels lblp1 to lblp22 then get
' the formatted nets through My_Formati with decTot.
Partial Public Class ReportsAll

    ''' <summary>
    ''' Works in two phases. It first scans all rows into tl, then writes the captions and values,
    ''' so the labels only change once the whole grid has been read.
    ''' </summary>
    Private Sub SumaRepMoneyVitacora()
        Dim i As Integer
        ' Holds 24 slots (0 to 23), all starting at zero. Slots 0 to 19 take grid columns 2 to 21
        ' and slots 20 to 22 take columns 23 to 25, skipping column 22, which holds the sign.
        Dim tl(23) As Double
        ' With no rows the method returns before BorrarAqui and before any label is written, so
        ' the labels keep whatever they showed before.
        If Lreports.dbh.RowCount = 0 Then Exit Sub

        ' Runs only when there is at least one row, and always before the totals are written
        ' below.
        Lreports.BorrarAqui()

        ' Rows are read by index from 0 to Rows.Count - 1, so every row the grid reports is
        ' counted.
        For i = 0 To Lreports.dbh.Rows.Count - 1
            ' The sign is read once per row and used for all 23 amount columns of that row. Only
            ' the exact string "+" adds; "-", an empty string or any other text subtracts.
            Dim tipomov As String = Lreports.dbh.Item(22, i).Value
            ' Non-numeric cells are skipped rather than counted as zero, so text in a cell cannot
            ' stop the run. For example, rows ("+", 100), ("-", 30) and ("+", "abc") in column 2
            ' leave tl(0) = 100 - 30 = 70.
            If IsNumeric(Lreports.dbh.Item(2, i).Value) Then
                If tipomov = "+" Then
                    tl(0) += Lreports.dbh.Item(2, i).Value
                Else
                    tl(0) -= Lreports.dbh.Item(2, i).Value
                End If
            End If
            ' Each block below repeats the same pattern, with the slot index always two less than
            ' the column index up to column 21.
            If IsNumeric(Lreports.dbh.Item(3, i).Value) Then
                If tipomov = "+" Then
                    tl(1) += Lreports.dbh.Item(3, i).Value
                Else
                    tl(1) -= Lreports.dbh.Item(3, i).Value
                End If
            End If
            If IsNumeric(Lreports.dbh.Item(4, i).Value) Then
                If tipomov = "+" Then
                    tl(2) += Lreports.dbh.Item(4, i).Value
                Else
                    tl(2) -= Lreports.dbh.Item(4, i).Value
                End If
            End If
            If IsNumeric(Lreports.dbh.Item(5, i).Value) Then
                If tipomov = "+" Then
                    tl(3) += Lreports.dbh.Item(5, i).Value
                Else
                    tl(3) -= Lreports.dbh.Item(5, i).Value
                End If
            End If
            If IsNumeric(Lreports.dbh.Item(6, i).Value) Then
                If tipomov = "+" Then
                    tl(4) += Lreports.dbh.Item(6, i).Value
                Else
                    tl(4) -= Lreports.dbh.Item(6, i).Value
                End If
            End If
            If IsNumeric(Lreports.dbh.Item(7, i).Value) Then
                If tipomov = "+" Then
                    tl(5) += Lreports.dbh.Item(7, i).Value
                Else
                    tl(5) -= Lreports.dbh.Item(7, i).Value
                End If
            End If
            If IsNumeric(Lreports.dbh.Item(8, i).Value) Then
                If tipomov = "+" Then
                    tl(6) += Lreports.dbh.Item(8, i).Value
                Else
                    tl(6) -= Lreports.dbh.Item(8, i).Value
                End If
            End If
            If IsNumeric(Lreports.dbh.Item(9, i).Value) Then
                If tipomov = "+" Then
                    tl(7) += Lreports.dbh.Item(9, i).Value
                Else
                    tl(7) -= Lreports.dbh.Item(9, i).Value
                End If
            End If
            If IsNumeric(Lreports.dbh.Item(10, i).Value) Then
                If tipomov = "+" Then
                    tl(8) += Lreports.dbh.Item(10, i).Value
                Else
                    tl(8) -= Lreports.dbh.Item(10, i).Value
                End If
            End If
            If IsNumeric(Lreports.dbh.Item(11, i).Value) Then
                If tipomov = "+" Then
                    tl(9) += Lreports.dbh.Item(11, i).Value
                Else
                    tl(9) -= Lreports.dbh.Item(11, i).Value
                End If
            End If
            If IsNumeric(Lreports.dbh.Item(12, i).Value) Then
                If tipomov = "+" Then
                    tl(10) += Lreports.dbh.Item(12, i).Value
                Else
                    tl(10) -= Lreports.dbh.Item(12, i).Value
                End If
            End If
            If IsNumeric(Lreports.dbh.Item(13, i).Value) Then
                If tipomov = "+" Then
                    tl(11) += Lreports.dbh.Item(13, i).Value
                Else
                    tl(11) -= Lreports.dbh.Item(13, i).Value
                End If
            End If
            If IsNumeric(Lreports.dbh.Item(14, i).Value) Then
                If tipomov = "+" Then
                    tl(12) += Lreports.dbh.Item(14, i).Value
                Else
                    tl(12) -= Lreports.dbh.Item(14, i).Value
                End If
            End If
            If IsNumeric(Lreports.dbh.Item(15, i).Value) Then
                If tipomov = "+" Then
                    tl(13) += Lreports.dbh.Item(15, i).Value
                Else
                    tl(13) -= Lreports.dbh.Item(15, i).Value
                End If
            End If
            If IsNumeric(Lreports.dbh.Item(16, i).Value) Then
                If tipomov = "+" Then
                    tl(14) += Lreports.dbh.Item(16, i).Value
                Else
                    tl(14) -= Lreports.dbh.Item(16, i).Value
                End If
            End If
            If IsNumeric(Lreports.dbh.Item(17, i).Value) Then
                If tipomov = "+" Then
                    tl(15) += Lreports.dbh.Item(17, i).Value
                Else
                    tl(15) -= Lreports.dbh.Item(17, i).Value
                End If
            End If
            If IsNumeric(Lreports.dbh.Item(18, i).Value) Then
                If tipomov = "+" Then
                    tl(16) += Lreports.dbh.Item(18, i).Value
                Else
                    tl(16) -= Lreports.dbh.Item(18, i).Value
                End If
            End If
            If IsNumeric(Lreports.dbh.Item(19, i).Value) Then
                If tipomov = "+" Then
                    tl(17) += Lreports.dbh.Item(19, i).Value
                Else
                    tl(17) -= Lreports.dbh.Item(19, i).Value
                End If
            End If
            If IsNumeric(Lreports.dbh.Item(20, i).Value) Then
                If tipomov = "+" Then
                    tl(18) += Lreports.dbh.Item(20, i).Value
                Else
                    tl(18) -= Lreports.dbh.Item(20, i).Value
                End If
            End If
            ' Column 21 is the last column before the sign column, and its net goes into slot 19.
            If IsNumeric(Lreports.dbh.Item(21, i).Value) Then
                If tipomov = "+" Then
                    tl(19) += Lreports.dbh.Item(21, i).Value
                Else
                    tl(19) -= Lreports.dbh.Item(21, i).Value
                End If
            End If
            ' After the sign column the offset changes from two to three, so column 23 goes into
            ' slot 20. Moving the sign column or adding a money column means renumbering every
            ' block from that point on.
            If IsNumeric(Lreports.dbh.Item(23, i).Value) Then
                If tipomov = "+" Then
                    tl(20) += Lreports.dbh.Item(23, i).Value
                Else
                    tl(20) -= Lreports.dbh.Item(23, i).Value
                End If
            End If
            If IsNumeric(Lreports.dbh.Item(24, i).Value) Then
                If tipomov = "+" Then
                    tl(21) += Lreports.dbh.Item(24, i).Value
                Else
                    tl(21) -= Lreports.dbh.Item(24, i).Value
                End If
            End If
            ' Column 25 is the last column read, filling slot 22.
            If IsNumeric(Lreports.dbh.Item(25, i).Value) Then
                If tipomov = "+" Then
                    tl(22) += Lreports.dbh.Item(25, i).Value
                Else
                    tl(22) -= Lreports.dbh.Item(25, i).Value
                End If
            End If
        Next

        ' Captions are written in groups of three, with one group per payment kind and the same
        ' kind name joined to Mone, Monex1 and Monex2 in turn. Each label's position must match
        ' the slot order used by the matching lblp label below.
        Lreports.lbl1.Text = "Fondo Caja " & Mone.ToString
        Lreports.lbl2.Text = "Fondo Caja " & Monex1.ToString
        Lreports.lbl3.Text = "Fondo Caja " & Monex2.ToString
        Lreports.lbl4.Text = "Efectivo " & Mone.ToString
        Lreports.lbl5.Text = "Efectivo " & Monex1.ToString
        Lreports.lbl6.Text = "Efectivo " & Monex2.ToString
        Lreports.lbl7.Text = "T. Debito " & Mone.ToString
        Lreports.lbl8.Text = "T. Debito " & Monex1.ToString
        Lreports.lbl9.Text = "T. Debito " & Monex2.ToString
        Lreports.lbl10.Text = "T. Credito " & Mone.ToString
        Lreports.lbl11.Text = "T. Credito " & Monex1.ToString
        Lreports.lbl12.Text = "T. Credito " & Monex2.ToString
        Lreports.lbl13.Text = "Transferencias " & Mone.ToString
        Lreports.lbl14.Text = "Transferencias " & Monex1.ToString
        Lreports.lbl15.Text = "Transferencias " & Monex2.ToString
        ' Labels 16 to 19 each carry a single caption with Mone only, which breaks the groups of
        ' three. This is why the lblp numbering stays one ahead of the slot index up to here.
        Lreports.lbl16.Text = "Por Cobrar " & Mone.ToString
        Lreports.lbl17.Text = "Notas de Crédito " & Mone.ToString
        Lreports.lbl18.Text = "Cheques " & Mone.ToString
        Lreports.lbl19.Text = "Retenciones " & Mone.ToString
        Lreports.lbl20.Text = "Pago Movil " & Mone.ToString
        Lreports.lbl21.Text = "Pago Movil " & Monex1.ToString
        Lreports.lbl22.Text = "Pago Movil " & Monex2.ToString


        ' Each lblpN up to lblp19 shows slot N-1 next to the caption in lblN. The three Pago Movil
        ' captions show slots 20 to 22 (grid columns 23 to 25), so slot 19 ("No definido") has no
        ' label. For example, lblp21 shows tl(21), the net of grid column 24, under "Pago Movil"
        ' Monex1.
        Lreports.lblp1.Text = My_Formati(tl(0), decTot, 1)
        ' Every value uses the same decTot and the same final argument 1, so all nets are
        ' formatted alike. Changing decTot changes all 22 values together.
        Lreports.lblp2.Text = My_Formati(tl(1), decTot, 1)
        Lreports.lblp3.Text = My_Formati(tl(2), decTot, 1)

        Lreports.lblp4.Text = My_Formati(tl(3), decTot, 1)
        Lreports.lblp5.Text = My_Formati(tl(4), decTot, 1)
        Lreports.lblp6.Text = My_Formati(tl(5), decTot, 1)

        Lreports.lblp7.Text = My_Formati(tl(6), decTot, 1)
        Lreports.lblp8.Text = My_Formati(tl(7), decTot, 1)
        Lreports.lblp9.Text = My_Formati(tl(8), decTot, 1)

        Lreports.lblp10.Text = My_Formati(tl(9), decTot, 1)
        Lreports.lblp11.Text = My_Formati(tl(10), decTot, 1)
        Lreports.lblp12.Text = My_Formati(tl(11), decTot, 1)

        Lreports.lblp13.Text = My_Formati(tl(12), decTot, 1)
        Lreports.lblp14.Text = My_Formati(tl(13), decTot, 1)
        Lreports.lblp15.Text = My_Formati(tl(14), decTot, 1)

        ' These four values sit beside the single-caption labels 16 to 19 and take slots 15 to 18.
        Lreports.lblp16.Text = My_Formati(tl(15), decTot, 1)
        Lreports.lblp17.Text = My_Formati(tl(16), decTot, 1)
        Lreports.lblp18.Text = My_Formati(tl(17), decTot, 1)

        Lreports.lblp19.Text = My_Formati(tl(18), decTot, 1)
        ' From here the label number no longer matches the slot, because lblp20 shows slot 20
        ' directly.
        Lreports.lblp20.Text = My_Formati(tl(20), decTot, 1)
        Lreports.lblp21.Text = My_Formati(tl(21), decTot, 1)
        ' This is the last label write. Slot 22 holds the net of column 25, with the sign of each
        ' row already applied.
        Lreports.lblp22.Text = My_Formati(tl(22), decTot, 1)
    End Sub

End Class
