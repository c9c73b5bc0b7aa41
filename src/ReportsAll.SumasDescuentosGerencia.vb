' Totals the rows of the report grid Lreports.dbh and shows each total next to a caption in the
' report's paired labels: lbl1..lbl7 hold captions and lblp1..lblp7 hold the matching values.
' Every routine exits early on an empty grid, calls BorrarAqui and then loops once over all rows,
' adding fixed column indexes into a local tot array. The routines share Mone, Monex1 and Monex2
' for currency names in captions and format money with My_Formati at DecTot decimals. Column
' positions are hard-coded, so each routine must only run after the grid has been filled with the
' matching report layout.
Imports System.Data.OleDb
Imports MySql.Data
Imports MySql.Data.MySqlClient
Partial Public Class ReportsAll

    ''' <summary>
    ''' ndesorec = 1 changes the second caption of each currency pair from discounts to commissions.
    ''' The numbers themselves do not change.
    ''' </summary>
    Private Sub SumaInformeDctosxProduct(ByVal ndesorec As Short)
        If Lreports.dbh.RowCount = 0 Then Exit Sub
        Lreports.BorrarAqui()

        Dim i As Integer
        Dim tot(6) As Double
        Dim NdesComis As String
        ' Cells go through CDbl without an IsNumeric check, so every cell in columns 6, 7 and 10
        ' to 13 must convert to a number.
        For i = 0 To Lreports.dbh.Rows.Count - 1
            tot(0) += CDbl(Lreports.dbh.Item(6, i).Value)
            tot(1) += CDbl(Lreports.dbh.Item(7, i).Value)
            tot(2) += CDbl(Lreports.dbh.Item(10, i).Value)
            tot(3) += CDbl(Lreports.dbh.Item(11, i).Value)
            tot(4) += CDbl(Lreports.dbh.Item(12, i).Value)
            tot(5) += CDbl(Lreports.dbh.Item(13, i).Value)
        Next
        Lreports.lbl1.Text = "Documentos"
        Lreports.lbl2.Text = "Total Documentos " + Mone.ToString
        NdesComis = "Total Descuentos "
        If ndesorec = 1 Then NdesComis = "Total Comisiones "
        Lreports.lbl3.Text = NdesComis + Mone.ToString
        Lreports.lbl4.Text = "Total Documentos " + Monex1.ToString
        Lreports.lbl5.Text = NdesComis + Monex1.ToString
        Lreports.lbl6.Text = "Total Documentos " + Monex2.ToString
        Lreports.lbl7.Text = NdesComis + Monex2.ToString

        ' The first value is the row count, not a sum.
        Lreports.lblp1.Text = Lreports.dbh.Rows.Count
        Lreports.lblp2.Text = My_Formati(tot(0), DecTot, 1)
        Lreports.lblp3.Text = My_Formati(tot(1), DecTot, 1)
        Lreports.lblp4.Text = My_Formati(tot(2), DecTot, 1)
        Lreports.lblp5.Text = My_Formati(tot(3), DecTot, 1)
        Lreports.lblp6.Text = My_Formati(tot(4), DecTot, 1)
        Lreports.lblp7.Text = My_Formati(tot(5), DecTot, 1)
    End Sub
    ''' <summary>
    ''' Only columns 5 and 6 are summed. Cells that fail IsNumeric are skipped. For example, 10,
    ''' "abc" and 5 in column 5 give tot(0) = 15.
    ''' </summary>
    Private Sub SumaRepGerencValorizado()
        If Lreports.dbh.RowCount = 0 Then Exit Sub
        Dim i As Integer
        Dim tot(8) As Double

        Lreports.BorrarAqui()
        For i = 0 To Lreports.dbh.Rows.Count - 1
            If IsNumeric(Lreports.dbh.Item(5, i).Value) = True Then tot(0) += CDbl(Lreports.dbh.Item(5, i).Value)
            If IsNumeric(Lreports.dbh.Item(6, i).Value) = True Then tot(1) += CDbl(Lreports.dbh.Item(6, i).Value)
        Next

        ' lblmor is cleared here and in no other routine in this file.
        Lreports.lblmor.Text = ""
        Lreports.lbl1.Text = "Productos Listados"
        Lreports.lbl2.Text = "Total en " + Mone.ToString
        Lreports.lbl3.Text = "Total en " + Monex1.ToString
        Lreports.lblp1.Text = Lreports.dbh.Rows.Count
        Lreports.lblp2.Text = My_Formati(tot(0), DecTot, 1)
        Lreports.lblp3.Text = My_Formati(tot(1), DecTot, 1)
    End Sub
    ''' <summary>
    ''' Column 5 is shown as credit balance and column 6 as debt. Both are also shown in the other
    ''' currencies.
    ''' </summary>
    Private Sub SumaRepClientesAll()
        If Lreports.dbh.RowCount = 0 Then Exit Sub
        Dim i As Integer
        Dim tot(4) As Double

        Lreports.BorrarAqui()

        For i = 0 To Lreports.dbh.Rows.Count - 1
            If IsNumeric(Lreports.dbh.Item(5, i).Value) = True Then tot(0) += CDbl(Lreports.dbh.Item(5, i).Value)
            If IsNumeric(Lreports.dbh.Item(6, i).Value) = True Then tot(1) += CDbl(Lreports.dbh.Item(6, i).Value)
        Next
        Lreports.lbl1.Text = "Total Saldo a Favor " + Mone.ToString
        ' Each label for a second or third currency is set only when that currency name is not
        ' empty, so an unused currency leaves its label and value untouched.
        If Monex1.ToString <> "" Then Lreports.lbl2.Text = "Total Saldo a Favor " + Monex1.ToString
        If Monex2.ToString <> "" Then Lreports.lbl3.Text = "Total Saldo a Favor " + Monex2.ToString
        Lreports.lbl4.Text = "Total Deuda " + Mone.ToString
        If Monex1.ToString <> "" Then Lreports.lbl5.Text = "Total Deuda " + Monex1.ToString
        If Monex2.ToString <> "" Then Lreports.lbl6.Text = "Total Deuda " + Monex2.ToString

        Lreports.lblp1.Text = My_Formati(tot(0), DecTot, 1)
        ' The foreign amount is not summed from the grid. It is the base total converted with the
        ' collection rate that DevMonedaValorcambioDeCobroDBL returns for that currency.
        If Monex1.ToString <> "" Then Lreports.lblp2.Text = My_Formati(PriceInDifMoneyDownS(tot(0), DevMonedaValorcambioDeCobroDBL(Monex1.ToString)), DecTot, 1)
        If Monex2.ToString <> "" Then Lreports.lblp3.Text = My_Formati(PriceInDifMoneyDownS(tot(0), DevMonedaValorcambioDeCobroDBL(Monex2.ToString)), DecTot, 1)
        Lreports.lblp4.Text = My_Formati(tot(1), DecTot, 1)
        If Monex1.ToString <> "" Then Lreports.lblp5.Text = My_Formati(PriceInDifMoneyDownS(tot(1), DevMonedaValorcambioDeCobroDBL(Monex1.ToString)), DecTot, 1)
        If Monex2.ToString <> "" Then Lreports.lblp6.Text = My_Formati(PriceInDifMoneyDownS(tot(1), DevMonedaValorcambioDeCobroDBL(Monex2.ToString)), DecTot, 1)
    End Sub
    ''' <summary>
    ''' Nmonedax comes from the caller and is only added to the sales caption.
    ''' </summary>
    Private Sub SumaRepProdgetsSeals(ByVal Nmonedax As String)
        If Lreports.dbh.RowCount = 0 Then Exit Sub
        Dim i As Integer
        Dim tot(4) As Double

        Lreports.BorrarAqui()

        For i = 0 To Lreports.dbh.Rows.Count - 1
            If IsNumeric(Lreports.dbh.Item(7, i).Value) = True Then tot(0) += CDbl(Lreports.dbh.Item(7, i).Value)
            If IsNumeric(Lreports.dbh.Item(8, i).Value) = True Then tot(1) += CDbl(Lreports.dbh.Item(8, i).Value)
        Next
        Lreports.lbl1.Text = "Total Salidas "
        ' The outflow total is assigned without My_Formati, so it appears unformatted.
        Lreports.lblp1.Text = tot(0)
        Lreports.lbl2.Text = "Total Vendido " + Nmonedax
        Lreports.lblp2.Text = My_Formati(tot(1), DecTot, 1)

    End Sub


End Class
