' Draws one page of a grouped legal-format invoice, credit note or debit note from a PrintPage
' handler, where each row shows a department name and an amount rather than single articles.
' Positions, font sizes and which blocks appear all come from the Plt_Opciones array, and a shared
' vertical cursor Cory moves down from the header through the item rows to the totals. Paging
' relies on class-level counters: ItemsImpresos is the index of the next grid row across the whole
' job, ItemsActuales counts rows used on the current page against MaxItems, and MaximoTotal is the
' last row index. The handler runs once per page. While rows remain it sets HasMorePages to True;
' on the page where they run out it prints totals and legends, resets the counters and ends the
' job.
Imports System.Drawing.Printing
Imports MySql.Data.MySqlClient

Partial Public Class Facturacion

    ''' <summary>
    ''' Runs for each printed page and redraws the full header every time. It then prints rows
    ''' starting at ItemsImpresos until the page holds MaxItems rows or MaximoTotal is passed, and
    ''' finally either finishes with totals or asks for another page. The counters keep their values
    ''' between calls, so a job starts from its first row only when they are zero.
    ''' </summary>
    Private Sub Flegal_AGR(sender As Object, ev As System.Drawing.Printing.PrintPageEventArgs)


        Dim formato1 As New StringFormat()
        Dim f As New Font("Arial", 8, FontStyle.Bold)
        ' Header rows step by the header font size (option 47) plus 8, so a 9-point font moves
        ' Cory down 17 units per line. ArticuloAlto and FuentePie follow the same rule for item
        ' rows (option 48 + 7) and totals rows (option 53 + 7).
        Dim FtopDatos = Plt_Opciones(47) + 8
        Dim ArticuloAlto = Plt_Opciones(48) + 7
        Dim FuentePie = Plt_Opciones(53) + 7
        Dim rerc As Rectangle
        Dim rectemp As Rectangle

        ' AciaDerecha is left-aligned (Near) and uses NoClip, so text wrapped in a rectangle is
        ' not cut at the rectangle edge. formato1 is right-aligned (Far), so a string drawn with
        ' it at a point ends at that X instead of starting there.
        Dim AciaDerecha As New StringFormat(StringFormatFlags.NoClip)
        AciaDerecha.Alignment = StringAlignment.Near
        formato1.Alignment = StringAlignment.Far
        ' The page starts at option 17 times 20, so option 17 = 3 gives Y 60. CorX sits 70 units
        ' left of the printable margin and is used later for the border box and the barcode.
        Cory = Plt_Opciones(17) * 20
        CorX = ev.MarginBounds.Left - 70


        ' Option 58 draws the title block through TituloFactura, which returns the Y below it, and
        ' later also turns on the border box; CY_Tope records where that box begins.
        If Plt_Opciones(58) = 1 Then
            Cory = TituloFactura(ev, Plt_Opciones(3), Cory, CorX, Val(Plt_Opciones(9)), Val(Plt_Opciones(40)), Val(Plt_Opciones(41)), Plt_Opciones(44))
        End If
        Dim CY_Tope = Cory + 2


        Dim Titulo As String
        Dim serie_num As String
        ' The series line is right-aligned at option 23, the right edge shared by every header
        ' line drawn with formato1.
        If Plt_Opciones(0) = 1 Then
            Cory += FtopDatos
            f = New Font("Arial", 10, FontStyle.Bold)
            ev.Graphics.DrawString("Serie " & NserieLocal.ToString, f, Brushes.Black, Plt_Opciones(23), Cory, formato1)
        End If
        Cory += FtopDatos

        Titulo = ModMain.DocSTR.ToString + " "
        serie_num = ModMain.NFacturaGeneral
        ' EtipoDoc 1 and 2 select the credit and debit note titles and numbers; any other value
        ' falls back to the document name and the invoice number.
        If EtipoDoc = 1 Then
            Titulo = "Nota de Crédito "
            serie_num = ModMain.NCreditoGeneral
        ElseIf EtipoDoc = 2 Then
            Titulo = "Nota de Débito "
            serie_num = ModMain.NDebitogeneral
        Else
            Titulo = ModMain.DocSTR.ToString + " "
            serie_num = ModMain.NFacturaGeneral
        End If
        ' Option 19 pads the number with leading zeros to a fixed digit count. With 8 and "123",
        ' the StrDup mask is "00000000" and the result is "00000123". A non-numeric number is left
        ' as it is.
        If Plt_Opciones(19) > 0 And IsNumeric(serie_num) Then
            serie_num = Format(Val(serie_num), StrDup(Plt_Opciones(19), "0"))
        End If

        If Plt_Opciones(8) = 1 Then
            ' Option 8 decides only whether the title is drawn; Cory advances past its line either
            ' way.
            ev.Graphics.DrawString(Titulo & serie_num, New Font("Arial", 12, FontStyle.Bold), Brushes.Black, Plt_Opciones(23), Cory, formato1)
        End If

        Cory += FtopDatos + 5

        ev.Graphics.DrawString("Fecha: " & FechaEmite1.ToString, New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(23), Cory, formato1)
        Cory += FtopDatos
        ' Only EtipoDoc 0 prints payment terms, with Cond_pago1 true labelled credit and false
        ' labelled cash. Every other type prints the document number and date it is linked to.
        If EtipoDoc = 0 Then

            If Cond_pago1 Then
                ev.Graphics.DrawString("Condición de Pago: CREDITO,   Vence: " & FechaVence1.ToString, New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(23), Cory, formato1)
            Else
                ev.Graphics.DrawString("Condición de Pago: CONTADO,   Vence: " & FechaVence1.ToString, New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(23), Cory, formato1)
            End If
        Else
            ev.Graphics.DrawString("" & Titulo & " Vinculada a la " & ModMain.DocSTR.ToString & " " & NdocAfectado1.ToString & ", de Fecha: " & FechaAfecta1.ToString, New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(23), Cory, formato1)
        End If
        Cory += FtopDatos

        ' Customer fields use option 22 as the left edge, with values 90 units to its right. Phone
        ' and seller share the ID line at offsets 250/330 and 500/580.
        ev.Graphics.DrawString(ModMain.ClienteSTR.ToString, New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(22), Cory)
        ev.Graphics.DrawString(clinti1.ToString, New Font("Arial", Plt_Opciones(47), FontStyle.Bold), Brushes.Black, Plt_Opciones(22) + 90, Cory)
        Cory += FtopDatos
        ev.Graphics.DrawString("" & ModMain.IDpais.ToString & ":", New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(22), Cory)

        ev.Graphics.DrawString(cii1.ToString, New Font("Arial", Plt_Opciones(47), FontStyle.Bold), Brushes.Black, Plt_Opciones(22) + 90, Cory)

        ' VB compares a String with Nothing as if Nothing were an empty string, so these checks
        ' skip the label for empty values as well as Nothing. The seller also needs option 5 and
        ' is cut to 25 characters.
        If tili1.ToString <> Nothing Then
            ev.Graphics.DrawString("Telefono:", New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(22) + 250, Cory)
            ev.Graphics.DrawString(tili1.ToString, New Font("Arial", Plt_Opciones(47), FontStyle.Bold), Brushes.Black, Plt_Opciones(22) + 330, Cory)
        End If
        If vendedor1.ToString <> Nothing And Plt_Opciones(5) = 1 Then
            ev.Graphics.DrawString("Vendedor:", New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(22) + 500, Cory)
            ev.Graphics.DrawString(Strings.Left(vendedor1.ToString, 25), New Font("Arial", Plt_Opciones(47), FontStyle.Bold), Brushes.Black, Plt_Opciones(22) + 580, Cory)
        End If

        Cory += FtopDatos
        ev.Graphics.DrawString("Dirección:", New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(22), Cory)

        ' The address box runs from the value column to the right edge at option 23 and is twice
        ' the font size tall, leaving room for about two wrapped lines. Cory still advances only
        ' one row afterwards.
        rerc = New Rectangle(Plt_Opciones(22) + 90, Cory, Val(Plt_Opciones(23)) - Val(Plt_Opciones(22) + 90), Val(Plt_Opciones(47)) * 2)

        ev.Graphics.DrawString(diri1.ToString, New Font("Arial", Plt_Opciones(47)), Brushes.Black, rerc, AciaDerecha)
        Cory += FtopDatos
        ' sin_banco records that the parcels option already moved Cory down. The transport text,
        ' 130 units to the right, then shares that line instead of adding another; with only
        ' option 7 on, transport gets a new line of its own.
        Dim sin_banco = False
        If Plt_Opciones(6) = 1 Then
            Cory += FtopDatos
            sin_banco = True
            If CajasBulticos1.ToString <> Nothing Then
                ev.Graphics.DrawString("Bultos: ", New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(22), Cory)
                ev.Graphics.DrawString(CajasBulticos1.ToString, New Font("Arial", Plt_Opciones(47), FontStyle.Bold), Brushes.Black, Plt_Opciones(22) + 50, Cory)
            End If
        End If
        If Plt_Opciones(7) = 1 Then
            If sin_banco = False Then
                Cory += FtopDatos
            End If
            If Transportes1.ToString <> Nothing Then

                ev.Graphics.DrawString("Transporte: ", New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(22) + 130, Cory)
                ev.Graphics.DrawString(Strings.Left(Transportes1.ToString, 50), New Font("Arial", Plt_Opciones(47), FontStyle.Bold), Brushes.Black, Plt_Opciones(22) + 230, Cory)
            End If
        End If

        ' Patient, guarantee letter and procedure rows appear only when the patient ID text is
        ' longer than 2 characters, adding three rows. Long values are cut to 50 characters.
        If ciipaciente1.ToString.Length > 2 Then
            Cory += FtopDatos
            ev.Graphics.DrawString("Paciente:", New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(22), Cory)
            ev.Graphics.DrawString(cpaciente1.ToString & "," & ciipaciente1.ToString, New Font("Arial", Plt_Opciones(47), FontStyle.Bold), Brushes.Black, Plt_Opciones(22) + 90, Cory)
            Cory += FtopDatos
            ev.Graphics.DrawString("Carta Aval", New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(22), Cory)
            ev.Graphics.DrawString(Strings.Left(CartaAval1.ToString, 50), New Font("Arial", Plt_Opciones(47), FontStyle.Bold), Brushes.Black, Plt_Opciones(22) + 90, Cory)
            Cory += FtopDatos
            ev.Graphics.DrawString("Intervencion: ", New Font("Arial", Plt_Opciones(47), FontStyle.Regular), Brushes.Black, Plt_Opciones(22), Cory)
            ev.Graphics.DrawString(Strings.Left(cintervencion1.ToString, 50), New Font("Arial", Plt_Opciones(47), FontStyle.Bold), Brushes.Black, Plt_Opciones(22) + 90, Cory)

        End If


        ' After the customer block one row is skipped, and option 18 adds that many more blank
        ' rows before the column titles.
        Cory += FtopDatos

        Cory += FtopDatos * Plt_Opciones(18)

        ' Descriptions start at option 33 and amounts are right-aligned at option 38; these two X
        ' values also bound the gray row separators.
        ev.Graphics.DrawString("Descripción", New Font("Arial", Plt_Opciones(48), FontStyle.Bold), Brushes.Black, Plt_Opciones(33), Cory)

        ev.Graphics.DrawString("Total Conceptos " & MonedaSe.ToString, New Font("Arial", Plt_Opciones(48), FontStyle.Bold), Brushes.Black, Plt_Opciones(38), Cory, formato1)


        Cory = Cory + ArticuloAlto

        Dim nom_departamento As String


        ' The loop stops when the page holds MaxItems rows or once ItemsImpresos passes
        ' MaximoTotal, the last row index. With MaximoTotal 4, rows 0 through 4 are printed, five
        ' in all.
        While ItemsActuales < MaxItems
            If ItemsImpresos > MaximoTotal Then
                Exit While
            End If
            f = New Font("Arial", Plt_Opciones(48), FontStyle.Regular)

            ' Column 8 of the row holds either a department name or a numeric code. A code is
            ' turned into a name by DevolverDepartayMarcaSTR with selector 0, and an empty result
            ' prints a placeholder.
            nom_departamento = VirtualGrid(8, ItemsImpresos).Value
            If IsNumeric(nom_departamento) Then
                nom_departamento = ModMain.DevolverDepartayMarcaSTR(0, Val(nom_departamento))
            End If
            If nom_departamento = "" Then
                nom_departamento = "Departamento No definido"
            End If
            Dim Descri0 = nom_departamento
            ' Lowercase "total" and uppercase "TOTAL" are printed as "t*tal" and "T*TAL"; mixed
            ' case such as "Total" is left unchanged. Only the first option-42 characters go on
            ' this line.
            ev.Graphics.DrawString(Strings.Left(Descri0.Replace("total", "t*tal").Replace("TOTAL", "T*TAL"), Plt_Opciones(42)), f, Brushes.Black, Plt_Opciones(33), Cory)

            ' A name longer than option 42 wraps to one extra line holding the next chunk of the
            ' same width, and that line also counts against MaxItems. With width 30 and a
            ' 45-character name, characters 1–30 and 31–45 are printed and the amount lands on the
            ' second line. Anything past character 60 is not shown.
            If Descri0.Length > Plt_Opciones(42) Then
                ItemsActuales += 1
                Cory = Cory + ArticuloAlto
                ev.Graphics.DrawString(Mid(Descri0.Replace("total", "t*tal").Replace("TOTAL", "T*TAL"), Plt_Opciones(42) + 1, Plt_Opciones(42)), f, Brushes.Black, Plt_Opciones(33), Cory)
            End If


            ' The row amount comes from column 4 and is passed with the rate LocalVmoneda1 and the
            ' document currency to LTmonedaCH. The result is formatted with digit grouping and two
            ' decimals.
            ev.Graphics.DrawString(Format(ModMain.LTmonedaCH(LocalVmoneda1, VirtualGrid(4, ItemsImpresos).Value, MonedaSe.ToString), "#,##0.00"), f, Brushes.Black, Plt_Opciones(38), Cory, formato1)
            ItemsImpresos += 1
            ItemsActuales += 1
            CorX = ev.MarginBounds.Left - 70

            ' The gray rule is drawn at the row's top Y, so it sits above the text just printed.
            ev.Graphics.DrawLine(Pens.Gray, Plt_Opciones(33), Cory, Plt_Opciones(38), Cory)

            Cory = Cory + ArticuloAlto
        End While


        ' On the final page every row has been printed, so the totals, legends and optional
        ' barcode are drawn and the job ends.
        If ItemsImpresos > MaximoTotal Then


            ' Empty rows left on the page are skipped so the totals start at the same height
            ' whatever the row count. With MaxItems 20 and 7 rows used, Cory moves down 13 row
            ' heights. Max clamps at zero because wrapped names can push ItemsActuales past
            ' MaxItems.
            Cory = Cory + (Math.Max(0, MaxItems - ItemsActuales) * ArticuloAlto)
            f = New Font("Arial", 8, FontStyle.Bold)
            ' Cory_final1 keeps the Y where the totals start. Y2b and X2b track the legend column
            ' on the left at option 24: its current Y and its width, which is 800 by default.
            Dim Cory_final1 = Cory
            Dim Y2b = Cory_final1
            Dim X2b = 800
            If Plt_Opciones(4) = 1 Then
                ev.Graphics.DrawString("Total Items " & ItemsImpresos, f, Brushes.Black, Plt_Opciones(24), Cory)
            End If



            ' Option 55 turns on the whole totals block. ancho_total ends the left-side texts 50
            ' units before the totals labels at option 54.
            If Plt_Opciones(55) = 1 Then
                Dim ancho_total = Plt_Opciones(54) - 50
                If Plt_Opciones(1) = 1 Then
                    Cory += FtopDatos
                    rectemp = New Rectangle(Plt_Opciones(24), Cory, ancho_total, 50)
                    f = New Font("Arial", 6, FontStyle.Regular)
                    ev.Graphics.DrawString("Forma de Pago/Cobro: " & MontosPagos1.ToString, f, Brushes.Black, rectemp, AciaDerecha)
                End If
                Cory += FtopDatos
                ' temp_y walks down the left column (third-party notice and retentions) apart from
                ' Cory, which walks down the right totals column; both start on the same line.
                Dim temp_y = Cory

                ' The third-party notice, the third party's customer name and ID, and
                ' nmensajeterceros are printed only when part of the amount is billed for third
                ' parties. Each is drawn in 6-point type inside a rectangle at temp_y.
                If MontoApagaraTerceros > 0 Then


                    f = New Font("Arial", Plt_Opciones(48), FontStyle.Bold)
                    Dim texto_aviso = "(**)  Venta por cuenta de Terceros"
                    rectemp = New Rectangle(Plt_Opciones(24), temp_y, ancho_total, temp_y)

                    f = New Font("Arial", 6, FontStyle.Regular)

                    ev.Graphics.DrawString(texto_aviso, f, Brushes.Black, rectemp, AciaDerecha)
                    temp_y += FtopDatos


                    f = New Font("Arial", Plt_Opciones(48), FontStyle.Regular)
                    rectemp = New Rectangle(Plt_Opciones(24), temp_y, ancho_total, temp_y + FtopDatos)
                    f = New Font("Arial", 6, FontStyle.Regular)

                    ev.Graphics.DrawString("" & ModMain.ClienteSTR.ToString & ": " + clintiTercerosSTR.ToString + " - " + ModMain.IDpais.ToString + ": " + ciiTercerosStr.ToString, f, Brushes.Black, rectemp, AciaDerecha)
                    temp_y += FtopDatos * 2

                    f = New Font("Arial", 6, FontStyle.Regular)
                    rectemp = New Rectangle(Plt_Opciones(24), temp_y, ancho_total, temp_y + FtopDatos)
                    f = New Font("Arial", 6, FontStyle.Regular)
                    ev.Graphics.DrawString(nmensajeterceros, f, Brushes.Black, rectemp, AciaDerecha)
                    temp_y += FtopDatos * 2
                End If

                ' Retentions print only when positive, each 18 units below the one before.
                If RetIva > 0 Then
                    ev.Graphics.DrawString("Retención " & ModMain.IVApais.ToString & " " & ModMain.Mone.ToString & "   " & ModMain.My_Formati(RetIva, ModMain.decTot), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Plt_Opciones(24), temp_y)
                    temp_y += 18
                End If
                If RetIslr > 0 Then
                    ev.Graphics.DrawString("Retención ISLR " & ModMain.Mone.ToString & "   " & ModMain.My_Formati(RetIslr, ModMain.decTot), New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Plt_Opciones(24), temp_y)
                    temp_y += 18
                End If

                ' In the totals rows, labels start at option 54 and values are right-aligned at
                ' option 25. Each row advances Cory by FuentePie.
                f = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                ev.Graphics.DrawString("SUB TOTAL ", f, Brushes.Black, Plt_Opciones(54), Cory)

                f = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                ev.Graphics.DrawString(Format(ModMain.LTmonedaCH(LocalVmoneda1, montoSub, MonedaSe.ToString), "#,##0.00"), f, Brushes.Black, Plt_Opciones(25), Cory, formato1)
                Cory += FuentePie
                f = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                ' The discount row always prints, even at zero, while the surcharge row below
                ' appears only when positive. Both percentage texts come from
                ' DevolverDepartayMarcaSTR with selector 2.
                ev.Graphics.DrawString("DESCUENTOS " + DevolverDepartayMarcaSTR(2, prdes1) + " % ", f, Brushes.Black, Plt_Opciones(54), Cory)

                f = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)

                ev.Graphics.DrawString(Format(ModMain.LTmonedaCH(LocalVmoneda1, Tot_Desc1, MonedaSe.ToString), "#,##0.00"), f, Brushes.Black, Plt_Opciones(25), Cory, formato1)
                Cory += FuentePie

                If Tot_Recargo1 > 0 Then
                    f = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                    ev.Graphics.DrawString("RECARGOS " + DevolverDepartayMarcaSTR(2, prRec1) + " % ",
                                                      f, Brushes.Black, Plt_Opciones(54), Cory)

                    f = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)

                    ev.Graphics.DrawString(Format(ModMain.LTmonedaCH(LocalVmoneda1, Tot_Recargo1, MonedaSe.ToString), "#,##0.00"), f, Brushes.Black, Plt_Opciones(25), Cory, formato1)
                    Cory += FuentePie
                End If

                ' When option 59 is on and the document is in the local currency Mone, totals in
                ' up to two other currencies are written on the left at option 24. They start at
                ' the current Cory but use their own Y, so the right column does not move. Monex1
                ' converts with LocalVmoneda1, Monex2 with the rate from
                ' DevMonedaValorcambioDeCobroDBL.
                If Plt_Opciones(59) > 0 Then
                    If MonedaSe.ToString = ModMain.Mone.ToString Then

                        Dim cory_moneda_local = Cory
                        f = New Font("Arial", 7, FontStyle.Bold)

                        If Plt_Opciones(12) = 1 And ModMain.Monex1.ToString <> "" Then
                            ev.Graphics.DrawString("Total en " & ModMain.Monex1.ToString & " " & My_Formati(ModMain.LTmonedaCH(LocalVmoneda1, MontoApagar1, ModMain.Monex1.ToString), ModMain.decTot), f, Brushes.Black, Plt_Opciones(24), cory_moneda_local)
                            cory_moneda_local += 15
                        End If
                        If Plt_Opciones(13) = 1 And ModMain.Monex2.ToString <> "" Then
                            ev.Graphics.DrawString("Total en " & ModMain.Monex2.ToString & " " & My_Formati(ModMain.LTmonedaCH(ModMain.DevMonedaValorcambioDeCobroDBL(ModMain.Monex2.ToString), MontoApagar1, ModMain.Monex2.ToString), ModMain.decTot), f, Brushes.Black, Plt_Opciones(24), cory_moneda_local)
                        End If
                    End If
                End If


                ' The exempt total and the rate-1 base and tax always print; rates 2 and 3 print
                ' only when their base is positive.
                f = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                ev.Graphics.DrawString("TOTAL EXENTO ", f, Brushes.Black, Plt_Opciones(54), Cory)

                f = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)

                ev.Graphics.DrawString(My_Formati(ModMain.LTmonedaCH(LocalVmoneda1, Be, MonedaSe.ToString), ModMain.decTot), f, Brushes.Black, Plt_Opciones(25), Cory, formato1)


                Cory += FuentePie

                f = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                ev.Graphics.DrawString("BASE IMPONIBLE AL " & Iva1 & " %", f, Brushes.Black, Plt_Opciones(54), Cory)

                f = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                ev.Graphics.DrawString(My_Formati(ModMain.LTmonedaCH(LocalVmoneda1, B1, MonedaSe.ToString), ModMain.decTot), f, Brushes.Black, Plt_Opciones(25), Cory, formato1)

                Cory += FuentePie

                f = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                ev.Graphics.DrawString(ModMain.IVApais.ToString & " " & Iva1 & " %", f, Brushes.Black, Plt_Opciones(54), Cory)

                f = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                ev.Graphics.DrawString(My_Formati(ModMain.LTmonedaCH(LocalVmoneda1, I1, MonedaSe.ToString), ModMain.decTot), f, Brushes.Black, Plt_Opciones(25), Cory, formato1)

                Cory += FuentePie

                If B2 > 0 Then
                    f = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                    ev.Graphics.DrawString("BASE IMPONIBLE AL " & Iva2 & " %", f, Brushes.Black, Plt_Opciones(54), Cory)

                    f = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                    ev.Graphics.DrawString(My_Formati(ModMain.LTmonedaCH(LocalVmoneda1, B2, MonedaSe.ToString), ModMain.decTot), f, Brushes.Black, Plt_Opciones(25), Cory, formato1)

                    Cory += FuentePie

                    f = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                    ev.Graphics.DrawString(ModMain.IVApais.ToString & " " & Iva2 & " %", f, Brushes.Black, Plt_Opciones(54), Cory)

                    f = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                    ev.Graphics.DrawString(My_Formati(ModMain.LTmonedaCH(LocalVmoneda1, I2, MonedaSe.ToString), ModMain.decTot), f, Brushes.Black, Plt_Opciones(25), Cory, formato1)

                    Cory += FuentePie
                End If




                If B3 > 0 Then
                    f = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                    ev.Graphics.DrawString("BASE IMPONIBLE AL " & Iva3 & " %", f, Brushes.Black, Plt_Opciones(54), Cory)

                    f = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                    ev.Graphics.DrawString(My_Formati(ModMain.LTmonedaCH(LocalVmoneda1, B3, MonedaSe.ToString), ModMain.decTot), f, Brushes.Black, Plt_Opciones(25), Cory, formato1)

                    Cory += FuentePie

                    f = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                    ev.Graphics.DrawString(ModMain.IVApais.ToString & " " & Iva3 & " %", f, Brushes.Black, Plt_Opciones(54), Cory)

                    f = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                    ev.Graphics.DrawString(My_Formati(ModMain.LTmonedaCH(LocalVmoneda1, I3, MonedaSe.ToString), ModMain.decTot), f, Brushes.Black, Plt_Opciones(25), Cory, formato1)


                    Cory += FuentePie

                End If

                ' The fourth tax prints a label from DevTaxNameSTR(4) and its base only, with no
                ' separate tax line.
                If B4 > 0 Then
                    f = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                    ev.Graphics.DrawString(ModMain.DevTaxNameSTR(4), f, Brushes.Black, Plt_Opciones(54), Cory)

                    f = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                    ev.Graphics.DrawString(My_Formati(ModMain.LTmonedaCH(LocalVmoneda1, B4, MonedaSe.ToString), ModMain.decTot), f, Brushes.Black, Plt_Opciones(25), Cory, formato1)

                    Cory += FuentePie


                End If

                ' With third-party amounts, the own total leaves them out along with the IGTF:
                ' MontoApagar1 minus MontoApagaraTerceros minus the result of DevCalculoTotalIGTF.
                ' The label reuses the bold font left in f by the previous row.
                If MontoApagaraTerceros > 0 Then

                    ev.Graphics.DrawString("TOTAL " & MonedaSe.ToString, f, Brushes.Black, Plt_Opciones(54), Cory)
                    ev.Graphics.DrawString(Format(ModMain.LTmonedaCH(LocalVmoneda1, MontoApagar1 - MontoApagaraTerceros - ModMain.DevCalculoTotalIGTF(LocalTaxIGTF), MonedaSe.ToString), "#,##0.00"), f, Brushes.Black, Plt_Opciones(25), Cory, formato1)
                    Cory += FuentePie + 2


                    ' A black rule 4 units above the heading opens the third-party section. It
                    ' repeats the exempt, base and tax rows using the t-suffixed amounts, each
                    ' only when positive, and ends with MontoApagaraTerceros as its total.
                    ev.Graphics.DrawLine(Pens.Black, Plt_Opciones(54), Cory - 4, Plt_Opciones(25), Cory - 4)
                    ev.Graphics.DrawString("TOTALES POR CUENTA DE TERCEROS", f, Brushes.Black, Plt_Opciones(54), Cory)
                    Cory += FuentePie

                    If Bet > 0 Then
                        f = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                        ev.Graphics.DrawString("TOTAL EXENTO ", f, Brushes.Black, Plt_Opciones(54), Cory)

                        f = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)

                        ev.Graphics.DrawString(My_Formati(ModMain.LTmonedaCH(LocalVmoneda1, Bet, MonedaSe.ToString), ModMain.decTot), f, Brushes.Black, Plt_Opciones(25), Cory, formato1)


                        Cory += FuentePie
                    End If
                    If B1t > 0 Then
                        f = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                        ev.Graphics.DrawString("BASE IMPONIBLE AL " & Iva1 & " %", f, Brushes.Black, Plt_Opciones(54), Cory)

                        f = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                        ev.Graphics.DrawString(My_Formati(ModMain.LTmonedaCH(LocalVmoneda1, B1t, MonedaSe.ToString), ModMain.decTot), f, Brushes.Black, Plt_Opciones(25), Cory, formato1)

                        Cory += FuentePie

                        f = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)


                        ev.Graphics.DrawString(ModMain.IVApais.ToString & " " & Iva1 & " %", f, Brushes.Black, Plt_Opciones(54), Cory)
                        f = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                        ev.Graphics.DrawString(My_Formati(ModMain.LTmonedaCH(LocalVmoneda1, I1t, MonedaSe.ToString), ModMain.decTot), f, Brushes.Black, Plt_Opciones(25), Cory, formato1)
                        Cory += FuentePie

                    End If
                    If B2t > 0 Then
                        f = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                        ev.Graphics.DrawString("BASE IMPONIBLE AL " & Iva2 & " %", f, Brushes.Black, Plt_Opciones(54), Cory)

                        f = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                        ev.Graphics.DrawString(My_Formati(ModMain.LTmonedaCH(LocalVmoneda1, B2t, MonedaSe.ToString), ModMain.decTot), f, Brushes.Black, Plt_Opciones(25), Cory, formato1)

                        Cory += FuentePie

                        f = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                        ev.Graphics.DrawString(ModMain.IVApais.ToString & " " & Iva2 & " %", f, Brushes.Black, Plt_Opciones(54), Cory)

                        f = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                        ev.Graphics.DrawString(My_Formati(ModMain.LTmonedaCH(LocalVmoneda1, I2t, MonedaSe.ToString), ModMain.decTot), f, Brushes.Black, Plt_Opciones(25), Cory, formato1)

                        Cory += FuentePie

                    End If
                    If B3t > 0 Then
                        f = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                        ev.Graphics.DrawString("BASE IMPONIBLE AL " & Iva3 & " %", f, Brushes.Black, Plt_Opciones(54), Cory)

                        f = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                        ev.Graphics.DrawString(My_Formati(ModMain.LTmonedaCH(LocalVmoneda1, B3t, MonedaSe.ToString), ModMain.decTot), f, Brushes.Black, Plt_Opciones(25), Cory, formato1)

                        Cory += FuentePie

                        f = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                        ev.Graphics.DrawString(ModMain.IVApais.ToString & " " & Iva3 & " %", f, Brushes.Black, Plt_Opciones(54), Cory)

                        f = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                        ev.Graphics.DrawString(My_Formati(ModMain.LTmonedaCH(LocalVmoneda1, I3t, MonedaSe.ToString), ModMain.decTot), f, Brushes.Black, Plt_Opciones(25), Cory, formato1)

                        Cory += FuentePie

                    End If

                    If B4t > 0 Then
                        f = New Font("Arial", 8, FontStyle.Regular)
                        ev.Graphics.DrawString(ModMain.DevTaxNameSTR(4), f, Brushes.Black, Plt_Opciones(54), Cory)

                        f = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                        ev.Graphics.DrawString(My_Formati(ModMain.LTmonedaCH(LocalVmoneda1, B4t, MonedaSe.ToString), ModMain.decTot), f, Brushes.Black, Plt_Opciones(25), Cory, formato1)

                        Cory += FuentePie

                    End If

                    ev.Graphics.DrawString("TOTAL " & MonedaSe.ToString, f, Brushes.Black, Plt_Opciones(54), Cory)

                    ev.Graphics.DrawString(Format(ModMain.LTmonedaCH(LocalVmoneda1, MontoApagaraTerceros, MonedaSe.ToString), "#,##0.00"), f, Brushes.Black, Plt_Opciones(25), Cory, formato1)
                    Cory += FuentePie

                End If


                ' The operation total is MontoApagar1 without the IGTF. The next row adds it back:
                ' its label shows the amount the IGTF is computed on (LocalTaxIGTF) and its value
                ' column shows the result of DevCalculoTotalIGTF.
                ev.Graphics.DrawString("TOTAL Operación " & MonedaSe.ToString, f, Brushes.Black, Plt_Opciones(54), Cory)
                ev.Graphics.DrawString(Format(ModMain.LTmonedaCH(LocalVmoneda1, MontoApagar1 - ModMain.DevCalculoTotalIGTF(LocalTaxIGTF), MonedaSe.ToString), "#,##0.00"), f, Brushes.Black, Plt_Opciones(25), Cory, formato1)
                Cory += FuentePie

                f = New Font("Arial", Plt_Opciones(53), FontStyle.Regular)
                ev.Graphics.DrawString("IGTF Percibido 03% Sobre: " & ModMain.My_Formati(ModMain.LTmonedaCH(LocalVmoneda1, LocalTaxIGTF, MonedaSe.ToString), ModMain.decTot), f, Brushes.Black, Plt_Opciones(54), Cory)

                f = New Font("Arial", Plt_Opciones(53), FontStyle.Bold)
                ev.Graphics.DrawString(ModMain.My_Formati(ModMain.LTmonedaCH(LocalVmoneda1, ModMain.DevCalculoTotalIGTF(LocalTaxIGTF), MonedaSe.ToString), ModMain.decTot), f, Brushes.Black, Plt_Opciones(25), Cory, formato1)
                Cory += FuentePie


                ' The amount to pay is the full MontoApagar1, in a font 3 points larger than the
                ' other totals.
                f = New Font("Arial", Plt_Opciones(53) + 3, FontStyle.Bold)

                ev.Graphics.DrawString("TOTAL A Pagar " & MonedaSe.ToString, f, Brushes.Black, Plt_Opciones(54), Cory)

                ev.Graphics.DrawString(Format(ModMain.LTmonedaCH(LocalVmoneda1, MontoApagar1, MonedaSe.ToString), "#,##0.00"), f, Brushes.Black, Plt_Opciones(25), Cory, formato1)
                Cory += FuentePie


                ' Option 60 adds that many blank totals rows below the amount to pay.
                Cory += FuentePie * Plt_Opciones(60)

                ' Legends start again at the top of the totals block so they sit beside it rather
                ' than below.
                Y2b = Cory_final1


                ' With fewer than 12 rows per page, the legend column is narrowed to end 50 units
                ' before option 54 and moved down 20.
                If MaxItems < 12 Then
                    X2b = Plt_Opciones(54) - 50
                    Y2b = Cory_final1 + 20
                End If

                Dim rect01 As New Rectangle(Plt_Opciones(24), Y2b, X2b, Y2b + FtopDatos + 3)
                ' Each legend from here on appears only when non-empty or enabled, and each moves
                ' Y2b down one header row before drawing.
                Dim MENSAJE_IMP As String = DevolverLeyendaformlIbreVzla()
                If MENSAJE_IMP <> "" Then
                    Y2b = Y2b + FtopDatos
                    rect01 = New Rectangle(Plt_Opciones(24), Y2b, X2b, Y2b + FtopDatos + 3)
                    f = New Font("Arial", 7, FontStyle.Regular)
                    ev.Graphics.DrawString(MENSAJE_IMP, f, Brushes.Black, rect01, AciaDerecha)
                End If

                If Plt_Opciones(56) = 1 Then
                    Y2b = Y2b + FtopDatos
                    rect01 = New Rectangle(Plt_Opciones(24), Y2b, X2b, Y2b + FtopDatos + 3)
                    f = New Font("Arial", 7, FontStyle.Regular)
                    ' Option 56 prints the exchange-rate text that ColetillaTasaCambio builds from
                    ' the total, the rate-1 base and tax, the exempt amount and the IGTF base.
                    Dim nmonedaExtranjera = ColetillaTasaCambio(MontoApagar1, B1, I1, Be, LocalTaxIGTF)
                    ev.Graphics.DrawString(nmonedaExtranjera, f, Brushes.Black, rect01, AciaDerecha)

                End If


                ' For the amount in words, the total is converted, formatted by My_Formati with a
                ' third argument of 0 and passed to Num2Text. This row always narrows the width to
                ' end before the totals labels.
                If Plt_Opciones(2) = 1 Then

                    Y2b = Y2b + FtopDatos
                    X2b = Plt_Opciones(54) - 50
                    rect01 = New Rectangle(Plt_Opciones(24), Y2b, X2b, Y2b + FtopDatos + 3)
                    f = New Font("Arial", 8, FontStyle.Regular)
                    ev.Graphics.DrawString("Son " & MonedaSe.ToString & " " & Num2Text(ModMain.My_Formati(ModMain.LTmonedaCH(LocalVmoneda1, MontoApagar1, MonedaSe.ToString), ModMain.decTot, 0)), f, Brushes.Black, rect01, AciaDerecha)

                End If

                ' The signature line for the person in charge is placed two header rows lower.
                If Plt_Opciones(57) = 1 Then
                    Y2b = Y2b + FtopDatos * 2
                    f = New Font("Arial", 7, FontStyle.Regular)
                    rect01 = New Rectangle(Plt_Opciones(24), Y2b, X2b, Y2b + FtopDatos + 3)
                    ev.Graphics.DrawString("Responsable: _____________________________________________", f, Brushes.Black, rect01, AciaDerecha)

                End If
                ' The border box spans from CY_Tope down to the Y below the totals, and from 68
                ' units left of the margin to 72 units right of it. With Left 100 and Width 650 it
                ' runs from X 32 to 822.
                If Plt_Opciones(58) = 1 Then
                    ev.Graphics.DrawRectangle(System.Drawing.Pens.Black, CorX + 2, CY_Tope, ev.MarginBounds.Width + 140, Cory - CY_Tope)
                End If

            End If
            ' Once Y2b has moved below the start of the totals while the width is narrowed, the
            ' width goes back to 800 for the messages that follow; the same check repeats after
            ' each message.
            If Y2b > Cory_final1 And X2b < 800 Then
                X2b = 800
            End If


            Dim rect As New Rectangle(Plt_Opciones(24), Y2b, X2b, Y2b + FtopDatos + 3)

            ' Each remaining message (FisMsgDynamic, Cuufe1, mensajeNuevo1 and the two ModMain
            ' messages) is skipped when empty. Otherwise it is placed two header rows below the
            ' previous text in 7-point type.
            If FisMsgDynamic.ToString <> Nothing Then
                Y2b = Y2b + FtopDatos * 2
                f = New Font("Arial", 7, FontStyle.Regular)
                rect = New Rectangle(Plt_Opciones(24), Y2b, X2b, Y2b + FtopDatos + 3)
                ev.Graphics.DrawString(FisMsgDynamic.ToString, f, Brushes.Black, rect, AciaDerecha)

            End If
            If Y2b > Cory_final1 And X2b < 800 Then
                X2b = 800
            End If

            If Y2b > Cory_final1 And X2b < 800 Then
                X2b = 800
            End If

            If Cuufe1 <> "" Then
                Y2b = Y2b + FtopDatos * 2
                f = New Font("Arial", 7, FontStyle.Regular)
                rect = New Rectangle(Plt_Opciones(24), Y2b, X2b, Y2b + FtopDatos + 3)
                ev.Graphics.DrawString(Cuufe1, f, Brushes.Black, rect, AciaDerecha)

            End If
            If Y2b > Cory_final1 And X2b < 800 Then
                X2b = 800
            End If


            If mensajeNuevo1.ToString <> "" Then
                Y2b = Y2b + FtopDatos * 2
                f = New Font("Arial", 7, FontStyle.Regular)
                rect = New Rectangle(Plt_Opciones(24), Y2b, X2b, Y2b + FtopDatos + 3)
                ev.Graphics.DrawString(mensajeNuevo1.ToString, f, Brushes.Black, rect, AciaDerecha)

            End If
            If Y2b > Cory_final1 And X2b < 800 Then
                X2b = 800
            End If


            If ModMain.MensajeEnFacturayNotas.ToString <> Nothing Then
                Y2b = Y2b + FtopDatos * 2
                f = New Font("Arial", 7, FontStyle.Regular)
                rect = New Rectangle(Plt_Opciones(24), Y2b, X2b, Y2b + FtopDatos + 3)
                ev.Graphics.DrawString(ModMain.MensajeEnFacturayNotas.ToString, f, Brushes.Black, rect, AciaDerecha)

            End If
            If Y2b > Cory_final1 And X2b < 800 Then
                X2b = 800
            End If

            If ModMain.MensajeINAlldocs.ToString <> Nothing Then
                Y2b = Y2b + FtopDatos * 2
                f = New Font("Arial", 7, FontStyle.Regular)
                rect = New Rectangle(Plt_Opciones(24), Y2b, X2b, Y2b + FtopDatos + 3)
                ev.Graphics.DrawString(ModMain.MensajeINAlldocs.ToString, f, Brushes.Black, rect, AciaDerecha)

            End If
            If Y2b > Cory_final1 And X2b < 800 Then
                X2b = 800
            End If
            ' Option 16 draws the image from ax.ReturnCodeBarCode128(PedNum1, False) at 100 x 50,
            ' centred in the margin width plus 60. With Width 650, kLCorrecX is 355 − 50 = 305
            ' from CorX. Any exception while drawing it is caught and ignored, so the page still
            ' completes.
            If Plt_Opciones(16) = 1 Then
                Try
                    Dim CodeBarra_Ancho As Short
                    Dim CodeBarra_Altura As Short
                    CodeBarra_Ancho = 100
                    CodeBarra_Altura = 50
                    Dim kLCorrecX As Integer
                    Y2b = Y2b + FtopDatos * 2
                    kLCorrecX = (ev.MarginBounds.Width + 60) / 2 - (CodeBarra_Ancho / 2)
                    ev.Graphics.DrawImage(ax.ReturnCodeBarCode128(PedNum1, False), CorX + kLCorrecX, Y2b, CodeBarra_Ancho, CodeBarra_Altura)

                Catch ex As Exception

                End Try
            End If

            Cory = Y2b

            ' All shared counters and cursors go back to zero so the next print job starts from
            ' the first row; HasMorePages False ends the job.
            ItemsImpresos = 0
            ItemsActuales = 0
            CorX = 0
            Cory = 0
            ev.HasMorePages = False

        Else  'Es la Primera pagina u otra pagina

            ' On a page that is not the last, an optional note gives the number of rows printed so
            ' far. Only the per-page counter and Cory reset while ItemsImpresos keeps its value,
            ' so the next PrintPage call redraws the header and resumes at the first unprinted
            ' row.
            If Plt_Opciones(4) = 1 Then
                Cory += FtopDatos
                ev.Graphics.DrawString("Items Impresos " & ItemsImpresos & ",  Continua en la siguiente página ", New Font("Arial", 8, FontStyle.Bold), Brushes.Black, Plt_Opciones(24), Cory)
            End If
            ItemsActuales = 0
            Cory = 0
            ev.HasMorePages = True

        End If
    End Sub


End Class
