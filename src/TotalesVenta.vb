''' <summary>
''' The totals of a document's lines as the sales screen works them out: each line is quantity by
''' price less its discount (written back as the line's total); the global discount and surcharge
''' percentages apply to the own lines and are spread over their tax bases; IVA1 to IVA3 and
''' PERCIBIDO take bases 0 to 3 and any other tax name is exempt (base 4); lines marked for third
''' parties total apart. Columnas gives the grid's columns of quantity, price, line total, discount
''' %, tax name, third-party mark, cost and pieces (-1 where the grid has none); by default those of
''' the sales grid that ELocal_inicia lays out.
''' </summary>
Friend Class TotalesVenta
    Friend SubTotal, Descuento, Recargo, Impuestos, Total, BaseTerceros, TotalTerceros, DescProductos, Costo, Piezas As Double
    Friend Bases(4), BasesT(4), Impuesto(2), ImpuestoT(2) As Double

    Friend Shared ReadOnly ColumnasVenta As Integer() = {0, 3, 4, 16, 5, 27, 11, 33}

    Private Shared Function Num(ByVal Valor As Object) As Double
        If IsNumeric(Valor) Then Return CDbl(Valor)
        Return 0
    End Function

    Private Shared Function Redondo(ByVal Valor As Double) As Double
        Return CDbl(My_Formati(Valor, decTot, 0))
    End Function

    Friend Sub New(ByVal Grid As DataGridView, ByVal PorcDesc As Double, ByVal PorcRec As Double, Optional ByVal Columnas As Integer() = Nothing)
        If Columnas Is Nothing Then Columnas = ColumnasVenta
        For Each Fila As DataGridViewRow In Grid.Rows
            Dim c = Function(i As Integer) If(Columnas(i) < 0, 0, Num(Fila.Cells(Columnas(i)).Value))
            Dim Linea As Double = Redondo(c(0) * c(1) * (1 - c(3) / 100))
            Fila.Cells(Columnas(2)).Value = Linea
            DescProductos += c(0) * c(1) - Linea
            Costo += c(0) * c(6)
            Piezas += c(7)
            Dim Casilla As Integer = DevTaxNameINT(CStr(Fila.Cells(Columnas(4)).Value))
            If Casilla >= 1 And Casilla <= 4 Then Casilla -= 1 Else Casilla = 4
            If c(5) = 1 Then
                BasesT(Casilla) += Linea
            Else
                Bases(Casilla) += Linea
                SubTotal += Linea
            End If
        Next
        Descuento = Redondo(SubTotal * PorcDesc / 100)
        Recargo = Redondo((SubTotal - Descuento) * PorcRec / 100)
        Dim Factor As Double = 1
        If SubTotal > 0 Then Factor = (SubTotal - Descuento + Recargo) / SubTotal
        Dim Tasas() As Double = {Iva1, Iva2, Iva3}
        For i As Integer = 0 To 4
            Bases(i) = Redondo(Bases(i) * Factor)
        Next
        For i As Integer = 0 To 2
            Impuesto(i) = Redondo(Bases(i) * Tasas(i) / 100)
            ImpuestoT(i) = Redondo(BasesT(i) * Tasas(i) / 100)
        Next
        Impuestos = Impuesto(0) + Impuesto(1) + Impuesto(2)
        BaseTerceros = BasesT(0) + BasesT(1) + BasesT(2) + BasesT(3) + BasesT(4)
        TotalTerceros = BaseTerceros + ImpuestoT(0) + ImpuestoT(1) + ImpuestoT(2)
        Total = SubTotal - Descuento + Recargo + Impuestos
    End Sub
End Class
