' Draws a delivery order as a narrow receipt ticket from a PrintPage handler, working top to
' bottom and moving the shared vertical position Cory down one 15-pixel step per printed line.
' Entries in the Plt_Opciones array that equal 1 switch header, item and total sections on, and
' MyFontTam caps how many characters a line may hold. Item rows are read from Objtt by (column,
' row), starting at the shared counter ItemsImpresos and running through MaximoTotal. The totals,
' amount in words and an optional Code 128 barcode follow. Finally ItemsImpresos, ItemsActuales,
' CorX and Cory are set back to zero and HasMorePages to False, so the next print job starts at
' the first item and the top of the page.
Imports DPFP
Imports DPFP.Capture
Imports MySql.Data.MySqlClient
Imports System.IO.Ports
Imports System
Imports Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Math
Imports Clinicas.ModMain
Imports Clinicas.ModLic.InfoLicencia
Imports ZXing
Imports System.Drawing.Printing

Partial Public Class Facturacion


    Private Sub NotadeEntrega_PRT_Ticket_SF(sender As Object, ev As PrintPageEventArgs)
        Dim dtPrint As Font
        Dim MiFuente, MiFuente2 As String

        MiFuente = "Arial"
        '---------FUENTE GENERICA, SE CAMB´IA POR LAS OPCIONES MAS ADELANTE-------------
        dtPrint = New Font(MiFuente, 8, FontStyle.Bold)
        '----------VALORES DE POSICION, NORMALMENTE
        Dim Mytxt_IncY As Integer = 15 '  'RESPETAR ESTA POSICION
        ' Characters per line: 40 when TipoTicket is 0 and 30 otherwise. Every Left, Mid and
        ' StrDup below cuts or fills text to this width.
        Dim MyFontTam As Short = 40 '  'RESPETAR ESTA POSICION
        If TipoTicket = 0 Then
            MyFontTam = 40
        Else
            MyFontTam = 30
        End If

        ' Top margin counted in lines. For example, Plt_Opciones(17) = 2 starts drawing at 2 * 15
        ' = 30 pixels.
        Cory = Plt_Opciones(17) * Mytxt_IncY

        If Plt_Opciones(3) = 1 Then
            ev.Graphics.DrawString(Left(NombreEmpresa.ToString, MyFontTam), dtPrint, Brushes.Blue, 0, Cory)  'DATO DE LA EMPRESA
            Cory += Mytxt_IncY
            ' Each font is disposed before a new one is assigned, so only the current font stays
            ' open. The last one is released at the end of the method.
            dtPrint.Dispose()
            dtPrint = New Font("Arial", 7, FontStyle.Regular)
            ev.Graphics.DrawString(Left(IDpais.ToString & ": " & RifEmpresa.ToString, MyFontTam), dtPrint, Brushes.Black, 0, Cory)
            Cory += Mytxt_IncY
            'Dirección
            ev.Graphics.DrawString(Left(DirEmpresa.ToString, MyFontTam), dtPrint, Brushes.Black, 0, Cory)
            Cory += Mytxt_IncY
            'Telefono
            ev.Graphics.DrawString(Left(TelEmpresa.ToString, MyFontTam), dtPrint, Brushes.Black, 0, Cory)
            Cory += Mytxt_IncY
        End If

        dtPrint.Dispose()
        dtPrint = New Font(MiFuente, 10, FontStyle.Bold)
        If Plt_Opciones(8) = 1 Then
            ev.Graphics.DrawString("Orden de Entrega # " & NNotadeEntrega, dtPrint, Brushes.Black, 0, Cory) 'Nro de operacion
            Cory += Mytxt_IncY
        End If

        dtPrint.Dispose()
        dtPrint = New Font(MiFuente, 8, FontStyle.Regular)
        ev.Graphics.DrawString("Fecha Emisión: " & FechaEmite1.ToString, dtPrint, Brushes.Black, 0, Cory)
        Cory += Mytxt_IncY
        ' Cond_pago1 True means credit, and the due date is printed. Otherwise the ticket is
        ' marked CONTADO.
        If Cond_pago1 Then
            ev.Graphics.DrawString(Left("CREDITO - Vence: " & FechaVence1.ToString, MyFontTam), dtPrint, Brushes.Black, 0, Cory)
        Else
            ev.Graphics.DrawString(Left("CONTADO", MyFontTam), dtPrint, Brushes.Black, 0, Cory)
        End If
        ' Leaves a blank line after the payment condition.
        Cory += Mytxt_IncY * 2
        ev.Graphics.DrawString(Left(NdetallesExtras.ToString & ", " & mensajeNuevo1.ToString, MyFontTam), dtPrint, Brushes.Black, 0, Cory)
        Cory += Mytxt_IncY
        ev.Graphics.DrawString(ClienteSTR.ToString, dtPrint, Brushes.Black, 0, Cory)
        Cory += Mytxt_IncY

        'TOMA DE NUEVO LOS DATOS DE LA FUENTE PARA DETALLAR EL CLIENTE
        dtPrint.Dispose()
        dtPrint = New Font(MiFuente, 8, FontStyle.Bold)
        ev.Graphics.DrawString(Left(clinti1.ToString, MyFontTam), dtPrint, Brushes.Black, 0, Cory)
        Cory += Mytxt_IncY
        dtPrint.Dispose()
        dtPrint = New Font(MiFuente, 8, FontStyle.Regular)
        ev.Graphics.DrawString(IDpais.ToString & ": " & cii1.ToString, dtPrint, Brushes.Black, 0, Cory)
        Cory += Mytxt_IncY
        If tili1.ToString <> vbNullString Then
            ev.Graphics.DrawString("Telefono: " & tili1.ToString, dtPrint, Brushes.Black, 0, Cory)
            Cory += Mytxt_IncY
        End If

        If vendedor1.ToString <> vbNullString Then
            ' On credit tickets the seller is always shown as "Atención". On cash tickets the
            ' seller is shown as "Vendedor" only when Plt_Opciones(5) is 1.
            If Cond_pago1 Then
                ev.Graphics.DrawString(Left("Atención: " & vendedor1.ToString, MyFontTam), dtPrint, Brushes.Black, 0, Cory)
                Cory += Mytxt_IncY
            Else
                If vendedor1.ToString <> vbNullString And Plt_Opciones(5) = 1 Then
                    ev.Graphics.DrawString(Left("Vendedor: " & vendedor1.ToString, MyFontTam), dtPrint, Brushes.Black, 0, Cory)
                    Cory += Mytxt_IncY
                End If
            End If
        End If

        If OperadorDiariodeTurno <> vbNullString Then
            'Se necesita saber que persona atendió en esta nota de entrega
            ev.Graphics.DrawString(Left("Operador: " & OperadorDiariodeTurno, MyFontTam), dtPrint, Brushes.Black, 0, Cory)
            Cory += Mytxt_IncY
        End If

        dtPrint.Dispose()
        dtPrint = New Font(MiFuente, 7, FontStyle.Bold)
        ev.Graphics.DrawString("Hora: " & Lahora1.ToString, dtPrint, Brushes.Black, 0, Cory)
        Cory += Mytxt_IncY

        dtPrint.Dispose()
        dtPrint = New Font(MiFuente, 7, FontStyle.Bold)
        If Plt_Opciones(61) = 1 Then
            ' EtipoDoc 0 labels the reference as an order number. Any other value labels it as an
            ' internal reference.
            If EtipoDoc = 0 Then
                ev.Graphics.DrawString("Pedido # " & PedNum1, dtPrint, Brushes.Black, 0, Cory) 'Nro de operacion
            Else
                ev.Graphics.DrawString("Interno " & PedNum1, dtPrint, Brushes.Black, 0, Cory) 'Nro de operacion
            End If
            Cory += Mytxt_IncY
        End If

        If diri1.ToString <> vbNullString Then
            dtPrint.Dispose()
            dtPrint = New Font(MiFuente, 7, FontStyle.Bold)
            ev.Graphics.DrawString(Left("Dirección:", MyFontTam), dtPrint, Brushes.Black, 0, Cory)
            Cory += Mytxt_IncY
            dtPrint.Dispose()
            dtPrint = New Font(MiFuente, 8, FontStyle.Regular)
            ev.Graphics.DrawString(Left(diri1.ToString, MyFontTam), dtPrint, Brushes.Black, 0, Cory)
            Cory += Mytxt_IncY
            ' Addresses longer than one line continue on a second line of up to 40 more
            ' characters. For example, a 55-character address at width 40 prints characters 1–40,
            ' then 41–55. Anything past that is not printed.
            If Len(diri1.ToString) > MyFontTam Then
                ev.Graphics.DrawString(Mid(diri1.ToString, MyFontTam + 1, 40), dtPrint, Brushes.Black, 0, Cory)
                Cory += Mytxt_IncY
            End If
        End If
        If Plt_Opciones(7) = 1 Then
            If Transportes1.ToString <> vbNullString Then
                'TRANSPORTE
                ev.Graphics.DrawString(Left("Transporte: " & Transportes1.ToString, MyFontTam), dtPrint, Brushes.Black, 0, Cory)
                Cory += Mytxt_IncY
            End If
        End If

        ev.Graphics.DrawString(StrDup(MyFontTam, "-"), dtPrint, Brushes.Black, 0, Cory)
        ' Here the step is the font's real height plus 2 pixels rather than the fixed 15.
        Cory += dtPrint.GetHeight(ev.Graphics) + 2
        ev.Graphics.DrawString(Left("DETALLE DE PRODUCTOS", MyFontTam), dtPrint, Brushes.Black, 0, Cory)
        Cory += Mytxt_IncY
        ev.Graphics.DrawString(StrDup(MyFontTam, "-"), dtPrint, Brushes.Black, 0, Cory)
        Cory += Mytxt_IncY

        Dim mensajeprti As String, codigoNOMBRE1, CantidadSTR1, Mensaje2 As String
        Dim IncrMyfontTam As Short
        Dim mensaje5 As String, miMontoConIVA As Double
        ' Each pass prints one row of Objtt. ItemsImpresos keeps its value between calls because
        ' it is shared state, and the loop ends once it passes MaximoTotal.
        While ItemsImpresos <= MaximoTotal
            codigoNOMBRE1 = ""
            If Plt_Opciones(10) = 1 Then
                ' The lot line is built only when both lot columns 18 and 19 are non-empty.
                If CStr(Objtt(18, ItemsImpresos).Value) <> "" And CStr(Objtt(19, ItemsImpresos).Value) <> "" Then
                    codigoNOMBRE1 = "Lote # " & Objtt(18, ItemsImpresos).Value & "-" & Objtt(19, ItemsImpresos).Value
                End If
            End If

            CantidadSTR1 = ""
            If Plt_Opciones(27) = 1 Then
                CantidadSTR1 = Objtt(1, ItemsImpresos).Value & " "
            End If
            mensajeprti = CantidadSTR1 & Objtt(2, ItemsImpresos).Value

            If Plt_Opciones(26) = 1 Then
                Mensaje2 = " " & Objtt(0, ItemsImpresos).Value & " " & Objtt(6, ItemsImpresos).Value & " X  " & MonedaSe.ToString & " " & My_Formati(LTmonedaCH(LocalVmoneda1, Objtt(3, ItemsImpresos).Value, MonedaSe.ToString), decTot, 1)
                ' With Plt_Opciones(30) = 0 the unit price is dropped, leaving only the quantity
                ' from column 0 and column 6.
                If Plt_Opciones(30) = 0 Then Mensaje2 = "Cantidad " & Objtt(0, ItemsImpresos).Value & " " & Objtt(6, ItemsImpresos).Value
                ev.Graphics.DrawString(Mensaje2, dtPrint, Brushes.Black, 0, Cory)
                Cory += Mytxt_IncY
            End If

            Dim montototaltxt As String
            Dim il, FaCadena, FaCadena1 As String
            Dim mr As Double
            IncrMyfontTam = MyFontTam
            montototaltxt = ""
            il = ""
            If Plt_Opciones(32) = 1 Then
                ' Only rows with a positive quantity get a tax mark. A tax value of 0 or less
                ' gives " E", and a value above 0 gives " G".
                If CDbl(Objtt(0, ItemsImpresos).Value) > 0 Then
                    mr = DevTaxNowValorDbl(Objtt(5, ItemsImpresos).Value)
                    il = " E"
                    If mr > 0 Then
                        il = " G"
                    End If
                End If
            End If

            If MyCodeCountry <> CodigosPaises.Vzla Then


                If Plt_Opciones(31) = 1 Then
                    ' Outside Venezuela the line total is right-aligned in a 20-character field
                    ' after one space. The description then keeps MyFontTam - 21 characters, for
                    ' example 19 at width 40, so that 19 + 1 + 20 fills the line.
                    montototaltxt = " " & Right(Space(19) & My_Formati(LTmonedaCH(LocalVmoneda1, Objtt(4, ItemsImpresos).Value, MonedaSe.ToString), decTot, 1), 20) & il
                    IncrMyfontTam = MyFontTam - 21
                End If
            End If

            FaCadena = ""
            FaCadena1 = ""
            ' With no amount, the description wraps onto at most two lines of full width. Any text
            ' past twice the width is dropped.
            If montototaltxt = "" Then
                FaCadena = Left(mensajeprti, IncrMyfontTam)
                If mensajeprti.Length > IncrMyfontTam Then
                    FaCadena1 = Mid(mensajeprti, IncrMyfontTam + 1, IncrMyfontTam)
                End If
            Else
                ' A description too long for the short column takes a full first line. The second
                ' line continues from character MyFontTam + 1, is padded to the short width and
                ' ends with the amount. For example, 50 characters at width 40 give characters
                ' 1–40, then 41–50 plus 9 spaces and the amount.
                If mensajeprti.Length > IncrMyfontTam Then
                    FaCadena = Left(mensajeprti, MyFontTam)
                    FaCadena1 = Mid(mensajeprti & Space(MyFontTam), MyFontTam + 1, IncrMyfontTam) & montototaltxt
                Else
                    ' A short description is padded with spaces so the amount starts in the same
                    ' column on every row.
                    FaCadena = Left(mensajeprti & Space(IncrMyfontTam), IncrMyfontTam) & montototaltxt
                End If
            End If

            If FaCadena <> "" Then ev.Graphics.DrawString(FaCadena, dtPrint, Brushes.Black, 0, Cory)
            If FaCadena1 <> "" Then
                Cory += Mytxt_IncY
                ev.Graphics.DrawString(FaCadena1, dtPrint, Brushes.Black, 0, Cory)
            End If

            If codigoNOMBRE1 <> "" Then
                Cory += Mytxt_IncY
                ev.Graphics.DrawString(Left(codigoNOMBRE1, MyFontTam), dtPrint, Brushes.Black, 0, Cory)
                ' ItemsActuales is only incremented when a lot line is printed.
                ItemsActuales = ItemsActuales + 1
            End If

            'DESCUENTOS
            If IsNumeric(Objtt(16, ItemsImpresos).Value) Then
                If Plt_Opciones(50) = 1 And CDbl(Objtt(16, ItemsImpresos).Value) > 0 Then
                    Cory += Mytxt_IncY
                    ev.Graphics.DrawString(Left("** Descuento ** " & Format(CDbl(Objtt(16, ItemsImpresos).Value), "00.00"), MyFontTam), dtPrint, Brushes.Black, 0, Cory)
                End If
            End If

            If Serfact = False And PREPARAsERIAL = False Then
                If Trim(Objtt(10, ItemsImpresos).Value) <> vbNullString Then
                    Cory += Mytxt_IncY
                    ' Serial numbers in column 10 are separated by '#'. Each '#' becomes two
                    ' spaces, and the text wraps to at most two lines.
                    mensaje5 = "S/N: " & Replace(Objtt(10, ItemsImpresos).Value, "#", "  ")
                    ev.Graphics.DrawString(Left(mensaje5, MyFontTam), dtPrint, Brushes.Black, 0, Cory)
                    If mensaje5.Length > MyFontTam Then
                        Cory += Mytxt_IncY
                        ev.Graphics.DrawString(Mid(mensaje5, MyFontTam + 1, MyFontTam), dtPrint, Brushes.Black, 0, Cory)
                    End If
                End If
            End If
            'INCREMENTOS
            ItemsImpresos = ItemsImpresos + 1
            Cory += Mytxt_IncY
        End While

        ' The closing block runs once the loop has passed the last row. It prints totals and then
        ' resets the shared counters.
        If ItemsImpresos >= MaximoTotal Then
            dtPrint.Dispose()
            dtPrint = New Font(MiFuente, 7, FontStyle.Bold)
            If Plt_Opciones(4) = 1 Then
                ev.Graphics.DrawString("Total Items " & ItemsImpresos, dtPrint, Brushes.Black, CorX, Cory)
                Cory += Mytxt_IncY
            End If
            dtPrint.Dispose()
            dtPrint = New Font(MiFuente, 8, FontStyle.Regular)

            ev.Graphics.DrawString(StrDup(MyFontTam, "-"), dtPrint, Brushes.Black, 0, Cory)
            Cory += Mytxt_IncY
            'MONTO A PAGAR
            Dim mensaje4 As String
            ' In Venezuela this clears the total option in the shared array itself, so the total
            ' block is skipped here and the option stays 0 afterwards.
            If MyCodeCountry = CodigosPaises.Vzla Then Plt_Opciones(55) = 0
            If Plt_Opciones(55) = 1 Then
                dtPrint.Dispose()
                dtPrint = New Font(MiFuente, 8, FontStyle.Bold)
                ' "TOTAL" is padded and cut to MyFontTam - 21 characters and followed by the same
                ' 20-character right-aligned field as the item amounts. The total therefore lines
                ' up under the line totals.
                ev.Graphics.DrawString(Left("TOTAL    " & Space(MyFontTam), MyFontTam - 21) & " " & Right(Space(19) & My_Formati(LTmonedaCH(LocalVmoneda1, MontoApagar1, MonedaSe.ToString), decTot, 1), 20), dtPrint, Brushes.Black, 0, Cory)
                dtPrint.Dispose()
                dtPrint = New Font(MiFuente, 8, FontStyle.Regular)
                ' Plt_Opciones(60) sets how many lines follow the total. A value of 0 keeps the
                ' next text on the same height.
                Cory += Mytxt_IncY * Plt_Opciones(60)
                If (Plt_Opciones(2) = 1) Then
                    ' The amount to pay is converted to the sale currency and written out in words
                    ' by Num2Text. It wraps to at most two lines.
                    mensaje4 = "Son " & MonedaSe.ToString & " " & Num2Text(LTmonedaCH(LocalVmoneda1, MontoApagar1, MonedaSe.ToString))
                    ev.Graphics.DrawString(Left(mensaje4, MyFontTam), dtPrint, Brushes.Black, 0, Cory)
                    If Len(mensaje4) > MyFontTam Then
                        Cory += Mytxt_IncY
                        ev.Graphics.DrawString(Mid(mensaje4, MyFontTam + 1, MyFontTam), dtPrint, Brushes.Black, 0, Cory)
                    End If
                End If
            End If
            ' These lines only move the position down to leave room. Nothing is drawn here for
            ' mensajeNuevo1 or MensajeEnFacturayNotas.
            If mensajeNuevo1.ToString <> vbNullString Then Cory += Mytxt_IncY
            Cory += Mytxt_IncY
            If MensajeEnFacturayNotas.ToString <> vbNullString Then Cory += Mytxt_IncY
            If Plt_Opciones(16) = 1 Then
                Try
                    Cory += Mytxt_IncY
                    Dim Ancho_codigo As Short = 100
                    Dim Alto_codigo As Short = 50
                    ' Centres the 100-pixel barcode. For example, a margin width of 200 gives (200
                    ' + 60) / 2 - 50 = 80 pixels from CorX.
                    Dim MiCentro As Integer = (ev.MarginBounds.Width + 60) / 2 - Ancho_codigo / 2 'Mitad de pagina mas la mitad del codigo centrados 
                    ' If generating or drawing the barcode throws, the exception is swallowed.
                    ' Cory is then not advanced by the barcode height and the ticket still
                    ' finishes.
                    ev.Graphics.DrawImage(ax.ReturnCodeBarCode128(CStr(PedNum1), False), CorX + MiCentro, Cory, Ancho_codigo, Alto_codigo)
                    Cory += Alto_codigo
                Catch ex As Exception

                End Try
            End If

            ' Adds Plt_Opciones(21) * 20 pixels of blank space before the final dash.
            Cory += Val(Plt_Opciones(21)) * 20
            'LINEA EN BLANCO
            ev.Graphics.DrawString("-", dtPrint, Brushes.Black, 0, Cory)

            ' Resetting the counters and position lets the next print job start from the first
            ' item at the top.
            ItemsImpresos = 0
            ItemsActuales = 0
            CorX = 0
            Cory = 0
            ev.HasMorePages = False
        End If
        dtPrint.Dispose()
    End Sub

End Class
