' Prepares and outputs an invoice. FCTMake copies the values it receives into class fields, can
' regroup the item grid into VirtualGrid, and then picks an output path from the layout name. The
' three printed layouts share one flow: take a new number from AumentarNumbers when nrft is "0"
' (or reuse nrft), attach a PrintPage handler, and print Localcopias + 1 copies, or show a preview
' when VeroImprimir is True. The PDF layout passes the same data to dPdf.PDFDocFiscal, which
' writes a file. When printing or writing fails, a number taken in that same call is handed back
' through DisminuirNumbers.
Imports MySql.Data.MySqlClient
Imports Clinicas.DatosEvents
Imports Clinicas.ModMain
Imports System.Drawing.Printing
Imports System.Text

Partial Public Class Facturacion
    ''' <summary>
    ''' Layout counters that FCTMake resets before each job. MaxItems comes from Plt_Opciones(20)
    ''' after CargarConfDoc; ItemsImpresos, ItemsActuales and CorX start at 0, and Cory starts at
    ''' 20. MaximoTotal holds the index of the last item row, taken from Objtt, or from VirtualGrid
    ''' in grouped mode.
    ''' </summary>
    Dim MaxItems, ItemsImpresos, ItemsActuales, CorX, Cory, MaximoTotal As Integer
    ''' <summary>
    ''' Set to the caller's grid object (Obji) on each FCTMake call. MaximoTotal is measured from
    ''' it, and in grouped mode its column count sizes VirtualGrid.
    ''' </summary>
    Dim Objtt As DataGridView
    Dim Objtt1 As New ListBox
    ''' <summary>
    ''' Scratch grid rebuilt by PreparaVirtualGrid when FCTMake runs in grouped mode; its row count
    ''' then replaces Objtt's as the source of MaximoTotal.
    ''' </summary>
    Dim VirtualGrid As New DataGridView
    Dim ax As New CodigosBarraAll
    ''' <summary>
    ''' When several names share one As New, each variable gets its own StringBuilder. FCTMake
    ''' empties each builder it uses (Length = 0 or Clear) before appending, because the instances
    ''' live as long as the class and would otherwise keep text from the previous invoice.
    ''' </summary>
    Dim det_pago1, clinti1, cii1, diri1, diri2, tili1, FechaEmite1 As New StringBuilder
    Dim FechaVence1, FechaAfecta1, Lahora1, vendedor1, icorreo1, itipocon1 As New StringBuilder
    Dim clintiTercerosSTR, ciiTercerosStr As New StringBuilder
    Dim CartaAval1, Cartafecha1, ciipaciente1, cpaciente1, chistoria1, cintervencion1, Transportes1 As New StringBuilder
    Dim CajasBulticos1, MontosPagos1, NdetallesExtras, NdocAfectado1, mensajeNuevo1, MonedaSe As New StringBuilder
    Dim CuponDesco, NserieLocal As New StringBuilder
    Dim CodigoClienteNro As Integer
    Dim montoSub As Double
    Dim prdes1 As Double
    Dim Tot_Desc1 As Double
    Dim prRec1 As Double
    Dim Tot_Recargo1 As Double
    Dim Mipago1 As Double
    Dim B1 As Double
    Dim B2 As Double
    Dim B3 As Double
    Dim B4 As Double
    Dim Be As Double
    Dim I1 As Double
    Dim I2 As Double
    Dim I3 As Double
    Dim LocalTaxIGTF As Double
    Dim nqtyTotaReallPiezas As Double
    Dim MontoApagaraTerceros As Double
    Dim B1t, B2t, B3t, B4t, Bet, I1t, I2t, I3t As Double
    Dim Cond_pago1, Encabeza1 As Boolean
    Dim PedNum1 As Integer
    Dim EtipoDoc As Short
    Dim VarIstrD As New StringBuilder
    Dim PorActual, Lineamaxima, TipoTicket As Integer
    Dim RetIva, RetIslr As Double
    Dim Page1 As Integer
    ''' <summary>
    ''' Supplies the payment-category texts that open each piece of MontosPagos1.
    ''' </summary>
    Dim Esther As New Clinicas.Prod_listados
    Dim Cuufe1 As String = ""
    Dim Estagrupada As Boolean = False
    ''' <summary>
    ''' Plt_Opciones has indexes 0 to 90 and Plt_Datos 0 to 3. Both are Friend, so code anywhere in
    ''' the assembly can read or write them. FCTMake reads Plt_Opciones(20) right after
    ''' CargarConfDoc fills the configuration.
    ''' </summary>
    Friend Plt_Opciones(90) As Short
    Friend Plt_Datos(3) As String
    Dim LocalVmoneda1 As Double = 0.0
    ''' <summary>
    ''' Declared with 13 slots, but FCTMake replaces both references with the caller's arrays, which
    ''' are then shared rather than copied. Those arrays must reach index 10, since slots up to 10
    ''' are read. A detail string is read only when its amount is above zero, and in that case it
    ''' must not be Nothing.
    ''' </summary>
    Dim IValorPagoMontos(12) As Double
    Dim IValorPagoDetalles(12) As String
    ''' <summary>
    ''' Number of extra copies. FCTMake sets it from ncopias1 or ncopiasRemote, and the print loops
    ''' run from 0 To Localcopias.
    ''' </summary>
    Dim Localcopias As Short = 0
    Dim TemporalObject As ReciboDatosInlude
    Const nmensajeterceros As String = "Este documento se emite de conformidad con lo dispuesto en el artículo 10 de la Ley de IVA."

    ''' <summary>
    ''' Rebuilds VirtualGrid with ilo + 1 columns, because the loop includes ilo. For example, ilo =
    ''' 5 gives columns named "0" to "5" with headers "list0" to "list5". Turning off
    ''' AllowUserToAddRows keeps the blank new row out of RowCount, so RowCount - 1 is the last data
    ''' row.
    ''' </summary>
    Public Sub PreparaVirtualGrid(ByVal ilo As Integer)
        Dim I As Integer
        VirtualGrid.Columns.Clear()
        For I = 0 To ilo
            VirtualGrid.Columns.Add(I, "list" & I)
        Next
        VirtualGrid.Rows.Clear()
        VirtualGrid.AllowUserToAddRows = False
    End Sub

#Region "Factura"
    ' Crea lista factura carta
    Public Function FCTMake(ByVal nrft As String, ByVal ModelodeImpresionDoc As String, ByVal ImpresoraAsignada As String, ByVal det_Pago As String, ByVal Nserie As String, ByVal Obji As Object, ByVal SubTotal As Double,
                            ByVal MontoTotalPropio As Double, ByVal MontoTotalThirds As Double, ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double,
                            ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String, ByVal diri As String, ByVal tili As String, ByVal icorreo As String, ByVal codigoCliente As Integer, ByVal clintiTerceros As String, ByVal ciiTerceros As String,
                            ByVal itipocon As String, ByVal iTipoPer As String, ByVal iIdentifica As String, ByVal FechaEmite As String, ByVal FechaVence As String, ByVal Vendedor As String, ByVal cartaAval As String,
                            ByVal cartafecha As String, ByVal ciipaciente As String, ByVal cpaciente As String, ByVal chistoria As String, ByVal cintervencion As String, ByVal MontosPagados() As Double, ByVal MontosPagadosDet() As String, ByVal Mipago As Double, ByVal mensajeNuevo As String,
                            ByVal PedNum As Integer, ByVal BasesImpo() As Double, ByVal TaxAmount() As Double, ByVal BasesImpoThrids() As Double, ByVal TaxAmountThirds() As Double, ByVal MoneD As String,
                            ByVal MoneTCambio As Double, ByVal retencionIva As Double, ByVal retencionislr As Double, ByVal CuponDesc As String, ByVal NroCtrlDev As String,
                            ByVal Lahora As String, ByVal Modeagrup As Boolean, ByVal NmontoIGTF As Double, ByVal CUFE As String, ByVal nqtyTotaliezas As Double, ByVal VeroImprimir As Boolean) As Boolean
        ' Each call starts a fresh job. The configuration is loaded under "LE" plus the layout
        ' name (for example "LEForma Libre Carta") before Plt_Opciones(20) is read. The counters
        ' and Encabeza1 are then reset so nothing from an earlier job carries over.
        EtipoDoc = 0
        CargarConfDoc("LE" & ModelodeImpresionDoc)
        MaxItems = Val(Plt_Opciones(20))
        ItemsImpresos = 0
        ItemsActuales = 0
        CorX = 0
        Cory = 20
        Encabeza1 = True
        Objtt = Obji
        CodigoClienteNro = codigoCliente
        det_pago1.Length = 0
        det_pago1.Append(det_Pago)
        clinti1.Length = 0
        Dim dxd As String = ""
        ' When Ltrue is False and LdemoX is not 2, the client name gets a "DEMO " prefix and is
        ' upper-cased, so "perez" becomes "DEMO PEREZ".
        If Not Ltrue And LdemoX <> 2 Then
            dxd = "DEMO "
        End If
        clinti1.Append(dxd & clinti.ToUpper())
        cii1.Length = 0
        cii1.Append(cii)
        diri1.Length = 0
        diri1.Append(diri)
        tili1.Length = 0
        tili1.Append(tili)
        FechaEmite1.Length = 0
        FechaEmite1.Append(FechaEmite)
        FechaVence1.Length = 0
        FechaVence1.Append(FechaVence)
        vendedor1.Length = 0
        vendedor1.Append(Vendedor)
        CartaAval1.Length = 0
        CartaAval1.Append(cartaAval)
        Cartafecha1.Length = 0
        Cartafecha1.Append(cartafecha)
        ciipaciente1.Length = 0
        ciipaciente1.Append(ciipaciente)
        cpaciente1.Length = 0
        cpaciente1.Append(cpaciente)
        chistoria1.Length = 0
        chistoria1.Append(chistoria)
        cintervencion1.Length = 0
        cintervencion1.Append(cintervencion)
        icorreo1.Length = 0
        icorreo1.Append(icorreo)
        itipocon1.Length = 0
        itipocon1.Append(itipocon)
        mensajeNuevo1.Length = 0
        mensajeNuevo1.Append(mensajeNuevo)
        MonedaSe.Length = 0
        MonedaSe.Append(MoneD)
        CuponDesco.Length = 0
        Lahora1.Length = 0
        Lahora1.Append(Lahora)

        NserieLocal.Clear()
        NserieLocal.Append(Nserie)

        ' Only fields 1 and 2 of the split value are used; the sample in the comment gives "***
        ' CUPON DESCUENTO - 0101 - XXX ***". A value with fewer than three fields throws here,
        ' outside any Try, so the exception reaches the caller. An empty CuponDesc leaves
        ' CuponDesco empty.
        If CuponDesc <> "" Then
            Dim MatrisCup() As String = Split(CuponDesc, "|") 'caracter|0101|XXX|Prueba|20.02 
            CuponDesco.Append("*** CUPON DESCUENTO - " & MatrisCup(1) & " - " & MatrisCup(2) & " ***")
        End If

        IValorPagoMontos = MontosPagados
        IValorPagoDetalles = MontosPagadosDet

        LocalTaxIGTF = NmontoIGTF
        Cuufe1 = CUFE
        nqtyTotaReallPiezas = nqtyTotaliezas

        'mandando montos pagados
        MontosPagos1.Length = 0
        ' MontosPagos1 collects one "<category> <Mone> <amount>/ " piece for each slot whose
        ' amount is above zero, in slot order; zero or negative amounts add nothing. The amount is
        ' converted with VB's default Double-to-text rules, so 50.5 is printed with the current
        ' culture's decimal separator.
        If IValorPagoMontos(0) > 0 Then
            MontosPagos1.Append(Esther.DevCategoriaMedioPagoSTR(1) & " " & Mone.ToString & " " & IValorPagoMontos(0) & "/ ")
        End If
        ' The category index passed to DevCategoriaMedioPagoSTR is not the slot number: slot 1
        ' asks for 2, slot 2 for 3, slot 3 for 4, slot 4 for 10, slot 5 for 6, slot 6 for 5, slot
        ' 7 for 7, slot 9 for 4 and slot 10 for 10.
        If IValorPagoMontos(1) > 0 Then 'Transf
            MontosPagos1.Append(Esther.DevCategoriaMedioPagoSTR(2) & " " & Mone.ToString & " " & IValorPagoMontos(1) & "/ ")
            Dim imporTransf = " "
            ' The bracketed detail is built only when the detail text has more than one character;
            ' an empty or one-character detail keeps the single space.
            If IValorPagoDetalles(1).Length > 1 Then
                imporTransf = " (" & IValorPagoDetalles(1) & ")"
            End If
        End If
        If IValorPagoMontos(2) > 0 Then 'Trdebito
            MontosPagos1.Append(Esther.DevCategoriaMedioPagoSTR(3) & " " & Mone.ToString & " " & IValorPagoMontos(2) & "/ ")
            Dim imporTDebito = " "
            If IValorPagoDetalles(2).Length > 1 Then
                imporTDebito = " (" & IValorPagoDetalles(2) & ")"
            End If
        End If
        If IValorPagoMontos(3) > 0 Then 'Tr Credito
            MontosPagos1.Append(Esther.DevCategoriaMedioPagoSTR(4) & " " & Mone.ToString & " " & IValorPagoMontos(3) & "/ ")
            Dim imporTCredito = " "
            If IValorPagoDetalles(3).Length > 1 Then
                imporTCredito = " (" & IValorPagoDetalles(3) & ")"
            End If
        End If
        If IValorPagoMontos(4) > 0 Then 'PAgo Movil
            MontosPagos1.Append(Esther.DevCategoriaMedioPagoSTR(10) & " " & Mone.ToString & " " & IValorPagoMontos(4) & "/ ")
            Dim imporpagomovil = " "
            If IValorPagoDetalles(4).Length > 1 Then
                imporpagomovil = " (" & IValorPagoDetalles(4) & ")"
            End If
        End If
        If IValorPagoMontos(5) > 0 Then 'Cheque
            MontosPagos1.Append(Esther.DevCategoriaMedioPagoSTR(6) & " " & Mone.ToString & " " & IValorPagoMontos(5) & "/ ")
            Dim imporCheque = " "
            If IValorPagoDetalles(5).Length > 1 Then
                imporCheque = " (" & IValorPagoDetalles(5) & ")"
            End If
        End If

        If IValorPagoMontos(6) > 0 Then 'ncr
            MontosPagos1.Append(Esther.DevCategoriaMedioPagoSTR(5) & " " & Mone.ToString & " " & IValorPagoMontos(6) & "/ ")
            Dim imporNCredito = " "
            If IValorPagoDetalles(6).Length > 1 Then
                imporNCredito = " (" & IValorPagoDetalles(6) & ")"
            End If
        End If

        If IValorPagoMontos(7) > 0 Then 'puntos de venta
            MontosPagos1.Append(Esther.DevCategoriaMedioPagoSTR(7) & " " & Mone.ToString & " " & IValorPagoMontos(7) & "/ ")
            Dim imporPuntoVenta = " "
            If IValorPagoDetalles(7).Length > 1 Then
                imporPuntoVenta = " (" & IValorPagoDetalles(7) & ")"
            End If
        End If

        If IValorPagoMontos(9) > 0 Then 'Trdebito divisas
            MontosPagos1.Append(Esther.DevCategoriaMedioPagoSTR(4) & " " & Mone.ToString & " " & IValorPagoMontos(9) & "/ ")
            Dim imporTDebito = " "
            If IValorPagoDetalles(9).Length > 1 Then
                imporTDebito = " (" & IValorPagoDetalles(9) & ")"
            End If
        End If

        If IValorPagoMontos(10) > 0 Then 'pago movil divisa
            MontosPagos1.Append(Esther.DevCategoriaMedioPagoSTR(10) & " " & Mone.ToString & " " & IValorPagoMontos(10) & "/ ")
            Dim imporpagomovil = " "
            If IValorPagoDetalles(10).Length > 1 Then
                imporpagomovil = " (" & IValorPagoDetalles(10) & ")"
            End If
        End If

        ' Totals, discount and surcharge figures are stored as passed; no arithmetic is done on
        ' them here.
        montoSub = SubTotal
        MontoApagar1 = MontoTotalPropio
        MontoApagaraTerceros = MontoTotalThirds
        prdes1 = prdes
        Tot_Desc1 = Tot_Desc
        prRec1 = prRec
        Tot_Recargo1 = Tot_Recargo
        Mipago1 = Mipago
        ' Exclusivo Del Cliente
        B1 = BasesImpo(0)
        B2 = BasesImpo(1)
        B3 = BasesImpo(2)
        B4 = BasesImpo(3)
        Be = BasesImpo(4)

        I1 = TaxAmount(0)
        I2 = TaxAmount(1)
        I3 = TaxAmount(2)

        'Datos de terceros
        clintiTercerosSTR.Clear()
        clintiTercerosSTR.Append(clintiTerceros)
        ciiTercerosStr.Clear()
        ciiTercerosStr.Append(ciiTerceros)

        ' The third-party arrays follow the same rule: at least five bases and three tax amounts.
        B1t = BasesImpoThrids(0)
        B2t = BasesImpoThrids(1)
        B3t = BasesImpoThrids(2)
        B4t = BasesImpoThrids(3)
        Bet = BasesImpoThrids(4)
        I1t = TaxAmountThirds(0)
        I2t = TaxAmountThirds(1)
        I3t = TaxAmountThirds(2)

        RetIva = retencionIva
        RetIslr = retencionislr

        Cond_pago1 = Cond_pago
        PedNum1 = PedNum
        ' Index of the last item row: a grid with 6 rows gives 5, and an empty grid gives -1.
        MaximoTotal = (Objtt.Rows.Count - 1)
        LocalVmoneda1 = MoneTCambio
        ' PreparaVirtualGrid runs first, so VirtualGrid has ColumnCount + 1 columns and no rows
        ' when EpaPreplo is called. EpaPreplo's result goes to Estagrupada. Only after it returns
        ' is MaximoTotal recomputed from VirtualGrid; for example, 3 grouped rows give 2.
        If Modeagrup Then
            PreparaVirtualGrid(Objtt.ColumnCount)
            Estagrupada = EpaPreplo()
            MaximoTotal = (VirtualGrid.RowCount - 1)
        End If

        ' A new PrintDocument is created on each call, and each case attaches its own PrintPage
        ' handler, so the layout name alone picks the page routine. A layout name that matches no
        ' case falls out of the Select, and the function returns False, the Boolean default.
        Dim PDF As New PrintDocument
        PDF.DefaultPageSettings.Landscape = False
        Select Case ModelodeImpresionDoc
            Case "Forma Libre Carta"
                If Not VeroImprimir Then
                    Dim X As Integer
                    Try
                        ' The handler is attached before the number is chosen, but it runs only
                        ' once Print is called, and by then NFacturaGeneral has been set.
                        AddHandler PDF.PrintPage, AddressOf Flegal

                        'añadido02072023
                        If nrft = "0" Then
                            ' nrft = "0" asks AumentarNumbers("a") for a new number and uses
                            ' ncopias1. Any other nrft is printed as given, using ncopiasRemote. A
                            ' returned "0" means no number was obtained, so the call returns False
                            ' before anything prints.
                            NFacturaGeneral = AumentarNumbers("a")
                            If NFacturaGeneral = "0" Then
                                Return False
                            End If
                            Localcopias = ncopias1
                        Else
                            NFacturaGeneral = nrft
                            Localcopias = ncopiasRemote
                        End If

                        ' Runs Localcopias + 1 times, each a separate print job; Localcopias = 2
                        ' sends three jobs. The printer name is set only when ValPrinter accepts
                        ' ImpresoraAsignada; otherwise the document's default printer is used.
                        ' StandardPrintController prints without a status dialog.
                        For X = 0 To Localcopias
                            If (ValPrinter(ImpresoraAsignada)) = True Then
                                PDF.DefaultPageSettings.PrinterSettings.PrinterName = ImpresoraAsignada
                            End If
                            PDF.DefaultPageSettings.Landscape = False
                            PDF.PrintController = New StandardPrintController
                            PDF.Print()
                        Next
                        Return True
                    Catch ex As Exception
                        ' X is declared before the Try so it is visible here. It is still 0 when
                        ' the failure happens before or during the first Print call.
                        If nrft = "0" And X = 0 Then
                            ' This undoes only the advance made at the top of this case, and only
                            ' while no copy has printed, so neither a number the caller supplied
                            ' nor one already on paper is rolled back.
                            DisminuirNumbers("a")
                        End If
                        ' ex.ToString shows the exception type and stack trace, not only the
                        ' message.
                        MsgBox("No se puede imprimir, Error: " & ex.ToString, MsgBoxStyle.Critical, "Error de impresora")
                        Return False
                    End Try
                Else
                    Try
                        ' In preview, nrft is used as is, no number is taken or handed back, and
                        ' no copy loop runs. The new PageSettings replaces the document's
                        ' defaults, including any printer chosen earlier.
                        NFacturaGeneral = nrft
                        Dim PeM As New Printing.PageSettings
                        Dim PrtDialog As New PrintPreviewDialog
                        PDF.DefaultPageSettings = PeM
                        AddHandler PDF.PrintPage, AddressOf Flegal
                        PrtDialog.Document = PDF
                        PrtDialog.Document.DefaultPageSettings.Landscape = False
                        ' ShowDialog blocks until the preview closes. The dialog is then disposed,
                        ' and True is returned whether or not the user printed from it.
                        PrtDialog.ShowDialog()
                        PrtDialog.Dispose()
                        Return True
                    Catch ex As Exception
                        ' No Return follows the message, so control leaves the Select and the
                        ' function returns False.
                        MessageBox.Show(ex.Message)
                    End Try
                End If
            ' Uses the same page handler as the horizontal layout; here the only difference is
            ' portrait orientation, set again before each copy.
            Case "Forma Libre Vertical Doble"
                If Not VeroImprimir Then
                    Dim X As Integer
                    Try
                        AddHandler PDF.PrintPage, AddressOf FlegalHorizontalDoble

                        'añadido02072023
                        If nrft = "0" Then
                            ' Same numbering and copy rules as the letter layout.
                            NFacturaGeneral = AumentarNumbers("a")
                            If NFacturaGeneral = "0" Then
                                Return False
                            End If
                            Localcopias = ncopias1
                        Else
                            NFacturaGeneral = nrft
                            Localcopias = ncopiasRemote
                        End If

                        For X = 0 To Localcopias
                            If (ValPrinter(ImpresoraAsignada)) = True Then
                                PDF.DefaultPageSettings.PrinterSettings.PrinterName = ImpresoraAsignada
                            End If
                            PDF.DefaultPageSettings.Landscape = False
                            PDF.PrintController = New StandardPrintController
                            PDF.Print()
                        Next
                        Return True
                    Catch ex As Exception
                        If nrft = "0" And X = 0 Then
                            DisminuirNumbers("a")
                        End If

                        MsgBox("No se puede imprimir, Error: " & ex.ToString, MsgBoxStyle.Critical, "Error de impresora")
                        Return False
                    End Try
                Else
                    Try
                        NFacturaGeneral = nrft
                        Dim Pfl As New Printing.PageSettings
                        Dim Pds As New PrintPreviewDialog
                        PDF.DefaultPageSettings = Pfl
                        AddHandler PDF.PrintPage, AddressOf FlegalHorizontalDoble
                        Pds.Document = PDF
                        Pds.Document.DefaultPageSettings.Landscape = False
                        Pds.ShowDialog()
                        Pds.Dispose()
                        Return True
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try
                End If


            Case "Forma Libre Horizontal Doble"
                If Not VeroImprimir Then
                    Dim X As Integer
                    Try
                        AddHandler PDF.PrintPage, AddressOf FlegalHorizontalDoble
                        ' Landscape is set once, before the number is chosen, and the copy loop
                        ' below does not reset it, unlike the portrait layouts.
                        PDF.DefaultPageSettings.Landscape = True

                        If nrft = "0" Then
                            NFacturaGeneral = AumentarNumbers("a")
                            If NFacturaGeneral = "0" Then
                                Return False
                            End If
                            Localcopias = ncopias1
                        Else
                            NFacturaGeneral = nrft
                            Localcopias = ncopiasRemote
                        End If

                        For X = 0 To Localcopias
                            If (ValPrinter(ImpresoraAsignada)) = True Then
                                PDF.DefaultPageSettings.PrinterSettings.PrinterName = ImpresoraAsignada
                            End If
                            PDF.PrintController = New StandardPrintController
                            PDF.Print()
                        Next
                        Return True
                    Catch ex As Exception
                        If nrft = "0" And X = 0 Then
                            DisminuirNumbers("a")
                        End If

                        MsgBox("No se puede imprimir, Error: " & ex.ToString, MsgBoxStyle.Critical, "Error de impresora")
                        Return False
                    End Try
                Else
                    Try
                        NFacturaGeneral = nrft
                        Dim Pfl As New Printing.PageSettings
                        Dim Pds As New PrintPreviewDialog
                        PDF.DefaultPageSettings = Pfl
                        AddHandler PDF.PrintPage, AddressOf FlegalHorizontalDoble
                        Pds.Document = PDF
                        ' The preview also forces landscape on the fresh page settings, matching
                        ' the printed path.
                        Pds.Document.DefaultPageSettings.Landscape = True
                        Pds.ShowDialog()
                        Pds.Dispose()
                        Return True
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try
                End If


            ' Same flow as the letter layout, with FlegalModerna as the page handler.
            Case "Forma Libre Moderna"
                If Not VeroImprimir Then
                    Dim X As Integer
                    Try
                        AddHandler PDF.PrintPage, AddressOf FlegalModerna

                        'añadido02072023
                        If nrft = "0" Then
                            NFacturaGeneral = AumentarNumbers("a")
                            If NFacturaGeneral = "0" Then
                                Return False
                            End If
                            Localcopias = ncopias1
                        Else
                            NFacturaGeneral = nrft
                            Localcopias = ncopiasRemote
                        End If

                        For X = 0 To Localcopias
                            If (ValPrinter(ImpresoraAsignada)) = True Then
                                PDF.DefaultPageSettings.PrinterSettings.PrinterName = ImpresoraAsignada
                            End If
                            PDF.DefaultPageSettings.Landscape = False
                            PDF.PrintController = New StandardPrintController
                            PDF.Print()
                        Next
                        Return True
                    Catch ex As Exception
                        If nrft = "0" And X = 0 Then
                            DisminuirNumbers("a")
                        End If

                        MsgBox("No se puede imprimir, Error: " & ex.ToString, MsgBoxStyle.Critical, "Error de impresora")
                        Return False
                    End Try
                Else
                    Try
                        NFacturaGeneral = nrft
                        Dim Pfl As New Printing.PageSettings
                        Dim Pds As New PrintPreviewDialog
                        PDF.DefaultPageSettings = Pfl
                        AddHandler PDF.PrintPage, AddressOf FlegalModerna
                        Pds.Document = PDF
                        Pds.Document.DefaultPageSettings.Landscape = False
                        Pds.ShowDialog()
                        Pds.Dispose()
                        Return True
                    Catch ex As Exception
                        MessageBox.Show(ex.Message)
                    End Try
                End If

            ' No PrintDocument is used here. The numbering rules are the same, but PDFDocFiscal
            ' writes a file, and neither the copy count nor VeroImprimir is consulted.
            Case "Documento Virtual en PDF"
                Try
                    'añadido02072023
                    If nrft = "0" Then
                        NFacturaGeneral = AumentarNumbers("a")
                        If NFacturaGeneral = "0" Then
                            Return False
                        End If
                        Localcopias = ncopias1
                    Else
                        NFacturaGeneral = nrft
                        Localcopias = ncopiasRemote
                    End If


                    ' Receives the field values copied at the top of the call together with the
                    ' caller's arrays. The integer 0 and the two empty strings fill fixed
                    ' positions in its parameter list.
                    Dim pdff = New Clinicas.dPdf
                    ' The file is written to RutaMain & EmpFolder & "Clientes\FCT<number>.pdf".
                    ' For example, number 125 gives "...Clientes\FCT125.pdf".
                    If pdff.PDFDocFiscal(RutaMain.ToString & EmpFolder & "Clientes\" & "FCT" & NFacturaGeneral & ".pdf",
                                         NFacturaGeneral, NControlft, 0, Obji, montoSub, MontoApagar1,
                                         MontoTotalThirds, prdes1,
                                         Tot_Desc, prRec1, Tot_Recargo1, Cond_pago1.ToString,
                                         clinti1.ToString, cii1.ToString,
                                         diri1.ToString, tili1.ToString,
                                         FechaEmite1.ToString, FechaVence1.ToString, vendedor1.ToString,
                                         Transportes1.ToString, CajasBulticos1.ToString,
                                         MontosPagados, MontosPagadosDet, Mipago1, mensajeNuevo1.ToString, PedNum1,
                                         BasesImpo, TaxAmount,
                                         BasesImpoThrids, TaxAmountThirds, MonedaSe.ToString, MoneTCambio,
                                         retencionIva,
                                         retencionislr, "", "", NmontoIGTF) = True Then
                        ' The message shows the folder only, not the file name.
                        MsgBox("Documento PDF Satisfactorio en Ruta (" & RutaMain.ToString & EmpFolder & "Clientes\",
                               vbInformation, "Documento satisfactorio")
                        Return True
                    Else
                        ' When PDFDocFiscal returns False, the number is handed back only if it
                        ' was taken in this call; a number passed in nrft is left alone.
                        If nrft = "0" Then
                            DisminuirNumbers("a")
                        End If
                        Return False
                    End If

                Catch ex As Exception

                    ' The Catch hands the number back under the same nrft = "0" condition, then
                    ' reports the full exception.
                    If nrft = "0" Then
                        DisminuirNumbers("a")
                    End If
                    MsgBox("No se puede imprimir, Error: " & ex.ToString, MsgBoxStyle.Critical, "Error de impresora")
                    Return False
                End Try

        End Select

    End Function


#End Region


End Class
