' Totals numeric columns of the report grid Lreports.dbh and writes each total into a
' caption/value label pair (lblN, lblpN) on Lreports, for an existence audit report and a
' transactions money report. Both methods follow the same path: return early on an empty grid,
' call BorrarAqui to clear the labels, walk every row adding only cells that IsNumeric accepts,
' then set captions and pass each total through My_Formati. The audit method also counts and
' highlights rows whose column 20 is nonzero, and chooses its decimal places from the values in
' column 3.
Imports Clinicas.ModMain
Imports Clinicas.My.Resources
Imports MySql.Data.MySqlClient
Partial Public Class ReportsAll

#Region "Presupuesto"

#Region "Autorizacion"
    ''' <summary>
    ''' Totals the existence audit grid, counting rows that show a discrepancy in column 20 and
    ''' painting them LightPink.
    ''' </summary>
    Private Sub SumaAuditoriaExis()
        ' An empty grid calls BorrarAqui and returns before any label is set, so no totals
        ' from the previous run remain.
        If Lreports.dbh.RowCount = 0 Then
            Lreports.BorrarAqui()
            Return
        End If
        Dim a As Integer
        ' Slots 0 and 7 hold row counts, and slots 1 to 6 hold column sums in the order the lblp1
        ' to lblp6 labels display them.
        Dim suma(8) As Double
        ' Clears the labels again on the non-empty path, so the captions and values set below
        ' replace any from an earlier run.
        Lreports.BorrarAqui()
        For a = 0 To Lreports.dbh.Rows.Count - 1
            ' Counts rows whose column 3 differs from DevUniMedidaStr(0); only whether this count
            ' is above zero is used later, to choose the decimal places.
            If Lreports.dbh.Item(3, a).Value <> DevUniMedidaStr(0) Then suma(0) += 1
            ' Cells that fail IsNumeric, such as blanks or text, are skipped, so a row holding
            ' "abc" here adds nothing and raises no error.
            If IsNumeric(Lreports.dbh.Item(4, a).Value) Then suma(1) += CDbl(Lreports.dbh.Item(4, a).Value)
            If IsNumeric(Lreports.dbh.Item(7, a).Value) Then suma(2) += CDbl(Lreports.dbh.Item(7, a).Value)
            If IsNumeric(Lreports.dbh.Item(12, a).Value) Then suma(3) += CDbl(Lreports.dbh.Item(12, a).Value)
            If IsNumeric(Lreports.dbh.Item(18, a).Value) Then suma(4) += CDbl(Lreports.dbh.Item(18, a).Value)
            If IsNumeric(Lreports.dbh.Item(19, a).Value) Then suma(5) += CDbl(Lreports.dbh.Item(19, a).Value)
            ' Column 20 feeds both the sum shown in lblp6 and the incidence count shown in lblp8.
            If IsNumeric(Lreports.dbh.Item(20, a).Value) Then
                suma(6) += CDbl(Lreports.dbh.Item(20, a).Value)
                ' The two comparisons together test for any nonzero value. For example, rows
                ' holding 2, 0 and -1.5 give suma(6) = 0.5 and suma(7) = 2, and two rows are
                ' painted.
                If CDbl(Lreports.dbh.Item(20, a).Value) > 0 Or CDbl(Lreports.dbh.Item(20, a).Value) < 0 Then
                    suma(7) += 1
                    ColorearUnaLinea(Lreports.dbh, a, Color.LightPink)
                End If
            End If
        Next
        Dim deci As Integer = 0
        ' A single row whose column 3 is not DevUniMedidaStr(0) switches every total to 3
        ' decimals; otherwise My_Formati receives 0.
        If suma(0) > 0 Then
            deci = 3
        End If
        ' Mapping: lblp1 shows column 4, lblp2 column 7, lblp3 column 12, lblp4 column 18, lblp5
        ' column 19 and lblp6 column 20.
        Lreports.lbl1.Text = "Exist.Inicial"
        Lreports.lbl2.Text = "Total Ingresos"
        Lreports.lbl3.Text = "Total Salidas"
        Lreports.lbl4.Text = "T.Exist.Actual"
        Lreports.lbl5.Text = "T.Exist.Comprobada"
        Lreports.lbl6.Text = "T.Fallido"
        Lreports.lbl8.Text = "Incidencias"
        Lreports.lblp1.Text = My_Formati(suma(1), deci, 1)
        Lreports.lblp2.Text = My_Formati(suma(2), deci, 1)
        Lreports.lblp3.Text = My_Formati(suma(3), deci, 1)
        Lreports.lblp4.Text = My_Formati(suma(4), deci, 1)
        Lreports.lblp5.Text = My_Formati(suma(5), deci, 1)
        Lreports.lblp6.Text = My_Formati(suma(6), deci, 1)
        ' The incidence count is assigned through implicit conversion, without My_Formati, so it
        ' appears as a plain whole number.
        Lreports.lblp8.Text = suma(7)
    End Sub
#End Region


#End Region

    ''' <summary>
    ''' Sumatoria y columnas a transformar precio para Reporte Transacciones
    ''' </summary>
    Private Sub SumaRepTrMoney()
        ' An empty grid leaves the previous labels untouched.
        If Lreports.dbh.RowCount = 0 Then
            Return
        End If
        Dim a As Integer
        Dim suma(23) As Double
        ' Unlike the audit method, the clear runs only after the empty check, which is why an
        ' empty grid keeps the old labels.
        Lreports.BorrarAqui()
        For a = 0 To Lreports.dbh.Rows.Count - 1
            ' Each slot suma(i) sums grid column i + 3, covering columns 3 to 25, and non-numeric
            ' cells are skipped.
            If IsNumeric(Lreports.dbh.Item(3, a).Value) Then suma(0) += CDbl(Lreports.dbh.Item(3, a).Value)
            If IsNumeric(Lreports.dbh.Item(4, a).Value) Then suma(1) += CDbl(Lreports.dbh.Item(4, a).Value)
            If IsNumeric(Lreports.dbh.Item(5, a).Value) Then suma(2) += CDbl(Lreports.dbh.Item(5, a).Value)
            If IsNumeric(Lreports.dbh.Item(6, a).Value) Then suma(3) += CDbl(Lreports.dbh.Item(6, a).Value)
            If IsNumeric(Lreports.dbh.Item(7, a).Value) Then suma(4) += CDbl(Lreports.dbh.Item(7, a).Value)
            If IsNumeric(Lreports.dbh.Item(8, a).Value) Then suma(5) += CDbl(Lreports.dbh.Item(8, a).Value)
            If IsNumeric(Lreports.dbh.Item(9, a).Value) Then suma(6) += CDbl(Lreports.dbh.Item(9, a).Value)
            If IsNumeric(Lreports.dbh.Item(10, a).Value) Then suma(7) += CDbl(Lreports.dbh.Item(10, a).Value)
            If IsNumeric(Lreports.dbh.Item(11, a).Value) Then suma(8) += CDbl(Lreports.dbh.Item(11, a).Value)
            If IsNumeric(Lreports.dbh.Item(12, a).Value) Then suma(9) += CDbl(Lreports.dbh.Item(12, a).Value)
            If IsNumeric(Lreports.dbh.Item(13, a).Value) Then suma(10) += CDbl(Lreports.dbh.Item(13, a).Value)
            If IsNumeric(Lreports.dbh.Item(14, a).Value) Then suma(11) += CDbl(Lreports.dbh.Item(14, a).Value)
            If IsNumeric(Lreports.dbh.Item(15, a).Value) Then suma(12) += CDbl(Lreports.dbh.Item(15, a).Value)
            If IsNumeric(Lreports.dbh.Item(16, a).Value) Then suma(13) += CDbl(Lreports.dbh.Item(16, a).Value)
            If IsNumeric(Lreports.dbh.Item(17, a).Value) Then suma(14) += CDbl(Lreports.dbh.Item(17, a).Value)
            If IsNumeric(Lreports.dbh.Item(18, a).Value) Then suma(15) += CDbl(Lreports.dbh.Item(18, a).Value)
            If IsNumeric(Lreports.dbh.Item(19, a).Value) Then suma(16) += CDbl(Lreports.dbh.Item(19, a).Value)
            If IsNumeric(Lreports.dbh.Item(20, a).Value) Then suma(17) += CDbl(Lreports.dbh.Item(20, a).Value)
            If IsNumeric(Lreports.dbh.Item(21, a).Value) Then suma(18) += CDbl(Lreports.dbh.Item(21, a).Value)
            If IsNumeric(Lreports.dbh.Item(22, a).Value) Then suma(19) += CDbl(Lreports.dbh.Item(22, a).Value)
            If IsNumeric(Lreports.dbh.Item(23, a).Value) Then suma(20) += CDbl(Lreports.dbh.Item(23, a).Value)
            If IsNumeric(Lreports.dbh.Item(24, a).Value) Then suma(21) += CDbl(Lreports.dbh.Item(24, a).Value)
            If IsNumeric(Lreports.dbh.Item(25, a).Value) Then suma(22) += CDbl(Lreports.dbh.Item(25, a).Value)
        Next
        ' Captions come in groups of three for each payment type, one per currency (Mone, Monex1,
        ' Monex2); the last four types use Mone only.
        Lreports.lbl1.Text = "Fondo Caja " + Mone.ToString
        Lreports.lbl2.Text = "Fondo Caja " + Monex1.ToString
        Lreports.lbl3.Text = "Fondo Caja " + Monex2.ToString
        Lreports.lbl4.Text = "Efectivo " + Mone.ToString
        Lreports.lbl5.Text = "Efectivo " + Monex1.ToString
        Lreports.lbl6.Text = "Efectivo " + Monex2.ToString
        Lreports.lbl7.Text = "T. Debito" + Mone.ToString
        Lreports.lbl8.Text = "T. Debito" + Monex1.ToString
        Lreports.lbl9.Text = "T. Debito" + Monex2.ToString
        Lreports.lbl10.Text = "T. Crédito" + Mone.ToString
        Lreports.lbl11.Text = "T. Crédito" + Monex1.ToString
        Lreports.lbl12.Text = "T. Crédito" + Monex2.ToString
        Lreports.lbl13.Text = "Transferencias " + Mone.ToString
        Lreports.lbl14.Text = "Transferencias " + Monex1.ToString
        Lreports.lbl15.Text = "Transferencias " + Monex2.ToString
        Lreports.lbl16.Text = "Pago Movil " + Mone.ToString
        Lreports.lbl17.Text = "Pago Movil " + Monex1.ToString
        Lreports.lbl18.Text = "Pago Movil " + Monex2.ToString
        Lreports.lbl19.Text = "Por Cobrar " + Mone.ToString
        Lreports.lbl20.Text = "Notas de Crédito " + Mone.ToString
        Lreports.lbl21.Text = "Cheques " + Mone.ToString
        Lreports.lbl22.Text = "Retenciones " + Mone.ToString

        ' Each lblpN shows suma(N - 1), that is, the total of column N + 2; for example, lblp4
        ' shows column 6 under the caption "Efectivo" in Mone. All values share the decTot decimal
        ' setting.
        Lreports.lblp1.Text = My_Formati(suma(0), decTot, 1)
        Lreports.lblp2.Text = My_Formati(suma(1), decTot, 1)
        Lreports.lblp3.Text = My_Formati(suma(2), decTot, 1)
        Lreports.lblp4.Text = My_Formati(suma(3), decTot, 1)
        Lreports.lblp5.Text = My_Formati(suma(4), decTot, 1)
        Lreports.lblp6.Text = My_Formati(suma(5), decTot, 1)
        Lreports.lblp7.Text = My_Formati(suma(6), decTot, 1)
        Lreports.lblp8.Text = My_Formati(suma(7), decTot, 1)
        Lreports.lblp9.Text = My_Formati(suma(8), decTot, 1)
        Lreports.lblp10.Text = My_Formati(suma(9), decTot, 1)
        Lreports.lblp11.Text = My_Formati(suma(10), decTot, 1)
        Lreports.lblp12.Text = My_Formati(suma(11), decTot, 1)
        Lreports.lblp13.Text = My_Formati(suma(12), decTot, 1)
        Lreports.lblp14.Text = My_Formati(suma(13), decTot, 1)
        Lreports.lblp15.Text = My_Formati(suma(14), decTot, 1)
        Lreports.lblp16.Text = My_Formati(suma(15), decTot, 1)
        Lreports.lblp17.Text = My_Formati(suma(16), decTot, 1)
        Lreports.lblp18.Text = My_Formati(suma(17), decTot, 1)
        Lreports.lblp19.Text = My_Formati(suma(18), decTot, 1)
        Lreports.lblp20.Text = My_Formati(suma(19), decTot, 1)
        Lreports.lblp21.Text = My_Formati(suma(20), decTot, 1)
        Lreports.lblp22.Text = My_Formati(suma(21), decTot, 1)

    End Sub

End Class
