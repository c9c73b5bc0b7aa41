' Draws one sheet of a printed dispatch guide ("Guía de Despacho") as a page handler. It lays out
' a header, then the customer, address and transport block, then the item rows, and finally either
' the footer or a continuation note. Vertical position is carried in Cory and horizontal origin in
' CorX. Rows come from Objtt starting at ItemsImpresos, which survives across calls, so each call
' resumes where the previous sheet stopped. Layout positions, font sizes and on/off switches are
' read from the Plt_Opciones array.
Imports Clinicas.ModMain
Imports System.Drawing.Printing
Imports TfhkaNet.IF.VE
Imports DFiscalCOM
Partial Public Class Facturacion
    Private Sub GuiaDespacho1(sender As Object, ev As PrintPageEventArgs)
        Dim newString As New StringFormat()
        ' Option 47 serves both as the data font size and as the base of the line step: with
        ' option 47 = 9, each line advances 17 units.
        Dim cant_lines As Integer = Plt_Opciones(47) + 8
        Dim TAMANO_FILAS As Integer = Plt_Opciones(48) + 7
        Dim EncabezadoDetalles As New Font("Arial", 8, FontStyle.Bold)
        Dim drawFormat As New StringFormat(StringFormatFlags.NoClip)
        drawFormat.Alignment = StringAlignment.Near
        ' newString right-aligns, so text drawn with it at option 23 or 33 ends at that X instead
        ' of starting there.
        newString.Alignment = StringAlignment.Far
        ' The starting Y comes from option 17 in steps of 20 units; TituloFactura then draws the
        ' title block and returns the Y below it.
        Cory = Plt_Opciones(17) * 20
        CorX = ev.MarginBounds.Left - 70
        Cory = TituloFactura(ev, Plt_Opciones(3), Cory, CorX, Val(Plt_Opciones(9)), Val(Plt_Opciones(40)), Val(Plt_Opciones(41)), Val(Plt_Opciones(44)))
        ' Cory1 marks the top of the customer block so that the frame drawn later spans exactly
        ' from here to the current Cory.
        Dim Cory1 As Integer = Cory + 2
        Cory += cant_lines + 5
        If Plt_Opciones(8) = 1 Then ev.Graphics.DrawString("Guía de Despacho # " & ModMain.NGuiaDespacho, New Font("Arial", 12, FontStyle.Bold), Brushes.Black, Plt_Opciones(23), Cory, newString)
        Cory += cant_lines + 5
        If itipocon1.ToString <> "" Then
            ev.Graphics.DrawString("Fecha Emisión: " & FechaEmite1.ToString & ",    Correspondiente al Documento # " & itipocon1.ToString, New Font("Arial", CInt(Val(Plt_Opciones(47))), FontStyle.Regular), Brushes.Black, Plt_Opciones(23), Cory, newString)
        Else
            ev.Graphics.DrawString("Fecha Emisión: " & FechaEmite1.ToString, New Font("Arial", CInt(Val(Plt_Opciones(47))), FontStyle.Regular), Brushes.Black, Plt_Opciones(23), Cory, newString)
        End If
        Cory += cant_lines
        ev.Graphics.DrawString("Motivo: ", New Font("Arial", CInt(Val(Plt_Opciones(47))), FontStyle.Bold), Brushes.Black, Plt_Opciones(22), Cory)
        ev.Graphics.DrawString(NdetallesExtras.ToString & ", " & mensajeNuevo1.ToString, New Font("Arial", CInt(Val(Plt_Opciones(47))), FontStyle.Regular), Brushes.Black, Plt_Opciones(22) + 60, Cory)
        Cory += cant_lines
        ev.Graphics.DrawString(ModMain.ClienteSTR.ToString, New Font("Arial", CInt(Val(Plt_Opciones(47))), FontStyle.Regular), Brushes.Black, Plt_Opciones(22), Cory)
        ev.Graphics.DrawString(clinti1.ToString, New Font("Arial", CInt(Val(Plt_Opciones(47))), FontStyle.Bold), Brushes.Black, Plt_Opciones(22) + 90, Cory)
        Cory += cant_lines
        ev.Graphics.DrawString(ModMain.IDpais.ToString & ": ", New Font("Arial", CInt(Val(Plt_Opciones(47))), FontStyle.Regular), Brushes.Black, Plt_Opciones(22), Cory)

        ev.Graphics.DrawString(cii1.ToString, New Font("Arial", CInt(Val(Plt_Opciones(47))), FontStyle.Bold), Brushes.Black, Plt_Opciones(22) + 90, Cory)


        ' In VB string comparison Nothing equals the empty string, so this draws the phone label
        ' only when tili1 has text.
        If tili1.ToString <> Nothing Then
            ev.Graphics.DrawString("Telefono:", New Font("Arial", CInt(Val(Plt_Opciones(47))), FontStyle.Regular), Brushes.Black, Plt_Opciones(22) + 250, Cory)
            ev.Graphics.DrawString(tili1.ToString, New Font("Arial", CInt(Val(Plt_Opciones(47))), FontStyle.Bold), Brushes.Black, Plt_Opciones(22) + 330, Cory)
        End If

        If vendedor1.ToString <> Nothing Then
            ' The outer check is repeated here; the seller is shown only when option 5 is also 1.
            If vendedor1.ToString <> Nothing And Plt_Opciones(5) = 1 Then
                ev.Graphics.DrawString("Vendedor:", New Font("Arial", CInt(Val(Plt_Opciones(47))), FontStyle.Regular), Brushes.Black, Plt_Opciones(22) + 520, Cory)
                ev.Graphics.DrawString(vendedor1.ToString, New Font("Arial", CInt(Val(Plt_Opciones(47))), FontStyle.Bold), Brushes.Black, Plt_Opciones(22) + 590, Cory)
            End If
        End If

        Cory += cant_lines
        ev.Graphics.DrawString("Dirección:", New Font("Arial", CInt(Val(Plt_Opciones(47))), FontStyle.Regular), Brushes.Black, Plt_Opciones(22), Cory)
        ' The address box starts 90 units right of option 22, ends at option 23, and is two font
        ' sizes tall, so long addresses wrap inside it; NoClip lets a third line spill below the
        ' box.
        Dim caja As New Rectangle(Plt_Opciones(22) + 90, Cory, Val(Plt_Opciones(23)) - Val(Plt_Opciones(22) + 90), Val(Plt_Opciones(47)) * 2)
        ev.Graphics.DrawString(diri1.ToString, New Font("Arial", Plt_Opciones(47)), Brushes.Black, caja, drawFormat)

        ' Advancing three font-size units leaves room for the two wrapped address lines before the
        ' dispatch address.
        Cory += Val(Plt_Opciones(47)) * 3
        ev.Graphics.DrawString("Despacho:", New Font("Arial", CInt(Val(Plt_Opciones(47))), FontStyle.Regular), Brushes.Black, Plt_Opciones(22), Cory)
        Dim caja1 As New Rectangle(Plt_Opciones(22) + 90, Cory, Val(Plt_Opciones(23)) - Val(Plt_Opciones(22) + 90), Val(Plt_Opciones(47)) * 2)
        ev.Graphics.DrawString(diri2.ToString, New Font("Arial", Plt_Opciones(47)), Brushes.Black, caja1, drawFormat)
        Cory += Val(Plt_Opciones(47))
        Dim TransportectrA As Boolean = False
        If Plt_Opciones(7) = 1 Then
            Cory += cant_lines
            If Transportes1.ToString <> Nothing Then
                ev.Graphics.DrawString("Transporte: ", New Font("Arial", CInt(Val(Plt_Opciones(47))), FontStyle.Regular), Brushes.Black, Plt_Opciones(22), Cory)
                ev.Graphics.DrawString(Microsoft.VisualBasic.Left(Transportes1.ToString, 50), New Font("Arial", CInt(Val(Plt_Opciones(47))), FontStyle.Bold), Brushes.Black, Plt_Opciones(22) + 130, Cory)
                TransportectrA = True
            End If
        End If
        Cory += 20

        ' The frame uses Cory1 as its top and the current Cory as its bottom, enclosing every
        ' customer line drawn above.
        If Plt_Opciones(58) = 1 Then ev.Graphics.DrawRectangle(Pens.Black, CorX - 2, Cory1, ev.MarginBounds.Width + 140, Cory - Cory1)

        Cory += 18 * Plt_Opciones(18)

        ev.Graphics.DrawString("Cantidad", New Font("Arial", Plt_Opciones(48), FontStyle.Bold), Brushes.Black, Plt_Opciones(33), Cory, newString)
        If Plt_Opciones(27) = 1 Then
            ev.Graphics.DrawString("Código", New Font("Arial", Plt_Opciones(48), FontStyle.Bold), Brushes.Black, Plt_Opciones(34), Cory)
        End If
        ev.Graphics.DrawString("Descripción", New Font("Arial", Plt_Opciones(48), FontStyle.Bold), Brushes.Black, Plt_Opciones(35), Cory)
        If Plt_Opciones(29) = 1 Then
            ev.Graphics.DrawString(ModMain.GarantiaCampo.ToString, New Font("Arial", Plt_Opciones(48), FontStyle.Bold), Brushes.Black, Plt_Opciones(36), Cory)
        End If
        Cory += 20
        Dim EncabezadoDetalles1 As New Font("Arial", Plt_Opciones(48), FontStyle.Regular)
        Dim aar As String
        Dim mas As String
        Dim cantDat As String
        ' Stops when this sheet holds MaxItems lines or when the running row index passes
        ' MaximoTotal; ItemsActuales counts lines on this sheet, while ItemsImpresos indexes rows
        ' across all sheets.
        Do While ItemsActuales < MaxItems
            If ItemsImpresos > MaximoTotal Then Exit Do
            ' The quantity is drawn only for values above zero; CDbl raises an error if column 0
            ' is not numeric.
            If CDbl(Objtt.Item(0, ItemsImpresos).Value) > 0 Then
                aar = ""
                ' With option 49 on, the unit from column 6 is appended, and column 22 replaces it
                ' whenever column 23 is greater than 1.
                If Plt_Opciones(49) = 1 Then
                    aar = "  " & Objtt.Item(6, ItemsImpresos).Value
                    If Val(Objtt.Item(23, ItemsImpresos).Value) > 1 Then aar = "  " & Objtt.Item(22, ItemsImpresos).Value
                End If
                ev.Graphics.DrawString(Objtt.Item(0, ItemsImpresos).Value & aar, EncabezadoDetalles1, Brushes.Black, Plt_Opciones(33), Cory, newString)
            End If
            If Plt_Opciones(27) = 1 Then ev.Graphics.DrawString(Microsoft.VisualBasic.Left(CStr(Objtt.Item(1, ItemsImpresos).Value), 15), EncabezadoDetalles1, Brushes.Black, Plt_Opciones(34), Cory)
            mas = ""
            If CStr(Objtt.Item(18, ItemsImpresos).Value) <> "" And CStr(Objtt.Item(19, ItemsImpresos).Value) <> "" Then mas = " Lote # " & Objtt.Item(18, ItemsImpresos).Value & "-" & Objtt.Item(19, ItemsImpresos).Value
            cantDat = Objtt.Item(2, ItemsImpresos).Value & mas
            ' The replacements are case-sensitive, so only "total" and "TOTAL" change and a form
            ' like "Total" prints unchanged; the text is cut to option 42 characters.
            ev.Graphics.DrawString(Microsoft.VisualBasic.Left(cantDat.Replace("total", "t*tal").Replace("TOTAL", "T*TAL"), Plt_Opciones(42)), EncabezadoDetalles1, Brushes.Black, Plt_Opciones(35), Cory)
            ' The wrap test uses the length of column 2 alone. For example, with width 40 and a
            ' 55-character description, the second line takes characters 41 to 80 (15 here), and
            ' the extra ItemsActuales step counts that line against MaxItems.
            If Len(Objtt.Item(2, ItemsImpresos).Value) > Plt_Opciones(42) Then
                ItemsActuales += 1
                Cory += 15
                ev.Graphics.DrawString(Mid(cantDat.Replace("total", "t*tal").Replace("TOTAL", "T*TAL"), Plt_Opciones(42) + 1, Plt_Opciones(42)), EncabezadoDetalles1, Brushes.Black, Plt_Opciones(35), Cory)
            End If
            If Plt_Opciones(29) = 1 Then ev.Graphics.DrawString(CStr(Objtt.Item(7, ItemsImpresos).Value), EncabezadoDetalles1, Brushes.Black, Plt_Opciones(36), Cory)
            ItemsActuales += 1
            ItemsImpresos += 1
            Cory += 15
        Loop
        ' The footer is drawn only once the rows pass MaximoTotal. Otherwise this sheet ends with
        ' a continuation note.
        If ItemsImpresos > MaximoTotal Then
            ' The unused row slots are added as blank space so the footer lands at a fixed height:
            ' with MaxItems 20 and 12 lines used, Cory grows by 8 × 15 = 120.
            Cory += Math.Max(0, MaxItems - ItemsActuales) * 15
            Cory1 = Cory - 1
            If Plt_Opciones(4) = 1 Then ev.Graphics.DrawString("Total Items " & ItemsImpresos, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Plt_Opciones(24), Cory)
            ' This writes into the options array itself, so option 55 stays 0 after this page for
            ' Venezuela.
            If MyCodeCountry = CodigosPaises.Vzla Then Plt_Opciones(55) = 0
            If Plt_Opciones(57) = 1 Then
                Cory += cant_lines * 2
                EncabezadoDetalles = New Font("Arial", 7, FontStyle.Regular)
                ev.Graphics.DrawString("Responsable: _____________________________________________", EncabezadoDetalles, Brushes.Black, Plt_Opciones(24), Cory)
            End If
            If Plt_Opciones(2) = 1 And mensajeNuevo1.ToString <> Nothing Then
                Cory += 15
                ev.Graphics.DrawString(mensajeNuevo1.ToString, New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Plt_Opciones(24), Cory)
            End If
            If ModMain.MensajeGuiaDespacho.ToString <> Nothing Then
                Cory += 15
                ev.Graphics.DrawString(ModMain.MensajeGuiaDespacho.ToString, New Font("Arial", 8, FontStyle.Regular), Brushes.Black, Plt_Opciones(24), Cory)
            End If
            Cory += 20
            ev.Graphics.DrawString("¡Sin Derecho a Credito Fiscal!", New Font("Arial", 10, FontStyle.Regular), Brushes.Black, Plt_Opciones(24), Cory)
            If Plt_Opciones(16) = 1 Then
                Try
                    Cory += 20
                    Dim wd As Short = 100
                    Dim he As Short = 50
                    ' The barcode is centered in the margin width plus 60: for a width of 800, xd
                    ' = 430 − 50 = 380.
                    Dim xd As Integer = ((ev.MarginBounds.Width + 60) / 2) - (wd / 2)
                    ' If building or drawing the barcode fails, the error is swallowed and the
                    ' page completes without a barcode.
                    ev.Graphics.DrawImage(ax.ReturnCodeBarCode128(CStr(PedNum1), False), CorX + xd, Cory, wd, he)
                Catch ex As Exception

                End Try
            End If
            Cory += Val(Plt_Opciones(21)) * 20
            ' The counters and coordinates are reset so the next print job starts from the first
            ' row at the top.
            ItemsImpresos = 0
            ItemsActuales = 0
            CorX = 0
            Cory = 20
            Page1 = 1
            ' HasMorePages = False ends the print job after this sheet.
            ev.HasMorePages = False
        Else
            If Plt_Opciones(4) = 1 Then
                Cory += 20
                ' ItemsActuales includes wrapped description lines, so this figure can exceed the
                ' number of rows printed.
                ev.Graphics.DrawString("Items Impresos " & ItemsActuales & ",  Continua en la siguiente página ", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Plt_Opciones(24), Cory)
            End If
            ' ItemsImpresos is left unchanged, so the next page event resumes at the first row not
            ' yet printed.
            ItemsActuales = 0
            Cory = 20
            Page1 += 1
            ' HasMorePages = True makes the print framework raise another page event, which calls
            ' this routine again for the next sheet.
            ev.HasMorePages = True
        End If
    End Sub
End Class
