' Computes footer totals for several report grids and writes them into caption/value label pairs
' on Lreports. Each method walks every row of the shared grid Lreports.dbh, sums chosen columns
' into a local array or local variables, and then fills lblN with a caption and lblpN with the
' matching formatted total. All methods return at once when the grid has no rows; otherwise they
' call Lreports.BorrarAqui before setting any label. Captions take currency and tax names from
' Mone and IVApais, except the X2 variant, which takes a currency name argument. Quantities are
' formatted with 3 decimals and money with decTot decimals.
Partial Public Class ReportsAll


#Region "INFORME DE SERVICIOS"
    ''' <summary>
    ''' Sums column 4 (units), column 5 (cost without tax), column 6 (outputs) and column 7 (tax).
    ''' Only column 7 is tested with IsNumeric, so a non-numeric tax cell adds nothing.
    ''' </summary>
    Private Sub sumaInformeServicios()
        If Lreports.dbh.RowCount = 0 Then Exit Sub
        Lreports.BorrarAqui()
        Dim i As Integer
        Dim a(18) As Double
        For i = 0 To Lreports.dbh.Rows.Count - 1
            a(0) += Lreports.dbh.Item(4, i).Value
            a(1) += Lreports.dbh.Item(5, i).Value
            a(2) += Lreports.dbh.Item(6, i).Value
            If IsNumeric(Lreports.dbh.Item(7, i).Value) = True Then
                a(3) += Lreports.dbh.Item(7, i).Value
            End If
        Next
        Lreports.lbl1.Text = ("Salidas Uni.")
        Lreports.lbl2.Text = ("Costo Salidas Sin/" & IVApais.ToString & Mone.ToString)
        Lreports.lbl3.Text = ("Total Salidas " & Mone.ToString)
        Lreports.lbl4.Text = ("Total " & IVApais.ToString & " " & Mone.ToString)
        Lreports.lbl5.Text = ("Total Salidas + " & IVApais.ToString & " " & Mone.ToString)

        Lreports.lblp1.Text = My_Formati(a(0), 3, 0)
        Lreports.lblp2.Text = My_Formati(a(1), decTot, 1)
        Lreports.lblp3.Text = My_Formati(a(2), decTot, 1)
        Lreports.lblp4.Text = My_Formati(a(3), decTot, 1)
        ' Outputs plus tax. For example, 100 in outputs and 16 in tax show 116.
        Lreports.lblp5.Text = My_Formati(a(2) + a(3), decTot, 1)
    End Sub
#End Region

#Region "INFORME DE PRODUCTOS REMOVIDOS DE VENTA"
    ''' <summary>
    ''' Sums quantity from column 2 and amount from column 6. Cells that are not numeric are
    ''' skipped.
    ''' </summary>
    Private Sub SumaInformeRemovidosVenta()
        If Lreports.dbh.RowCount = 0 Then Exit Sub
        Dim i As Integer
        Dim a(18) As Double 'cantidad, total
        Lreports.BorrarAqui()
        For i = 0 To Lreports.dbh.Rows.Count - 1
            If IsNumeric(Lreports.dbh.Item(2, i).Value) = True Then
                a(0) = a(0) + Lreports.dbh.Item(2, i).Value
            End If
            If IsNumeric(Lreports.dbh.Item(6, i).Value) = True Then
                a(1) = a(1) + Lreports.dbh.Item(6, i).Value
            End If
        Next
        Lreports.lbl1.Text = ("Cantidades")
        Lreports.lbl2.Text = ("Total " & Mone.ToString)
        Lreports.lblp1.Text = My_Formati(a(0), 3, 0)
        Lreports.lblp2.Text = My_Formati(a(1), decTot, 1)
    End Sub
#End Region

#Region "INFORME DE CONSUMO POR VENDEDOR DIARIO"

    ''' <summary>
    ''' Sums column 1 into a(0) and column 2 into a(1). Cells that are not numeric are skipped.
    ''' </summary>
    Private Sub SumaVendedoresDiario()
        If Lreports.dbh.RowCount = 0 Then Exit Sub
        Dim i As Integer
        Dim a(18) As Double 'cantidad, total
        Lreports.BorrarAqui()
        For i = 0 To Lreports.dbh.Rows.Count - 1
            If IsNumeric(Lreports.dbh.Item(1, i).Value) = True Then
                a(0) = a(0) + Lreports.dbh.Item(1, i).Value
            End If
            If IsNumeric(Lreports.dbh.Item(2, i).Value) = True Then
                a(1) = a(1) + Lreports.dbh.Item(2, i).Value
            End If
        Next
        Lreports.lbl1.Text = ("Total vendido " & Mone.ToString)
        Lreports.lbl2.Text = ("Total Piezas ")
        ' a(0) is assigned as a Double and converted to text directly, so it does not go through
        ' My_Formati like the other values.
        Lreports.lblp1.Text = (a(0))
        Lreports.lblp2.Text = My_Formati(a(1), decTot, 1)
    End Sub
#End Region

#Region "INFORME DE PRODUCTOS VENDIDOS EN RANGO VERSION X2"
    ''' <summary>
    ''' Splits the column 6 amounts by the tax class returned by DevTaxNameINT for column 4. Classes
    ''' 1 to 4 go to b1 to b4, and any other class goes to b5, which is shown as the exempt total.
    ''' </summary>
    Private Sub Suma_Inf_ProdVendidosEnRango()
        If Lreports.dbh.RowCount = 0 Then Exit Sub
        Dim i As Integer
        Dim a(4) As Double
        Dim b1 As Double
        Dim b2 As Double
        Dim b3 As Double
        Dim b4 As Double
        Dim b5 As Double
        Dim xtob10 As Double
        Dim xt10 As Double



        Lreports.BorrarAqui()
        For i = 0 To Lreports.dbh.Rows.Count - 1
            ' The tax class for each row comes from column 4 through DevTaxNameINT.
            Dim xRs = DevTaxNowValorDbl(Lreports.dbh.Item(4, i).Value)
            If IsNumeric(Lreports.dbh.Item(5, i).Value) = True Then
                a(0) += Lreports.dbh.Item(5, i).Value
            End If

            Select Case DevTaxNameINT(Lreports.dbh.Item(4, i).Value)

                Case 1 'GENERAL
                    ' Column 6 is added without an IsNumeric test, unlike columns 5 and 7.
                    b1 += Lreports.dbh.Item(6, i).Value
                Case 2 'REDUCIDO
                    b2 += Lreports.dbh.Item(6, i).Value
                Case 3 'ADICIONAL
                    b3 += Lreports.dbh.Item(6, i).Value
                Case 4 'ULTRA
                    b4 += Lreports.dbh.Item(6, i).Value
                Case Else
                    b5 += Lreports.dbh.Item(6, i).Value
            End Select
            If IsNumeric(Lreports.dbh.Item(7, i).Value) = True Then
                a(1) = a(1) + Lreports.dbh.Item(7, i).Value
            End If
        Next

        Lreports.lbl1.Text = ("Salidas Prd.")
        Lreports.lbl2.Text = ("Total Costo " & Mone.ToString)
        Lreports.lbl3.Text = ("Total Exento " & Mone.ToString)
        Lreports.lbl4.Text = ("Total Base Imp. " & Mone.ToString)
        Lreports.lbl5.Text = ("Total " & IVApais.ToString & " " & Mone.ToString)
        Lreports.lbl6.Text = ("Total Salidas + " & IVApais.ToString & " " & Mone.ToString)


        Lreports.lblp1.Text = My_Formati(a(0), 3, 1)
        Lreports.lblp2.Text = My_Formati(a(1), decTot, 1)
        ' The tax base is the sum of the four class bases, each first passed through My_Formati
        ' with flag 0 and converted back with CDbl. Each class is therefore rounded on its own
        ' before the sum.
        xt10 = CDbl(My_Formati(b1, decTot, 0)) + CDbl(My_Formati(b2, decTot, 0)) + CDbl(My_Formati(b3, decTot, 0)) + CDbl(My_Formati(b4, decTot, 0))
        Lreports.lblp3.Text = My_Formati(b5, decTot, 1)
        Lreports.lblp4.Text = My_Formati(xt10, decTot, 1)
        ' Tax is worked out per class: the rounded base times the class rate divided by 100,
        ' rounded again, then added up. For example, b1 = 100 at Iva1 = 16 gives 16, and b2 = 50
        ' at Iva2 = 8 gives 4, so xtob10 = 20.
        xtob10 = My_Formati(My_Formati(b1, decTot, 0) * Format(Iva1, "00.00") / 100, decTot, 0)
        xtob10 += My_Formati(My_Formati(b2, decTot, 0) * Format(Iva2, "00.00") / 100, decTot, 0)
        xtob10 += My_Formati(My_Formati(b3, decTot, 0) * Format(Iva3, "00.00") / 100, decTot, 0)
        ' Class 4 is multiplied by a rate of 0. Its base counts in xt10 but adds no tax.
        xtob10 += My_Formati((My_Formati(b4, decTot, 0) * Format(0, "00.00") / 100), decTot, 0)

        Lreports.lblp5.Text = My_Formati(xtob10, decTot, 1)
        ' The grand total is taxable base plus tax plus exempt. With the example above and b5 =
        ' 30, the total is 150 + 20 + 30 = 200.
        Lreports.lblp6.Text = My_Formati(xt10 + xtob10 + b5, decTot, 1)


    End Sub

    ''' <summary>
    ''' Sums columns 3, 8, 10, 11, 13 and 14 into a(0) to a(5). The totals appear in the same order
    ''' as the captions: quantity, subtotal, global discount, subtotal minus discount, tax and grand
    ''' total. Nmoneda replaces Mone in the captions.
    ''' </summary>
    Friend Sub Suma_Inf_ProdVendidosEnRangoX2(ByVal Nmoneda As String)
        If Lreports.dbh.RowCount = 0 Then Exit Sub
        Dim i As Integer
        Dim a(8) As Double
        Lreports.BorrarAqui()
        For i = 0 To Lreports.dbh.Rows.Count - 1
            If IsNumeric(Lreports.dbh.Item(3, i).Value) = True Then
                a(0) += Lreports.dbh.Item(3, i).Value
            End If

            If IsNumeric(Lreports.dbh.Item(8, i).Value) = True Then
                a(1) = a(1) + Lreports.dbh.Item(8, i).Value
            End If
            If IsNumeric(Lreports.dbh.Item(10, i).Value) = True Then
                a(2) = a(2) + Lreports.dbh.Item(10, i).Value
            End If
            If IsNumeric(Lreports.dbh.Item(11, i).Value) = True Then
                a(3) = a(3) + Lreports.dbh.Item(11, i).Value
            End If
            If IsNumeric(Lreports.dbh.Item(13, i).Value) = True Then
                a(4) = a(4) + Lreports.dbh.Item(13, i).Value
            End If
            If IsNumeric(Lreports.dbh.Item(14, i).Value) = True Then
                a(5) = a(5) + Lreports.dbh.Item(14, i).Value
            End If

        Next

        Lreports.lbl1.Text = ("T. Cantidades")
        Lreports.lbl2.Text = ("Sub Total " & Nmoneda)
        Lreports.lbl3.Text = ("Dcto Global " & Nmoneda)
        Lreports.lbl4.Text = ("Sub Total - Dcto Global " & Nmoneda)
        Lreports.lbl5.Text = (IVApais.ToString & " " & Nmoneda)
        Lreports.lbl6.Text = ("Total General + " & IVApais.ToString & " " & Nmoneda)

        Try
            Lreports.lblp1.Text = My_Formati(a(0), 3, 1)
            Lreports.lblp2.Text = My_Formati(a(1), decTot, 1)
            Lreports.lblp3.Text = My_Formati(a(2), decTot, 1)
            Lreports.lblp4.Text = My_Formati(a(3), decTot, 1)
            Lreports.lblp5.Text = My_Formati(a(4), decTot, 1)
            Lreports.lblp6.Text = My_Formati(a(5), decTot, 1)
            ' After the totals are shown, each numeric code in column 2 is replaced in the grid
            ' with the text returned by DevolverDepartayMarcaSTR(0, code). For example, a cell
            ' "12" passes 12 through Val and CInt. This changes the grid contents, not just the
            ' footer.
            For i = 0 To Lreports.dbh.RowCount - 1
                If IsNumeric(Lreports.dbh.Item(2, i).Value) = True Then
                    Dim li = DevolverDepartayMarcaSTR(0, CInt(Val(Lreports.dbh.Item(2, i).Value)))
                    Lreports.dbh.Item(2, i).Value = li
                End If
            Next


        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "INFORME DE CONSUMO DE PRODUCTOS AJUSTES DE ENTRADAS"
    ''' <summary>
    ''' Sums the quantities from column 3, and the costs from column 4 weighted by those quantities.
    ''' </summary>
    Private Sub SumaProd_aj_Ing()
        If Lreports.dbh.RowCount = 0 Then Exit Sub
        Dim i As Integer
        Dim a(18) As Double 'cantidad, total
        Lreports.BorrarAqui()
        For i = 0 To Lreports.dbh.Rows.Count - 1
            If IsNumeric(Lreports.dbh.Item(3, i).Value) = True Then
                a(0) = a(0) + Lreports.dbh.Item(3, i).Value
            End If
            If IsNumeric(Lreports.dbh.Item(4, i).Value) = True AndAlso IsNumeric(Lreports.dbh.Item(3, i).Value) = True Then
                ' Cost is the unit value in column 4 times the quantity in column 3. For example,
                ' 5 units at 2.50 add 12.50. Columns 3 and 4 are both checked as numeric here.
                a(1) = a(1) + Lreports.dbh.Item(4, i).Value * Lreports.dbh.Item(3, i).Value
            End If
        Next
        Lreports.lbl1.Text = ("Cantidades.")
        Lreports.lbl2.Text = ("Total Costo " & Mone.ToString)
        Lreports.lblp1.Text = (My_Formati(a(0), 3, 0))
        Lreports.lblp2.Text = My_Formati(a(1), decTot, 1)
    End Sub
#End Region

#Region "INFORME DE SERVICIOS CONTROLADOS"
    ''' <summary>
    ''' Splits rows by the flag in column 7. A Val of 1 sends columns 4 to 6 to a(3) to a(5), shown
    ''' as "Devuelto". Any other value, including a blank that Val reads as 0, sends them to a(0) to
    ''' a(2).
    ''' </summary>
    Private Sub SumaServiciosCTRLS()
        If Lreports.dbh.RowCount = 0 Then Exit Sub
        Dim i As Integer
        Dim a(7) As Double
        Lreports.BorrarAqui()
        For i = 0 To Lreports.dbh.Rows.Count - 1
            If Val(Lreports.dbh.Item(7, i).Value) = 1 Then
                If IsNumeric(Lreports.dbh.Item(4, i).Value) = True Then
                    a(3) = a(3) + Lreports.dbh.Item(4, i).Value
                End If
                If IsNumeric(Lreports.dbh.Item(5, i).Value) = True Then
                    a(4) = a(4) + Lreports.dbh.Item(5, i).Value
                End If
                If IsNumeric(Lreports.dbh.Item(6, i).Value) = True Then
                    a(5) = a(5) + Lreports.dbh.Item(6, i).Value
                End If
            Else
                If IsNumeric(Lreports.dbh.Item(4, i).Value) = True Then
                    a(0) = a(0) + Lreports.dbh.Item(4, i).Value
                End If
                If IsNumeric(Lreports.dbh.Item(5, i).Value) = True Then
                    a(1) = a(1) + Lreports.dbh.Item(5, i).Value
                End If
                If IsNumeric(Lreports.dbh.Item(6, i).Value) = True Then
                    a(2) = a(2) + Lreports.dbh.Item(6, i).Value
                End If
            End If
        Next
        Lreports.lbl1.Text = ("Salidas")
        Lreports.lbl2.Text = ("Total Bruto " & Mone.ToString)
        Lreports.lbl3.Text = ("Total " & IVApais.ToString & " " & Mone.ToString)
        ' lbl4 and lblp4 are set to empty text. This leaves a blank row between the outgoing block
        ' and the returned block.
        Lreports.lbl4.Text = ("")
        Lreports.lbl5.Text = ("Devuelto")
        Lreports.lbl6.Text = ("Total Bruto " & Mone.ToString)
        Lreports.lbl7.Text = ("Total " & IVApais.ToString & " " & Mone.ToString)
        Lreports.lbl16.Text = ("Tot. Salidas")
        Lreports.lbl17.Text = ("Total Bruto " & Mone.ToString)
        Lreports.lbl18.Text = ("Total " & IVApais.ToString & " " & Mone.ToString)
        Lreports.lblp1.Text = My_Formati(a(0), 3, 1)
        Lreports.lblp2.Text = My_Formati(a(1), decTot, 1)
        Lreports.lblp3.Text = My_Formati(a(2), decTot, 1)
        Lreports.lblp4.Text = ("")
        Lreports.lblp5.Text = My_Formati(a(3), 3, 1)
        Lreports.lblp6.Text = My_Formati(a(4), decTot, 1)
        Lreports.lblp7.Text = My_Formati(a(5), decTot, 1)
        ' Net rows subtract returned from outgoing. For example, 10 units out and 2 returned show
        ' 8.
        Lreports.lblp16.Text = My_Formati(a(0) - a(3), 3, 1)
        Lreports.lblp17.Text = My_Formati(a(1) - a(4), decTot, 1)
        Lreports.lblp18.Text = My_Formati(a(2) - a(5), decTot, 1)
    End Sub
#End Region

#Region "INFORME DE PRODUCTOS CONSUMIDOS INTERNO"
    ''' <summary>
    ''' Sums quantity from column 2 and amount from column 6, skipping cells that are not numeric.
    ''' The logic is the same as SumaInformeRemovidosVenta.
    ''' </summary>
    Private Sub SumaConsPropios()
        If Lreports.dbh.RowCount = 0 Then Exit Sub
        Dim i As Integer
        Dim a(18) As Double 'cantidad, total
        Lreports.BorrarAqui()
        For i = 0 To Lreports.dbh.Rows.Count - 1
            If IsNumeric(Lreports.dbh.Item(2, i).Value) = True Then
                a(0) = a(0) + Lreports.dbh.Item(2, i).Value
            End If
            If IsNumeric(Lreports.dbh.Item(6, i).Value) = True Then
                a(1) = a(1) + Lreports.dbh.Item(6, i).Value
            End If
        Next
        Lreports.lbl1.Text = ("Cantidades")
        Lreports.lbl2.Text = ("Total " & Mone.ToString)
        Lreports.lblp1.Text = My_Formati(a(0), 3, 0)
        Lreports.lblp2.Text = My_Formati(a(1), decTot, 1)
    End Sub
#End Region

End Class
