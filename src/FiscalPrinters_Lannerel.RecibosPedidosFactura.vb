' Prints four non-fiscal documents and one fiscal invoice through the LANNEREL_ printer routines:
' a payment receipt, an order ticket built from a DataGridView, a format test page, a raffle
' coupon, and the invoice itself. The four non-fiscal routines follow the same order:
' LANNEREL_Iniciopts, LANNEREL_HeaderDocNofiscal, LANNEREL_OpenDocNofiscal, a series of
' LANNEREL_SendItemDocNofiscal lines, then LANNEREL_CloseDocNofiscal. If the header or open step
' fails, the routine closes the port and returns False at once. If the close step fails,
' LANNEREL_GetReadStatus reads the printer status before the port is released. The invoice uses
' the Fis_Fct_ calls instead, cancels with LANNEREL_CancelTR on any failed step, and records
' failure in PFNerror.
Imports MySql.Data.MySqlClient
Partial Public Class FiscalPrinters_Lannerel

    ''' <summary>
    ''' Prints a payment receipt from a ReciboDatosInlude passed as Object. The CType sits before
    ''' the Try, so an alldata of another type throws to the caller before the port is opened.
    ''' isizes is the printable line width, and every line built from the receipt fields is cut to
    ''' it.
    ''' </summary>
    Friend Function LANNEREL_ReciboPago(ByVal NroRecibo As Integer, ByVal alldata As Object, ByVal isizes As Int16) As Boolean

        Dim isvalid As Boolean = False
        ' A new ReciboDatos supplies the text that comes before each matching RESdatos value on
        ' the same line, for example Data.fechaEmite & " " & RESdatos.fechaEmite.
        Dim Data = New ReciboDatos
        Dim RESdatos As ReciboDatosInlude = CType(alldata, ReciboDatosInlude)
        ' State for wrapping long payment lines further down. Ilist_ starts at 0 and is set to 1
        ' only on the loop steps that must emit a continuation row.
        Dim xLANNEREL_MaxRows As Integer
        Dim Ilist_ As Integer

        LANNEREL_Iniciopts()
        Try

            isvalid = LANNEREL_HeaderDocNofiscal() ' Se Envia el Encabezado de la impresora Fiscal
            If isvalid = False Then
                LANNEREL_Closeport()
                Return False
            End If

            ' The document title is Data.reciboNro followed by NreciboX zero-padded to six digits,
            ' so 42 becomes "000042". The result is then cut to isizes.
            isvalid = LANNEREL_OpenDocNofiscal(Microsoft.VisualBasic.Left(Data.reciboNro & Microsoft.VisualBasic.Format(Val(NreciboX), "000000"), isizes)) ' Abro el Comprobante No Fiscal
            If isvalid = False Then
                LANNEREL_Closeport()
                Return False
            End If

            ' Only this first line is sent with a format code. Every later line goes out with an
            ' empty code.
            LANNEREL_SendItemDocNofiscal("efeNegJuCeDNF", Microsoft.VisualBasic.Left(Data.nombre, isizes))
            LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left(RESdatos.nombre, isizes))

            LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left(Data.rifCedula & " " & RESdatos.rifCedula, isizes))
            LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left(Data.concepto, isizes))
            LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left(RESdatos.concepto, isizes))
            LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left(Data.fechaEmite & " " & RESdatos.fechaEmite, isizes))
            LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left(Data.horaEmite & " " & RESdatos.horaEmite, isizes))
            LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left(Data.ambitoDocumento, isizes))
            LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left(RESdatos.ambitoDocumentos, isizes))
            LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left(Data.numeroDocumento, isizes))
            LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left(RESdatos.numeroDocumento, isizes))
            LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left(Data.monedaDoc & " " & RESdatos.monedaDoc, isizes))
            LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left(Data.tasaCambioMoneda & " " & RESdatos.tasaCambioMoneda, isizes))
            ' The test (x = "") = False means "not empty". VB string comparison treats Nothing as
            ' "", so a Nothing field is skipped just like an empty one. Each optional amount line
            ' below uses the same test.
            If RESdatos.fechaInicio = "" = False Then
                LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left(Data.fechaInicio & " " & RESdatos.fechaInicio, isizes))
            End If
            If RESdatos.totalDeudaInicial = "" = False Then
                LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left(Data.totalDeudaInicial & " " & RESdatos.totalDeudaInicial, isizes))
            End If
            If RESdatos.totalPagosPrevios = "" = False Then
                LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left(Data.totalPagosPrevios & " " & RESdatos.totalPagosPrevios, isizes))
            End If
            If RESdatos.totalRecibo = "" = False Then
                LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left(Data.totalRecibo & " " & RESdatos.totalRecibo, isizes))
            End If
            If RESdatos.totalDeuda = "" = False Then
                LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left(Data.totalDeuda & " " & RESdatos.totalDeuda, isizes))
            End If
            If RESdatos.listadoPagosCodif = "" = False Then
                LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left(Data.titulodeMediosPagosCobros, isizes))
                Dim listPago() As String
                Dim listPagos() As String
                Dim strdetalleP As String
                Dim i As Integer
                Dim d As Integer
                Dim n As Integer
                ' Records are separated by " -!>" and fields inside a record by "|". Each field is
                ' written back followed by a hyphen, so "A|B" becomes "A-B-".
                listPago = Split(RESdatos.listadoPagosCodif, " -!>")
                For i = 0 To UBound(listPago)
                    listPagos = Split(listPago(i), "|")
                    strdetalleP = ""
                    For d = 0 To UBound(listPagos)
                        strdetalleP = strdetalleP & listPagos(d) & "-"
                    Next d
                    ' Every field adds a hyphen, so the joined text is never empty here. An empty
                    ' record still prints as "-".
                    If strdetalleP = "" = False Then

                        ' The first isizes characters always print. The loop below prints any
                        ' remaining characters in further rows of up to isizes characters.
                        LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left(strdetalleP, isizes))
                        If strdetalleP.Length > isizes Then
                            xLANNEREL_MaxRows = 0
                            ' Trace with isizes = 40 and 95 characters. The counter reaches 39 at
                            ' n = 80, which prints characters 41–80. The final n = 95 prints
                            ' 81–95, because Mid stops at the end of the string. At exactly 80
                            ' characters, both conditions hold at n = 80 and only one row is
                            ' printed.
                            For n = isizes + 1 To strdetalleP.Length
                                If xLANNEREL_MaxRows = isizes - 1 Or n = strdetalleP.Length Then
                                    Ilist_ = 1
                                    xLANNEREL_MaxRows = 0
                                Else
                                    xLANNEREL_MaxRows = xLANNEREL_MaxRows + 1
                                End If
                                If Ilist_ = 1 Then
                                    ' The start position n - ((n - isizes - 1) Mod isizes) steps
                                    ' back to the first character of the current block. With
                                    ' isizes = 40: n = 80 gives 80 - 39 = 41, and n = 95 gives 95
                                    ' - 14 = 81.
                                    LANNEREL_SendItemDocNofiscal("", Mid(strdetalleP, n - ((n - isizes - 1) Mod isizes), isizes))
                                    Ilist_ = 0
                                End If
                            Next n
                        End If
                    End If
                Next i
            End If
            ' These two total lines and the company line print whether or not the optional
            ' totalRecibo line above was printed.
            LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left(Data.totalRecibo, isizes))
            LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left(RESdatos.totalRecibo, isizes))
            LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left(NombreEmpresa.ToString & " - " & RifEmpresa.ToString, isizes))

            ' The close result alone decides the return value. Failures from the individual item
            ' sends are not checked.
            isvalid = LANNEREL_CloseDocNofiscal("   ") ' Cierro el Comprobante No Fiscal

            Dim Strret As Boolean = False
            If isvalid = False Then
                ' The status is read while the port is still open, because LANNEREL_Closeport runs
                ' only after this block.
                LANNEREL_GetReadStatus()
                Strret = False
            Else
                Strret = True
            End If

            LANNEREL_Closeport()
            Return Strret
        Catch ex As Exception
            ' Any exception cancels the transaction, closes the port and returns False.
            MsgBox("Ocurrió un Error en documento", MsgBoxStyle.Critical, "Error al imprimir")
            ' Any exception cancels the open document before the port is closed, so a partly
            ' printed receipt is not left open.
            LANNEREL_CancelTR()
            LANNEREL_Closeport()
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Prints an order ticket from the DataGridView in Obji. Of the parameters, it reads only
    ''' npedido, n2, n3, TotalDoc and isizes. Each grid row becomes one or two lines, laid out by
    ''' width, and the ticket ends with a total line taken from TotalDoc rather than summed from the
    ''' rows.
    ''' </summary>
    Friend Function LANNEREL_Pedidos(ByVal npedido As String, ByVal Obji As Object, ByVal n2 As String, ByVal n3 As String, ByVal n4 As String, ByVal n5 As String, ByVal n6 As String, ByVal prdes As Double,
                                ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double, ByVal SubTotal As Double, ByVal TotalDoc As Double, ByVal b1 As Double,
                                ByVal b2 As Double, ByVal b3 As Double, ByVal be As Double, ByVal i1 As Double, ByVal i2 As Double, ByVal i3 As Double, ByVal isizes As Int16) As Boolean

        Dim isvalid As Boolean = False

        Dim marcaGravado As String
        Dim precio1 As Double, descuen As Double

        LANNEREL_Iniciopts()
        Try
            isvalid = LANNEREL_HeaderDocNofiscal() ' Se Envia el Encabezado de la impresora Fiscal
            If isvalid = False Then
                LANNEREL_Closeport()
                Return False
            End If
            ' The cast is inside the Try and after the header is sent. A non-grid Obji therefore
            ' goes to the Catch, which cancels the document.
            Dim gr As System.Windows.Forms.DataGridView = CType(Obji, Windows.Forms.DataGridView)

            isvalid = LANNEREL_OpenDocNofiscal("PEDIDO #: " + npedido) ' Abro el Comprobante No Fiscal
            If isvalid = False Then
                LANNEREL_Closeport()
                Return False
            End If
            ' The separator rule is exactly isizes hyphens wide.
            LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.StrDup(isizes, "-"))
            LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left(IDpais.ToString + ": " + n2, isizes))
            LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left("CLIENTE: " + n3, isizes))
            ' This line and the operator line below are not cut to isizes.
            LANNEREL_SendItemDocNofiscal("", "EQUIPO: " & YoSoy)
            ' Comparing a String with Nothing also matches "", so an empty operator name is
            ' skipped as well.
            If OperadorDiariodeTurno <> Nothing Then
                LANNEREL_SendItemDocNofiscal("", "OPERADOR DE CAJA: " + OperadorDiariodeTurno)
            End If

            LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.StrDup(isizes, "-"))
            ' Column header: a 10-character description label plus "Precio" right-aligned in the
            ' remaining width. With isizes = 40 that is "Descrip..." + 24 spaces + "Precio".
            LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left("Descrip...", 10) & Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(isizes - 10) & "Precio", isizes - 10))


            Dim linea As Double = 0
            Dim Varc As String = ""
            'Descenar las Lineas del DataGridView
            Dim ItmUnidad As String
            For i As Integer = 0 To gr.Rows.Count() - 1

                Dim alicuot As String
                ' Column 5 holds the tax name. Names at DevTaxNameSTR 1–3 show the matching Iva
                ' rate, index 4 shows "0%", and index 0 or any unknown name shows "(E)".
                If gr.Item(5, i).Value = ModMain.DevTaxNameSTR(0) Then
                    alicuot = "(E)"
                ElseIf gr.Item(5, i).Value = ModMain.DevTaxNameSTR(1) Then
                    alicuot = ModMain.Iva1 & "%"
                ElseIf gr.Item(5, i).Value = ModMain.DevTaxNameSTR(2) Then
                    alicuot = ModMain.Iva2 & "%"
                ElseIf gr.Item(5, i).Value = ModMain.DevTaxNameSTR(3) Then
                    alicuot = ModMain.Iva3 & "%"
                ElseIf gr.Item(5, i).Value = ModMain.DevTaxNameSTR(4) Then
                    alicuot = 0 & "%"
                Else
                    alicuot = "(E)"
                End If
                ' Column 16 is the row's discount percentage; a non-numeric value counts as no
                ' discount.
                If IsNumeric(gr.Item(16, i).Value) Then descuen = gr.Item(16, i).Value Else descuen = 0

                ' Unit price after the row discount. For a price of 100 with 10% off, precio1 =
                ' 90, and a quantity of 3 gives linea = 270.
                precio1 = CDbl(gr.Item(3, i).Value) - (CDbl(gr.Item(3, i).Value) * descuen / 100)
                linea = CDbl(precio1 * CDbl(gr.Item(0, i).Value))
                Varc = CStr(gr.Item(2, i).Value)
                ' When Fis1 is set, column 1 is joined to the description with a hyphen.
                If Fis1 = True Then
                    Varc = gr.Item(1, i).Value.ToString & "-" & gr.Item(2, i).Value
                End If
                ' Only "(E)" rows are marked "(E)". Every rate, including the 0% case, is marked
                ' "(G)".
                Select Case alicuot
                    Case "(E)"
                        marcaGravado = "(E)"
                    Case Else
                        marcaGravado = "(G)"
                End Select


                ' A zero or negative quantity prints just the description, with no price or tax
                ' mark.
                If CDbl(gr.Item(0, i).Value) <= 0 Then
                    LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left(Varc, isizes))
                Else
                    ' Wide layout, one line per row: quantity right-aligned in 9, description
                    ' padded to isizes - 44, then the mark, then the unit price and the line
                    ' total, each right-aligned in 14. The fixed parts add up to 44, so the line
                    ' is exactly isizes wide.
                    If isizes > 77 Then
                        LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(9) & My_Formati(gr.Item(0, i).Value, 3, 0), 9) & " " & Microsoft.VisualBasic.Left(Varc.ToUpper & Microsoft.VisualBasic.Space(isizes - +44), isizes - +44) & " " & marcaGravado & " " & Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(14) & Microsoft.VisualBasic.Format(precio1, "#,##0.00"), 14) & " " & Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(14) & Microsoft.VisualBasic.Format(linea, "#,##0.00"), 14))
                    Else
                        ' Narrow layout for a quantity of 1: description padded to isizes - 22,
                        ' then the mark, then the currency and price right-aligned in 17. That
                        ' gives isizes characters in total.
                        If CDbl(gr.Item(0, i).Value) = 1 Then
                            LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left(Varc & Microsoft.VisualBasic.Space(isizes), isizes - +22) & " " & marcaGravado & " " & Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(17) & Mone.ToString & Microsoft.VisualBasic.Format(precio1, "#,##0.00"), 17))
                        Else
                            ' For other quantities, a "qty x unit price" line comes first, then
                            ' the description line with the line total instead of the unit price.
                            LANNEREL_SendItemDocNofiscal("", My_Formati(gr.Item(0, i).Value, 3, 0) & " x " & Mone.ToString & Microsoft.VisualBasic.Format(precio1, "#,##0.00"))
                            LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left(Varc & Microsoft.VisualBasic.Space(isizes), isizes - +22) & " " & marcaGravado & " " & Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(17) & Mone.ToString & Microsoft.VisualBasic.Format(linea, "#,##0.00"), 17))
                        End If
                    End If
                End If
                ' The discount percentage is noted under the item. The price shown above already
                ' has it applied.
                If descuen > 0 Then
                    LANNEREL_SendItemDocNofiscal("", "Descuento en Producto " & descuen & "% ")
                End If
            Next i
            LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.StrDup(isizes, "-"))

            ItmUnidad = "800"
            ' The "800" prefix sits in front of the padded "TOT** " label. The order total comes
            ' from the TotalDoc argument, right-aligned in 17 with the currency sign.
            LANNEREL_SendItemDocNofiscal("", ItmUnidad & Microsoft.VisualBasic.Left("TOT** " & Microsoft.VisualBasic.Space(isizes), isizes - +19) & "  " & Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(17) & Mone.ToString & Microsoft.VisualBasic.Format(TotalDoc, "#,##0.00"), 17))
            LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.StrDup(isizes, "-"))
            'Cerrando Comprobante no Fiscal
            isvalid = LANNEREL_CloseDocNofiscal("   ") ' Cierro el Comprobante No Fiscal

            ' As with the receipt, only the close result sets the return value.
            Dim Strret As Boolean = False
            If isvalid = False Then
                LANNEREL_GetReadStatus()
                Strret = False
            Else
                Strret = True
            End If
            LANNEREL_Closeport()
            Return Strret
        Catch ex As Exception
            ' This Catch cancels the document. It does not call LANNEREL_Closeport.
            MsgBox("Ocurrió un Error en Impresión de documento", MsgBoxStyle.Critical, "Error al imprimir")
            LANNEREL_CancelTR()
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Prints textTest eight times, each with a different item format code, so the printer's
    ''' formatting can be checked on one page.
    ''' </summary>
    Friend Function LANNEREL_PrintText(ByVal textTest As String) As Boolean

        Dim isvalid As Boolean = False


        LANNEREL_Iniciopts()
        Try
            isvalid = LANNEREL_HeaderDocNofiscal() ' Se Envia el Encabezado de la impresora Fiscal
            If isvalid = False Then
                LANNEREL_Closeport()
                Return False
            End If
            isvalid = LANNEREL_OpenDocNofiscal("") ' Abro el Comprobante No Fiscal
            If isvalid = False Then
                LANNEREL_Closeport()
                Return False
            End If

            ' The result of the first send is overwritten by the close result below, so only the
            ' close affects the return value.
            isvalid = LANNEREL_SendItemDocNofiscal("efeNegJuCeDNF", textTest)
            LANNEREL_SendItemDocNofiscal("efeNorJuIzDNF", textTest)
            LANNEREL_SendItemDocNofiscal("efeNorJuIzDNF", textTest)
            LANNEREL_SendItemDocNofiscal("efeNegJuCeDNF", textTest)
            LANNEREL_SendItemDocNofiscal("efeNoDAnJuIzDNF", textTest)
            LANNEREL_SendItemDocNofiscal("efeNoDAlJuIzDNF", textTest)
            LANNEREL_SendItemDocNofiscal("efeNorJuIzDNF", textTest)
            LANNEREL_SendItemDocNofiscal("efeNorJuIzDNF", textTest)
            isvalid = LANNEREL_CloseDocNofiscal("   ") ' Cierro el Comprobante No Fiscal

            Dim Strret As Boolean = False
            If isvalid = False Then
                LANNEREL_GetReadStatus()
                Strret = False
            Else
                Strret = True
            End If

            LANNEREL_Closeport()
            Return Strret
        Catch ex As Exception
            ' No message is shown here. The exception only cancels the document and returns False.
            LANNEREL_CancelTR()
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Prints a coupon from a "|"-separated string. Fields in order: 0 invoice number, 1 amount, 2
    ''' client, 3 ID, 4 address, 5 phone, 6 date, 7 printer serial.
    ''' </summary>
    Friend Function LANNEREL_CuponSorteoPRT(ByVal Detmon As String, ByVal isizes As Int16) As Boolean
        Dim Det() As String
        ' A Nothing or empty Detmon exits before the port is opened and returns the default False.
        If Detmon = Nothing Then
            Exit Function
        End If
        ' At least eight fields are needed. A shorter string makes one of the Det(i) lookups throw
        ' inside the Try, which cancels the document and returns False.
        Det = Split(Detmon, "|")

        Dim isvalid As Boolean = False
        LANNEREL_Iniciopts()
        Try
            isvalid = LANNEREL_HeaderDocNofiscal()
            If isvalid = False Then
                LANNEREL_Closeport()
                Return False
            End If

            'Abre el Comprobante No Fiscal y Apertura Monitor
            isvalid = LANNEREL_OpenDocNofiscal("")
            If isvalid = False Then
                LANNEREL_Closeport()
                Return False
            End If
            LANNEREL_SendItemDocNofiscal("", "CUPON")
            LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left("CLIENTE: " & Det(2), isizes))
            LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left(IDpais.ToString & ": " & Det(3), isizes))
            LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left("Dirección: " & Det(4), isizes))
            LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left("Teléfono: " & Det(5), isizes))
            LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left("FACTURA: " & Det(0) & " de Fecha: " & Det(6), isizes))
            ' The serial line is printed only when field 7 is non-empty.
            If Det(7) <> "" Then
                LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left("SERIAL IMPRESORA FISCAL: " & Det(7), isizes))
            End If

            ' Det(1) must be numeric for CDbl. Otherwise the exception path is taken.
            LANNEREL_SendItemDocNofiscal("", Microsoft.VisualBasic.Left("Monto de la Compra: " & Mone.ToString & " " & My_Formati(CDbl(Det(1)), decTot, 1), isizes))
            LANNEREL_SendItemDocNofiscal("", "     ")
            'Cerrando Comprobante no Fiscal
            isvalid = LANNEREL_CloseDocNofiscal("   ") ' Cierro el Comprobante No Fiscal

            Dim Strret As Boolean = False
            If isvalid = False Then
                LANNEREL_GetReadStatus()
                Strret = False
            Else
                Strret = True
            End If
            ' Waits 30 ms after the close and before releasing the port.
            Call Threading.Thread.Sleep(30)
            LANNEREL_Closeport()
            Return Strret

        Catch ex As Exception
            MsgBox("Ocurrió un Error en documento", MsgBoxStyle.Critical, "Error al imprimir")
            LANNEREL_CancelTR()

            Return False
        End Try
    End Function

    ''' <summary>
    ''' Prints a fiscal invoice. First it sends the header and the client data, then each grid row
    ''' as an item with an optional discount and extra text. Then come the subtotal discount or
    ''' surcharge, the payments, an optional footer and barcode, and finally the close. Every
    ''' failing fiscal step cancels the transaction. PFNerror is reset at the start and set True on
    ''' an open or close failure, or on an exception.
    ''' </summary>
    Friend Function LANNEREL_Legal(ByVal det_Pago As String, ByVal Obji As Object, ByVal MontoApagar As Double, ByVal prdes As Double, ByVal Tot_Desc As Double,
                            ByVal prRec As Double, ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String, ByVal diri As String, ByVal tili As String,
                            ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String, ByVal cartaAval As String, ByVal cartafecha As String, ByVal ciipaciente As String,
                            ByVal cpaciente As String, ByVal chistoria As String, ByVal cintervencion As String, ByVal MontosPagados() As Double, ByVal MontosPagadosDet() As String, ByVal Mipago1 As Double,
                            ByVal mensajeNuevo As String, ByVal PedNum As Integer, ByVal nota1 As String, ByVal nota2 As String, ByVal NmontoIGTF As Double)

        ' Tax class sent with each item: 1 by default, 2–4 for DevTaxNameSTR 1–3, and 5 for
        ' DevTaxNameSTR(5).
        Dim alicuot As Byte
        Dim Pdescuen_recargo As Double, tipo_desc_recarg As Byte
        Dim totalItem As Double
        Dim descuen, precio As Double
        Dim isvalid As Boolean

        Dim gv As System.Windows.Forms.DataGridView = CType(Obji, Windows.Forms.DataGridView)
        ' Cap applied to each customer note segment and to each extra line per item.
        Dim maxCaracterCliente As Integer = 48

        LANNEREL_Iniciopts()
        Try

            PFNerror = False

            ' A failed header cancels the transaction and returns without calling
            ' LANNEREL_Closeport.
            isvalid = Fis_Fct_Header() ' Envio el Encabezado de la Factura
            If isvalid = False Then
                LANNEREL_CancelTR()
                Return False
            End If

            ' The order reference is cut to 19 characters. "Pedido: 12345" is 13, so it fits
            ' whole.
            Dim ncof1 As String = Microsoft.VisualBasic.Left("Pedido: " & PedNum, 19)
            Dim ncof2 As String = ""

            ' ncof2 joins up to three segments of at most 48 characters each, with no separator
            ' between them.
            If cartaAval <> Nothing Then
                ncof2 = ncof2 & Microsoft.VisualBasic.Left("Carta Aval #: " & cartaAval.ToUpper & " De Fecha: " & cartafecha, maxCaracterCliente)
            End If

            If cpaciente <> Nothing Then
                ncof2 = ncof2 & Microsoft.VisualBasic.Left("Paciente: " & cpaciente & " " & IDpais.ToString & " " & ciipaciente, maxCaracterCliente)
            End If

            ' The intervention and history segment depends on ciipaciente being set, not on
            ' cintervencion.
            If ciipaciente <> Nothing Then
                ncof2 = ncof2 & Microsoft.VisualBasic.Left("Intervencion: " & cintervencion & " Historia: " & chistoria, maxCaracterCliente)
            End If

            Dim pcnV01 As String = "CONTADO"

            ' Credit sales print the due date; anything else prints "CONTADO".
            If Cond_pago = True Then
                pcnV01 = Microsoft.VisualBasic.Left("CREDITO, Vence " & FechaVence, maxCaracterCliente)


            End If
            isvalid = Fis_Fct_OpenDoc(cii, clinti, diri, tili, vendedor, OperadorDiariodeTurno, ncof1, pcnV01, ncof2) ' Envio nombres clientes,RIF, Dirección y Teléfonos
            ' Pauses 50 ms after opening, before the result is checked.
            Call Threading.Thread.Sleep(50)
            If isvalid = False Then
                PFNerror = True
            End If
            If PFNerror = True Then
                LANNEREL_CancelTR()
                Return False
            End If

            Dim Varc As String


            '####################################### de aqui en adelante empieza a mostrar la descripcion del producto ##################################################
            For i As Integer = 0 To gv.Rows.Count() - 1
                ' DevTaxNameSTR(4) is not tested, so a row with that name keeps class 1.
                alicuot = 1
                If gv.Item(5, i).Value = DevTaxNameSTR(1) Then
                    alicuot = 2
                ElseIf gv.Item(5, i).Value = DevTaxNameSTR(2) Then
                    alicuot = 3
                ElseIf gv.Item(5, i).Value = DevTaxNameSTR(3) Then
                    alicuot = 4
                ElseIf gv.Item(5, i).Value = DevTaxNameSTR(5) Then
                    alicuot = 5
                End If

                Dim cantidad As Double = CDbl(gv.Item(0, i).Value)
                If IsNumeric(gv.Item(16, i).Value) Then descuen = gv.Item(16, i).Value Else descuen = 0
                ' Unlike the order ticket, the full price goes out with the item. Any discount is
                ' applied afterwards through Fis_Fct_DescRecByItem.
                precio = CDbl(gv.Item(3, i).Value)

                totalItem = precio * cantidad ' Cantidad * Precio

                Varc = CStr(gv.Item(2, i).Value)
                If Fis1 = True Then
                    Varc = gv.Item(1, i).Value.ToString & " " & gv.Item(2, i).Value
                End If

                ' Before sending, "FACTURA" and "TOTAL" inside the description are replaced with
                ' "F*CTUR*" and "T*TAL".
                isvalid = Fis_Fct_SendItem(Varc.Replace("FACTURA", "F*CTUR*").Replace("TOTAL", "T*TAL"), alicuot, precio, cantidad)

                If isvalid = False Then
                    LANNEREL_GetReadStatus()
                    LANNEREL_CancelTR()
                    Return False
                End If
                If descuen > 0 Then
                    ' The row's discount percentage applies to the item just sent, so this call
                    ' must directly follow Fis_Fct_SendItem.
                    isvalid = Fis_Fct_DescRecByItem(0, False, descuen)
                    If isvalid = False Then
                        LANNEREL_CancelTR()
                        Return False
                    End If
                End If

                Dim aditFact As String = ""
                ' The lot line is added only when Fis7 is set and both lot columns, 18 and 19, are
                ' non-empty.
                If Fis7 And CStr(gv.Item(18, i).Value) <> "" And CStr(gv.Item(19, i).Value) <> "" Then

                    Dim linote_ As String = "Lote Nro. " & gv.Item(18, i).Value & "-" & gv.Item(19, i).Value
                    aditFact = aditFact & Microsoft.VisualBasic.Left(linote_, maxCaracterCliente)
                End If


                ' The warranty text from column 7 is added when Fis2 is set.
                If Fis2 = True And gv.Item(7, i).Value <> "" Then
                    aditFact = aditFact & "Garantia: " & Microsoft.VisualBasic.Left(gv.Item(7, i).Value, maxCaracterCliente)
                End If


                ' Serials in column 10 are split on "#", and the last element is dropped. "A#B#"
                ' gives "S/N: A B ", and a single value with no "#" gives just "S/N: ".
                If Trim(gv.Item(10, i).Value) <> Nothing And PREPARAsERIAL = False Then
                    Dim Ga() As String
                    Dim cuentag As Integer
                    Dim serials As String = "S/N: "
                    Ga = Split(gv.Item(10, i).Value, "#")
                    For cuentag = LBound(Ga) To (UBound(Ga) - 1)
                        serials = serials & Ga(cuentag) & " "
                    Next cuentag
                    aditFact = aditFact & serials
                End If

                ' The lot, warranty and serial texts are joined with no separator and sent as one
                ' extra item. The result of that send is not checked.
                If aditFact.Equals("") = False Then
                    Fis_Fct_SendExtraItem(aditFact)

                End If
            Next i

            '########################################################### Hasta Aqui descripcion 

            Pdescuen_recargo = 0
            ' Only one adjustment is sent. If both prdes and prRec are positive, the surcharge
            ' wins with type 2. With neither, type 0 with 0 is still sent.
            tipo_desc_recarg = 0
            If prdes > 0 Then
                tipo_desc_recarg = 1
                Pdescuen_recargo = prdes
            End If
            If prRec > 0 Then
                tipo_desc_recarg = 2
                Pdescuen_recargo = prRec
            End If

            'si hubiese descuento o recargo a todo la nota fiscal
            isvalid = Fis_Fct_SubTotalDctoRec(tipo_desc_recarg, Pdescuen_recargo)
            If isvalid = False Then
                LANNEREL_GetReadStatus()
                LANNEREL_CancelTR()
                Return False
            End If

            ' Payments are registered after the subtotal adjustment. NmontoIGTF is passed along
            ' with the paid amounts.
            isvalid = Fis_MediosdePagos(0, Cond_pago, MontoApagar, MontosPagados, NmontoIGTF)
            If isvalid = False Then
                LANNEREL_GetReadStatus()
                LANNEREL_CancelTR()
                Return False
            End If
            Dim msgnext_ As String = ""
            Dim msgdyn_ As String = ""
            Dim collet_ As String = ""
            ' A Nothing mensajeNuevo makes .Length throw, which leads to the Catch and cancels the
            ' invoice. Messages of two characters or fewer are dropped.
            If mensajeNuevo.Length > 2 Then msgnext_ = mensajeNuevo.ToString
            If Fis8 = True Then collet_ = ColetillaTasaCambioFiscal(MontoApagar, 0)
            If FisMsgDynamic.Length > 2 Then msgdyn_ = Microsoft.VisualBasic.Left(FisMsgDynamic.ToString, 40)
            ' The footer is sent only if at least one of the three texts is non-empty. The dynamic
            ' message is cut to 40 characters.
            If msgnext_ <> "" Or collet_ <> "" Or msgdyn_ <> "" Then
                isvalid = Fis_Fct_SendFooterInvoice(msgnext_, collet_, msgdyn_)
            End If

            'imprimimos el codigo de barra
            If Fis5 = True Then
                ' A barcode for PedNum is printed only when both Fis5 and SIcodigobarra are set.
                If SIcodigobarra = True Then Fis_CodeBarras(3, PedNum, 3)
            End If
            ' The close result replaces the footer result in isvalid. Only a failed close sets
            ' PFNerror here.
            isvalid = Fis_Fct_CloseDoc() ' Cerrar COmprobante fiscal y corte automático de ticket
            If isvalid = False Then
                PFNerror = True
            End If

            ' If PFNerror is set, the transaction is cancelled but the port is still closed before
            ' returning.
            Dim Strret As Boolean = True
            If PFNerror = True Then
                LANNEREL_CancelTR()
                Strret = False
            End If
            LANNEREL_Closeport()
            Return Strret
        Catch ex As Exception
            ' The Catch cancels and sets PFNerror, so the flag shows failure after any exception.
            ' LANNEREL_Closeport is not called here.
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", MsgBoxStyle.Critical, "Error al facturar")
            LANNEREL_CancelTR()
            PFNerror = True
            Return False
        End Try

    End Function

End Class
