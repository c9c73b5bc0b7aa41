Partial Public Class PagoCtrlNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Adds up the payments of the grid (column 4, local currency) against the total and shows what
    ''' is missing or left over. A retention among them (category 7) is offered to the sales book
    ''' when the income is processed.
    ''' </summary>
    Friend Sub SumaPagos()
        Dim Pagado As Double = 0
        RetencionTipo = False
        lblpgo.Text = ""
        For i As Integer = 0 To DbPagos.RowCount - 1
            If IsNumeric(DbPagos.Item(4, i).Value) Then Pagado += CDbl(DbPagos.Item(4, i).Value)
            If Esther.DevCategoriaMedioPagoBYTE(DbPagos.Item(9, i).Value) = 7 Then RetencionTipo = True
            lblpgo.Text = DbPagos.Item(9, i).Value
        Next
        If DbPagos.RowCount > 1 Then lblpgo.Text = Esther.DevCategoriaMedioPagoSTR(11)
        LblPagado.Text = My_Formati(Pagado, decTot, 1)
        Dim Diferencia As Double = CDbl(LblFinal.Text) - Pagado
        LblFalta.Text = My_Formati(Math.Abs(Diferencia), decTot, 1)
        Label4.Text = If(Diferencia > 0, "Falta", If(Diferencia < 0, "Excedente", "Pago Exacto"))
        LblfinalE.Text = Mone.ToString & " " & LblFinal.Text
        LblPagadoE.Text = Mone.ToString & " " & LblPagado.Text
        LblFaltaE.Text = Mone.ToString & " " & LblFalta.Text
        LblfinalEDIV.Text = "" : LblPagadoEDIV.Text = "" : LblFaltaEDIV.Text = ""
        If PvpEnOtraMOneda And LocalTasaCambio > 0 Then
            LblfinalEDIV.Text = Monex1.ToString & " " & My_Formati(PriceInDifMoneyDownS(LblFinal.Text, LocalTasaCambio), decTot, 1)
            LblPagadoEDIV.Text = Monex1.ToString & " " & My_Formati(PriceInDifMoneyDownS(Pagado, LocalTasaCambio), decTot, 1)
            LblFaltaEDIV.Text = Monex1.ToString & " " & My_Formati(PriceInDifMoneyDownS(Math.Abs(Diferencia), LocalTasaCambio), decTot, 1)
        End If
    End Sub

    ''' <summary>
    ''' The payments for the receipt: a header row, then one row a payment (means, currency, amount,
    ''' reference), rows split by " -!>" and cells by "|".
    ''' </summary>
    Friend Function LineaPagoStandar() As String
        Dim Lineas As String = "Medio|Moneda|Monto|Referencia"
        For Each Fila As DataGridViewRow In DbPagos.Rows
            Lineas &= " -!>" & CStr(Fila.Cells(1).Value) & "|" & CStr(Fila.Cells(2).Value) & "|" & CStr(Fila.Cells(3).Value) & "|" & CStr(Fila.Cells(5).Value)
        Next
        Return Lineas
    End Function

    ''' <summary>
    ''' A new income or expense gets its control number, under which its payments are kept.
    ''' </summary>
    Private Sub PagoCtrlNew_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If Val(LblPedidoE.Text) = 0 Then
            LblPedidoE.Text = AumentarNumbers("p"c)
            CargarPagos(Val(LblPedidoE.Text), DevTipoDocumentoSoloPagosByte(LblTipoDoc.Text))
            SumaPagos()
        End If
        Button7.Focus()
    End Sub

    ''' <summary>
    ''' Takes a payment with the company's payment means: money in for an income, out for an
    ''' expense; going over the total is checked when processing.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        Dim Salida As Boolean = (LblEntraoSale.Text = "1")
        Dim Falta As Double = Math.Max(CDbl(LblFinal.Text) - CDbl(LblPagado.Text), 0)
        MediosPagosAdd.PrepararlosPagos(2, LblTipoDoc.Text, Val(LblTotSaldoAFavor.Text), Val(LblPedidoE.Text), Falta, Val(lbllocalid.Text), "", LblCedulaNro.Text,
                                        If(Salida, 2, 1), Salida, False, CDbl(lblafavorA.Text), CDbl(lblafavorB.Text), CDbl(lblafavorC.Text), 0,
                                        LblTipo.Text & " " & LblNrodoc.Text, Val(LblRegistarenMOneda.Text), LblCondicionarMonedas.Text = "1",
                                        LblOperador.Text, LblEstation.Text, True, False, False)
        MediosPagosAdd.ShowDialog()
        CargarPagos(Val(LblPedidoE.Text), DevTipoDocumentoSoloPagosByte(LblTipoDoc.Text))
        SumaPagos()
    End Sub

    Private Sub Selecc()
        If DbPagos.Rows.Count = 0 OrElse DbPagos.CurrentRow Is Nothing Then Exit Sub
        slrow = DbPagos.CurrentRow.Index
        Btndeletepay.Enabled = True
    End Sub

    Private Sub DbPagos_Click(sender As Object, e As EventArgs) Handles DbPagos.Click
        Selecc()
    End Sub

    Private Sub DbPagos_KeyUp(sender As Object, e As KeyEventArgs) Handles DbPagos.KeyUp
        Selecc()
    End Sub

    ''' <summary>
    ''' Deletes the chosen payment, except a certified one (column 23).
    ''' </summary>
    Private Sub Btndeletepay_Click(sender As Object, e As EventArgs) Handles Btndeletepay.Click
        Btndeletepay.Enabled = False
        If DbPagos.Rows.Count = 0 Or slrow >= DbPagos.Rows.Count Then Exit Sub
        If DbPagos.Item(23, slrow).Value Then
            MsgBox("¡No se puede eliminar un pago Certificado!", MsgBoxStyle.Exclamation, "Error al eliminar medio de pago certificado") : Exit Sub
        End If
        If MsgBox("¿Desea eliminar el Pago " & DbPagos.Item(1, slrow).Value & "?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Eliminar pago seleccionado") = MsgBoxResult.No Then Exit Sub
        If Not Inst_Borrar_Pago(Val(DbPagos.Item(7, slrow).Value), Val(DbPagos.Item(24, slrow).Value)) Then
            MsgBox("¡No se pudo eliminar el medio de pago seleccionado!", MsgBoxStyle.Exclamation, "Error al eliminar el medio de pago")
        End If
        CargarPagos(Val(LblPedidoE.Text), DevTipoDocumentoSoloPagosByte(LblTipoDoc.Text))
        SumaPagos()
    End Sub

    ''' <summary>
    ''' Records the income (LblEntraoSale 0) or expense (1) of kind LblTipo.Tag with its payments.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        SumaPagos()
        If DbPagos.RowCount = 0 Then
            MsgBox("¡No ha determinado ningún pago!", MsgBoxStyle.Exclamation, "Hey, escoge los pagos") : Exit Sub
        End If
        If LblEntraoSale.Text = "1" Then
            ProcesarEgreso(CByte(Val(LblTipo.Tag)), CInt(Val(LblPedidoE.Text)))
        Else
            ProcesarIngresos(CByte(Val(LblTipo.Tag)), CInt(Val(LblPedidoE.Text)))
        End If
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        RegresarAVentasToolStripMenuItem.PerformClick()
    End Sub
End Class
