' Prints product labels from the rows of the grid db1 as a PrintPage handler, laying them out five
' across and 100 units apart vertically. Each grid row prints as many times as the copies count in
' its column 3. Each label can carry a company line, a barcode, three configurable text lines, a
' date and cut marks, all chosen by the form's check boxes. The fields linea, PorActual,
' ItemsActuales and ItemsImpresos outlive each call, so the next page resumes at the same row and
' copy. HasMorePages stops the job once maximoTotal labels have been printed.
Imports TfhkaNet.IF.VE
Imports System.IO.Ports
Imports System.Text
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports System.Math

Partial Public Class etiquet
    Inherits System.Windows.Forms.Form

#Region "PRINT"

    ''' <summary>
    ''' Handles one page. It draws labels until maxItems have gone on this page or maximoTotal have
    ''' gone in total. Vx and Vy hold the top-left corner of the current label, and Desplazador
    ''' holds the vertical offset of the next element inside it.
    ''' </summary>
    Private Sub rs2(ByVal sender As Object, ByVal ev As  _
                    System.Drawing.Printing.PrintPageEventArgs)
        Dim Vx As Integer = 20
        Dim Vy As Integer = 46

        Dim sf As System.Drawing.StringFormat = New  _
         System.Drawing.StringFormat()
        sf.Alignment = System.Drawing.StringAlignment.Far

        Dim sfCenter As System.Drawing.StringFormat = New  _
               System.Drawing.StringFormat(StringFormatFlags.NoClip)
        sfCenter.Alignment = System.Drawing.StringAlignment.Center

        Dim sfNear As System.Drawing.StringFormat = New  _
            System.Drawing.StringFormat(StringFormatFlags.NoClip)
        sfNear.Alignment = System.Drawing.StringAlignment.Near

        Dim fntNormal As System.Drawing.Font = New System.Drawing.  _
                                Font("Arial", 8, System.Drawing.FontStyle.Regular)

        Dim tax As Double
        Dim mText As String = ""
        Dim MoneyPri As String


        MoneyPri = txtprex.Text & " " & lblhidemoneda.Text
        Dim Desplazador As Integer = 0
        Dim lotoestyle As FontStyle
        Dim LaFila As Integer


        ' ItemsActuales counts labels on this page and ItemsImpresos counts labels in the whole
        ' job. Whichever limit is hit first ends this page.
        Do While ItemsActuales < maxItems And ItemsImpresos < maximoTotal
            ' A row with no copies gets no label.
            Do While Val(db1.Item(3, linea).Value) < 1 : linea += 1 : Loop

            ' Column 6 holds the row's tax name. It is matched against DevTaxNameSTR entries 1 to
            ' 3 to pick the rate Iva1, Iva2 or Iva3. Any other name, including the exempt name at
            ' index 0, gives a rate of 0.
            If db1.Item(6, linea).Value = DevTaxNameSTR(1) Then
                tax = Iva1
            ElseIf db1.Item(6, linea).Value = DevTaxNameSTR(2) Then
                tax = Iva2
            ElseIf db1.Item(6, linea).Value = DevTaxNameSTR(3) Then
                tax = Iva3
            Else
                tax = 0
            End If


            Dim PricexExAustax As Double
            Dim ivaPort As Double
            Dim Totalxline As Double

            Dim MoneyTax As String
            Dim rs5x As String = ""
            Dim MoneySec As String
            ' With chkiva checked, the price is split into base and tax. MoneySec becomes the
            ' base-price text and MoneyTax the tax text. mText becomes the second line that shows
            ' the total and, optionally, another currency.
            If chkiva.CheckState = CheckState.Checked Then

                Dim MoneyPriSec As String = ""
                ' Exempt rows show the plain price marked "(E)". MoneyPriSec stays empty, so mText
                ' carries only the other-currency part, if there is one.
                If db1.Item(6, linea).Value = DevTaxNameSTR(0) Then
                    MoneyTax = "(E) "

                    PricexExAustax = CDbl(db1.Item(2, linea).Value)
                    ivaPort = CDbl(0)


                    Totalxline = PricexExAustax
                    mText = ""
                    MoneySec = txtprex.Text & " " & lblhidemoneda.Text & My_Formati(PricexExAustax, decTot, 1) & " " & MoneyTax

                Else

                    If yesIva Then
                        ' With yesIva the grid price already includes tax, so it is divided by 1
                        ' plus the rate. A rate of 16 gives 1.16. A rate of 8 gives 1.08. The
                        ' divisor is computed numerically, so every culture yields the same value.
                        PricexExAustax = My_Formati((CDbl(db1.Item(2, linea).Value) / (1 + tax / 100)), decTot, False)
                        ' The rate goes through Format "00.00" and back through CDbl, which keeps
                        ' it to two decimals. For example, with yesIva a price of 116 at 16 gives
                        ' a base of 100, a tax of 16 and a total of 116.
                        ivaPort = My_Formati(CDbl(PricexExAustax * CDbl(Format(tax, "00.00")) / 100), decTot, False)
                        Totalxline = My_Formati(CDbl(db1.Item(2, linea).Value), decTot, False)
                    Else
                        ' Without yesIva the grid price is the base. For example, 100 at 16 gives
                        ' a tax of 16 and a total of 116.
                        PricexExAustax = My_Formati((CDbl(db1.Item(2, linea).Value)), decTot, False)
                        ivaPort = My_Formati(CDbl(PricexExAustax * CDbl(Format(tax, "00.00")) / 100), decTot, False)
                        Totalxline = My_Formati((PricexExAustax + ivaPort), decTot, False)
                    End If
                    MoneyTax = IVApais.ToString & " " & tax & "% " & lblhidemoneda.Text & ivaPort
                    MoneySec = txtprex.Text & " " & lblhidemoneda.Text & My_Formati(PricexExAustax, decTot, 1) & " " & MoneyTax

                    ' The total is formatted with a thousands separator and two decimals,
                    ' regardless of decTot.
                    MoneyPriSec = MoneyPri & " " & Format(Totalxline, "#,##0.00")

                End If


                ' Another currency is appended only when lblmoneda shows the Mone currency. The
                ' total is converted with the rate that DevMonedaValorcambioInternaDBL returns for
                ' Monex1.
                If chkotrasmonedas.CheckState = CheckState.Checked Then
                    If lblmoneda.Text = Mone.ToString Then
                        rs5x = " " & txtnameotrmone.Text & " " & PriceInDifMoneyDownS(Totalxline, DevMonedaValorcambioInternaDBL(Monex1.ToString))
                    End If
                End If

                mText = MoneyPriSec & rs5x

            Else

                ' Without chkiva the grid price prints as it is. MoneyTax and mText are left
                ' empty, so no second price line is drawn.
                PricexExAustax = My_Formati((CDbl(db1.Item(2, linea).Value)), decTot, False)

                MoneySec = txtprex.Text & " " & lblmoneda.Text & " " & My_Formati(PricexExAustax, decTot, 1) & rs5x
                MoneyTax = ""
                mText = ""
            End If


            ' The company name and identifier are drawn in 4-point type, centred across the label
            ' width less 10. Desplazador then moves down by the font height.
            If chkdatos.CheckState = CheckState.Checked Then

                fntNormal.Dispose()
                fntNormal = New System.Drawing.Font("Arial", 4, System.Drawing.FontStyle.Regular)
                ev.Graphics.DrawString(NombreEmpresa.ToString & " " & RifEmpresa.ToString, fntNormal, _
                                          System.Drawing.Brushes.Black, _
                                          New System.Drawing.Rectangle(Vx, Vy + Desplazador, Vwidth - 10, _
                                          fntNormal.GetHeight(ev.Graphics)), sfCenter)

                Desplazador = Desplazador + fntNormal.GetHeight(ev.Graphics)
            End If

            'BARRA
            Dim Paddin As Integer
            ' The padding is a tenth of the label width, so every label gets the same barcode
            ' width and offset.
            Paddin = Vwidth / 10
            ' For example, a Vwidth of 150 gives a Paddin of 15 and a barcode 120 wide and 75 high
            ' when Vheigh is 150.
            sizecodeW = Vwidth - (Paddin * 2)
            sizecodeH = Vheigh / 2
            If chkbarra.CheckState = CheckState.Checked Then
                If ComboBox1.Text = "Code39" Then
                    Dim code39 As New Code39()
                    Using barImg As Image = code39.Generate(db1.Item(0, linea).Value)
                        ev.Graphics.DrawImage(barImg, Vx + Paddin, Vy + Desplazador, sizecodeW, sizecodeH)
                    End Using

                    ' The offset grows by slightly less than the image height, so the next text
                    ' sits close under the bars. Code128 images overlap the text by 10 and the
                    ' other symbologies by 2.
                    Desplazador = Desplazador + (sizecodeH - 2)

                ElseIf ComboBox1.Text = "Ean13" Then

                    ' EAN13 is used only for numeric codes at least 13 characters long. Any other
                    ' code falls back to Code128 set B so the label still gets a barcode.
                    If Not IsNumeric(db1.Item(0, linea).Value) Or CStr(db1.Item(0, linea).Value).Length < 13 Then

                        Dim code128_CharacterSetB As New Code128_CharacterSetB()
                        Using barImg As Image = code128_CharacterSetB.Generate(db1.Item(0, linea).Value, True)
                            ev.Graphics.DrawImage(barImg, Vx + Paddin, Vy + Desplazador, sizecodeW, sizecodeH)
                        End Using
                        Desplazador = Desplazador + (sizecodeH - 10)
                    Else


                        Dim ean13 As New EAN13()
                        Using barImg As Image = ean13.Generate(db1.Item(0, linea).Value)
                            ev.Graphics.DrawImage(barImg, Vx + Paddin, Vy + Desplazador, sizecodeW, sizecodeH)
                        End Using

                        Desplazador = Desplazador + (sizecodeH - 2)
                    End If
                Else

                    ' Any barcode choice other than Code39 or Ean13 resets the combo box to
                    ' Code128 and prints Code128 set B.
                    ComboBox1.Text = "Code128"
                    Dim code128_CharacterSetB As New Code128_CharacterSetB()


                    Using barImg As Image = code128_CharacterSetB.Generate(db1.Item(0, linea).Value, True)
                        ev.Graphics.DrawImage(barImg, Vx + Paddin, Vy + Desplazador, sizecodeW, sizecodeH)
                    End Using
                    Desplazador = Desplazador + (sizecodeH - 10)

                End If
            End If


            ' Texto is reused by every text line and the date. Each branch clears it with Length =
            ' 0 before appending.
            Dim Texto As StringBuilder = New StringBuilder
            'Resto Codigo
            If chkl1.CheckState = CheckState.Checked Then
                Dim PorMTone As String = ""
                Dim PorMToneSEc As String = ""
                ' Each text line selects its content by the literal text of txtli1. The options
                ' are the code (column 0, bold), the description (column 1, first 30 characters),
                ' the reference (column 4, prefixed "Ref: ") or the price (bold). LaFila records
                ' which line holds the price.
                If txtli1.Text = "Codigo" Then
                    Texto.Length = 0
                    Texto.Append(db1.Item(0, linea).Value)
                    lotoestyle = FontStyle.Bold
                ElseIf txtli1.Text = "Descripción" Then
                    Texto.Length = 0
                    Texto.Append(Microsoft.VisualBasic.Left(db1.Item(1, linea).Value, 30))
                    lotoestyle = FontStyle.Regular
                ElseIf txtli1.Text = "Referencia" Then
                    Texto.Length = 0
                    Texto.Append("Ref: " & Microsoft.VisualBasic.Left(db1.Item(4, linea).Value, 30))
                    lotoestyle = FontStyle.Regular
                ElseIf txtli1.Text = "Precio" Then
                    Texto.Length = 0
                    Texto.Append(MoneySec)
                    lotoestyle = FontStyle.Bold
                    PorMTone = MoneyTax
                    PorMToneSEc = mText
                    LaFila = 1
                End If
                fntNormal.Dispose()
                ' The font size comes from the nu1 selector. The previous font is disposed before
                ' it is replaced, so only one Font object is alive at a time.
                fntNormal = New System.Drawing.Font("Arial", nu1.Value, lotoestyle)
                ev.Graphics.DrawString(Texto.ToString, fntNormal, System.Drawing.Brushes.Black, _
                                          New System.Drawing.Rectangle(Vx, Vy + Desplazador, Vwidth - 10, _
                                          fntNormal.GetHeight(ev.Graphics)), sfCenter)

                Desplazador = Desplazador + fntNormal.GetHeight(ev.Graphics)
                ' When this line shows the price, the total and other-currency text in mText goes
                ' on an extra row beneath it in the same font. An empty mText adds nothing.
                If LaFila = 1 Then
                    If PorMToneSEc.Length > 0 Then
                        ev.Graphics.DrawString(PorMToneSEc, fntNormal, System.Drawing.Brushes.Black,
                                                  New System.Drawing.Rectangle(Vx, Vy + Desplazador, Vwidth - 10,
                                                  fntNormal.GetHeight(ev.Graphics)), sfCenter)

                        Desplazador = Desplazador + fntNormal.GetHeight(ev.Graphics)
                    End If

                End If

            End If

            ' The second text line works like the first, using txtli2 and size nu2, and marks
            ' LaFila as 2 when it shows the price.
            If chkl2.CheckState = CheckState.Checked Then
                Dim PorMTone2 As String = ""
                Dim PorMToneSEc2 As String = ""
                If txtli2.Text = "Codigo" Then
                    Texto.Length = 0
                    Texto.Append(db1.Item(0, linea).Value)
                    lotoestyle = FontStyle.Bold
                ElseIf txtli2.Text = "Descripción" Then
                    Texto.Length = 0
                    Texto.Append(Microsoft.VisualBasic.Left(db1.Item(1, linea).Value, 30))
                    lotoestyle = FontStyle.Regular
                ElseIf txtli2.Text = "Referencia" Then
                    Texto.Length = 0
                    Texto.Append("Ref: " & Microsoft.VisualBasic.Left(db1.Item(4, linea).Value, 30))
                    lotoestyle = FontStyle.Regular
                ElseIf txtli2.Text = "Precio" Then
                    Texto.Length = 0
                    Texto.Append(MoneySec)
                    lotoestyle = FontStyle.Bold
                    PorMTone2 = MoneyTax
                    PorMToneSEc2 = mText
                    LaFila = 2

                End If
                fntNormal.Dispose()
                fntNormal = New System.Drawing.Font("Arial", nu2.Value, lotoestyle)

                ev.Graphics.DrawString(Texto.ToString, fntNormal, _
                                          System.Drawing.Brushes.Black, _
                                          New System.Drawing.Rectangle(Vx, Vy + Desplazador, Vwidth - 10, _
                                          fntNormal.GetHeight(ev.Graphics)), sfCenter)

                Desplazador = Desplazador + fntNormal.GetHeight(ev.Graphics)
                If LaFila = 2 Then
                    If PorMToneSEc2.Length > 0 Then
                        ev.Graphics.DrawString(PorMToneSEc2, fntNormal, _
                                                System.Drawing.Brushes.Black, _
                                                New System.Drawing.Rectangle(Vx, Vy + Desplazador, Vwidth - 10, _
                                                fntNormal.GetHeight(ev.Graphics)), sfCenter)

                        Desplazador = Desplazador + fntNormal.GetHeight(ev.Graphics)
                    End If
                End If
            End If
            ' The third text line works like the first, using txtli3 and size nu3, and marks
            ' LaFila as 3 when it shows the price.
            If chkl3.CheckState = CheckState.Checked Then
                Dim PorMTone3 As String = ""
                Dim PorMToneSEc3 As String = ""
                If txtli3.Text = "Codigo" Then
                    Texto.Length = 0
                    Texto.Append(db1.Item(0, linea).Value)
                    lotoestyle = FontStyle.Bold
                ElseIf txtli3.Text = "Descripción" Then
                    Texto.Length = 0
                    Texto.Append(Microsoft.VisualBasic.Left(db1.Item(1, linea).Value, 30))
                    lotoestyle = FontStyle.Regular
                ElseIf txtli3.Text = "Referencia" Then
                    Texto.Length = 0
                    Texto.Append("Ref: " & Microsoft.VisualBasic.Left(db1.Item(4, linea).Value, 30))
                    lotoestyle = FontStyle.Regular
                ElseIf txtli3.Text = "Precio" Then
                    Texto.Length = 0
                    Texto.Append(MoneySec)
                    lotoestyle = FontStyle.Bold
                    PorMTone3 = MoneyTax
                    PorMToneSEc3 = mText
                    LaFila = 3
                End If
                fntNormal.Dispose()
                fntNormal = New System.Drawing.Font("Arial", nu3.Value, lotoestyle)
                ev.Graphics.DrawString(Texto.ToString, fntNormal, _
                                          System.Drawing.Brushes.Black, _
                                          New System.Drawing.Rectangle(Vx, Vy + Desplazador, Vwidth - 10, _
                                          fntNormal.GetHeight(ev.Graphics)), sfCenter)
                Desplazador = Desplazador + fntNormal.GetHeight(ev.Graphics)
                If LaFila = 3 Then
                    If PorMToneSEc3.Length > 0 Then
                        ev.Graphics.DrawString(PorMToneSEc3, fntNormal,
                                                  System.Drawing.Brushes.Black, _
                                                  New System.Drawing.Rectangle(Vx, Vy + Desplazador, Vwidth - 10, _
                                                  fntNormal.GetHeight(ev.Graphics)), sfCenter)
                        Desplazador = Desplazador + fntNormal.GetHeight(ev.Graphics)

                    End If

                End If

            End If

            If chkfecha.CheckState = CheckState.Checked Then
                fntNormal.Dispose()
                fntNormal = New System.Drawing.Font("Arial", 5, System.Drawing.FontStyle.Regular)

                Dim FechaProduc As String = ""
                ' The date comes from the first 10 characters of column 5. When that cell is empty
                ' it comes from the LblFecaja label on the Main form. Either way it passes through
                ' GetLaFechaAqui before drawing in 5-point type.
                If CStr(db1.Item(5, linea).Value) <> "" Then
                    FechaProduc = Microsoft.VisualBasic.Left(db1.Item(5, linea).Value, 10)
                Else
                    FechaProduc = My.Forms.Main.LblFecaja.Text
                End If
                Texto.Length = 0
                Texto.Append(GetLaFechaAqui(FechaProduc))


                ev.Graphics.DrawString(Texto.ToString, fntNormal, _
                                          System.Drawing.Brushes.Black, _
                           New System.Drawing.Rectangle(Vx, Vy + Desplazador, Vwidth - 10, _
                                          fntNormal.GetHeight(ev.Graphics)), sfCenter)
                Desplazador = Desplazador + fntNormal.GetHeight(ev.Graphics)

            End If


            ' The offset is cleared before the cut marks, so the vertical cut line starts at the
            ' label's top edge. This also lets the next label start from its own top.
            Desplazador = 0
            'IMPRESION CORTES?
            If chkcut.CheckState = CheckState.Checked Then
                ' The horizontal cut mark sits 90 below the label top, inside the 100-unit row
                ' pitch, and spans the page width up to 800.
                ev.Graphics.DrawLine(System.Drawing.Pens.LightGray, 1, Vy + 90, 800, Vy + 90)
            End If

            ' PorActual counts the copies of the current row already printed. For a row with 3
            ' copies, labels print at PorActual 0, 1 and 2. At 2 (3 − 1) linea moves to the next
            ' row and the count restarts.
            If PorActual = Val(db1.Item(3, linea).Value) - 1 Then
                linea = linea + 1
                PorActual = 0
            Else
                PorActual = PorActual + 1
            End If


            ' Columns sit at x = 20, 180, 340, 500 and 660. After the label at 660 the position
            ' wraps to x = 20 and moves down 100 for the next row.
            If Vx >= 640 Then
                Vy = Vy + 100
                Vx = 20
            Else
                'IMPRESION CORTES?
                If chkcut.CheckState = CheckState.Checked Then
                    ' The vertical cut mark is drawn 150 right of the label's left edge, inside
                    ' the 160-unit column pitch, and runs down to 1020.
                    ev.Graphics.DrawLine(System.Drawing.Pens.LightGray, Vx + 150, Vy + Desplazador, Vx + 150, 1020)
                End If
                Vx = Vx + 160
            End If


            ItemsImpresos = ItemsImpresos + 1
            ItemsActuales = ItemsActuales + 1

        Loop
        fntNormal.Dispose()


        ' Once the total is reached, both counters are reset so that another print starts from
        ' zero. HasMorePages is then set to False to end the job.
        If ItemsImpresos >= maximoTotal Then
            ItemsImpresos = 0
            ItemsActuales = 0

            Vy = 46
            Vx = 20
            ev.HasMorePages = False
            Return

        Else

            Vy = Vy + 20
            ' Only the per-page counter is reset here. The job total and the current row and copy
            ' carry over to the next page.
            ItemsActuales = 0

            Vy = 46
            Vx = 20
            ev.HasMorePages = True
            Return


        End If
    End Sub
#End Region

End Class
