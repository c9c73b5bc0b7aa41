' Prints or exports a credit note. NCDMake copies its arguments into class-level fields, which the
' page handlers Flegal, FlegalHorizontalDoble and FlegalModerna then read during printing, so
' every field must be set before Pd.Print runs. The layout name picks a handler, or picks the PDF
' route through dPdf. When nrft is "0", a new number comes from AumentarNumbers and is handed back
' through DisminuirNumbers if the output fails before anything is produced. Any other nrft is used
' as the number, with the remote copy count.
Imports System.Text
Imports System.Drawing.Printing
Partial Public Class Facturacion

    ''' <summary>
    ''' Returns True once every copy is printed or the PDF is written. It returns False when no
    ''' number can be obtained or output fails. A layout name that no case matches reaches the final
    ''' Return Nothing, which converts to False for a Boolean.
    ''' </summary>
    Public Function NCDMake(nrft As String, ModelodeImpresionDoc As String, ImpresoraAsignada As String, det_Pago As String, Nserie As String, Obji As Object, SubTotal As Double, MontoTotalPropio As Double, MontoTotalThirds As Double, prdes As Double, Tot_Desc As Double, prRec As Double, Tot_Recargo As Double, Cond_pago As Boolean, clinti As String, cii As String, diri As String, tili As String, icorreo As String, codigoCliente As Integer, clintiTerceros As String, ciiTerceros As String, itipocon As String, iTipoPer As String, iIdentifica As String, FechaEmite As String, FechaVence As String, vendedor As String, cartaAval As String, cartafecha As String, ciipaciente As String, cpaciente As String, chistoria As String, cintervencion As String, MontosPagados() As Double, MontosPagadosDet() As String, Mipago As Double, mensajeNuevo As String, PedNum As Integer, BasesImpo() As Double, TaxAmount() As Double, BasesImpoThrids() As Double, TaxAmountThirds() As Double,
                               MoneD As String, MoneTCambio As Double, retencionIva As Double, retencionislr As Double, uuid As String, NdocAfectado As String, Fechafecta As String, motivo As String, NroCtrlDev As String, Lahora As String, Modeagrup As Boolean, NmontoIGTF As Double, CUFE As String, VeroImprimir As Boolean) As Boolean

        ''''''''''''' NOTAS DE CREDITO '''''''''''''''
        EtipoDoc = 1
        ' The configuration key is the layout name with "LE" in front. Val turns non-numeric
        ' option text into 0, so MaxItems is 0 when that option is not a number.
        CargarConfDoc("LE" & ModelodeImpresionDoc)
        MaxItems = Val(Plt_Opciones(20))
        ' These counters and the starting coordinates are shared with the page handlers, so they
        ' are reset here to start each document from its first item and top position.
        ItemsImpresos = 0
        ItemsActuales = 0
        CorX = 0
        Cory = 20
        Encabeza1 = True

        Objtt = Obji
        CodigoClienteNro = codigoCliente
        ' Each StringBuilder field is cleared and refilled rather than replaced. The handlers read
        ' these same builders, and text from an earlier document would otherwise remain in them.
        det_pago1.Length = 0
        det_pago1.Append(det_Pago)


        clinti1.Length = 0
        Dim demof As String = ""
        ' When Ltrue is False and LdemoX is anything other than 2, the client name is prefixed.
        ' For example, "abc" becomes "DEMO ABC"; otherwise it is only uppercased.
        If (Ltrue = False) And (LdemoX <> 2) Then
            demof = "DEMO "
        End If
        clinti1.Append(demof & clinti.ToUpper)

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

        FechaAfecta1.Length = 0

        FechaAfecta1.Append(Fechafecta)

        vendedor1.Length = 0

        vendedor1.Append(vendedor)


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

        NdocAfectado1.Length = 0

        NdocAfectado1.Append(NdocAfectado)

        ' The exchange rate is kept as a plain number for the handlers; every text field above
        ' goes into a builder.
        LocalVmoneda1 = MoneTCambio
        Lahora1.Length = 0

        Lahora1.Append(Lahora)

        NserieLocal.Clear()

        NserieLocal.Append(Nserie)

        IValorPagoMontos = MontosPagados
        IValorPagoDetalles = MontosPagadosDet
        LocalTaxIGTF = NmontoIGTF
        Cuufe1 = CUFE
        ' In grouped mode the row limit comes from the prepared VirtualGrid; otherwise it is set
        ' later from Objtt's own rows. Objtt is typed Object, so ColumnCount and Rows are resolved
        ' by late binding at run time.
        If Modeagrup = True Then
            PreparaVirtualGrid(Objtt.ColumnCount)
            Estagrupada = EpaPreplo()
            MaximoTotal = VirtualGrid.RowCount - 1
        End If

        ' The payment summary is rebuilt from scratch. Each positive amount adds its category
        ' label, the currency text and the amount, followed by "/ ". For example, 50 in slot 0
        ' with Mone "Bs" gives "<label 1> Bs 50/ ".
        MontosPagos1.Length = 0

        ' IValorPagoMontos must hold at least 11 entries and IValorPagoDetalles at least as many
        ' as the slots read, or indexing throws. Slots map to category labels 1, 2, 3, 4, 10, 6, 5
        ' and 7 for slots 0 to 7, then 4 and 10 for slots 9 and 10.
        If IValorPagoMontos(0) > 0 Then
            MontosPagos1.Append(Esther.DevCategoriaMedioPagoSTR(1) & " " & Mone.ToString & " " & IValorPagoMontos(0) & "/ ")
        End If

        If IValorPagoMontos(1) > 0 Then
            MontosPagos1.Append(Esther.DevCategoriaMedioPagoSTR(2) & " " & Mone.ToString & " " & IValorPagoMontos(1) & "/ ")
            Dim nx As String = " "
            If IValorPagoDetalles(1).Length > 1 Then
                nx = " (" & IValorPagoDetalles(1) & ")"
            End If

        End If
        If IValorPagoMontos(2) > 0 Then
            MontosPagos1.Append(Esther.DevCategoriaMedioPagoSTR(3) & " " & Mone.ToString & " " & IValorPagoMontos(2) & "/ ")
            Dim nx As String = " "
            If IValorPagoDetalles(2).Length > 1 Then
                nx = " (" & IValorPagoDetalles(2) & ")"
            End If
        End If

        If IValorPagoMontos(3) > 0 Then
            MontosPagos1.Append(Esther.DevCategoriaMedioPagoSTR(4) & " " & Mone.ToString & " " & IValorPagoMontos(3) & "/ ")
            Dim nx As String = " "
            If IValorPagoDetalles(3).Length > 1 Then
                nx = " (" & IValorPagoDetalles(3) & ")"
            End If
        End If
        If IValorPagoMontos(4) > 0 Then
            MontosPagos1.Append(Esther.DevCategoriaMedioPagoSTR(10) & " " & Mone.ToString & " " & IValorPagoMontos(4) & "/ ")
            Dim nx As String = " "
            If IValorPagoDetalles(4).Length > 1 Then
                nx = " (" & IValorPagoDetalles(4) & ")"
            End If
        End If
        If IValorPagoMontos(5) > 0 Then
            MontosPagos1.Append(Esther.DevCategoriaMedioPagoSTR(6) & " " & Mone.ToString & " " & IValorPagoMontos(5) & "/ ")
            Dim nx As String = " "
            If IValorPagoDetalles(5).Length > 1 Then
                nx = " (" & IValorPagoDetalles(5) & ")"
            End If
        End If
        If IValorPagoMontos(6) > 0 Then
            MontosPagos1.Append(Esther.DevCategoriaMedioPagoSTR(5) & " " & Mone.ToString & " " & IValorPagoMontos(6) & "/ ")
            Dim nx As String = " "
            If IValorPagoDetalles(6).Length > 1 Then
                nx = " (" & IValorPagoDetalles(6) & ")"
            End If
        End If
        If IValorPagoMontos(7) > 0 Then
            MontosPagos1.Append(Esther.DevCategoriaMedioPagoSTR(7) & " " & Mone.ToString & " " & IValorPagoMontos(7) & "/ ")
            Dim nx As String = " "
            If IValorPagoDetalles(7).Length > 1 Then
                nx = " (" & IValorPagoDetalles(7) & ")"
            End If
        End If
        If IValorPagoMontos(9) > 0 Then
            MontosPagos1.Append(Esther.DevCategoriaMedioPagoSTR(4) & " " & Mone.ToString & " " & IValorPagoMontos(9) & "/ ")
            Dim nx As String = " "
            If IValorPagoDetalles(9).Length > 1 Then
                nx = " (" & IValorPagoDetalles(9) & ")"
            End If
        End If
        If IValorPagoMontos(10) > 0 Then
            MontosPagos1.Append(Esther.DevCategoriaMedioPagoSTR(10) & " " & Mone.ToString & " " & IValorPagoMontos(10) & "/ ")
            Dim nx As String = " "
            If IValorPagoDetalles(10).Length > 1 Then
                nx = " (" & IValorPagoDetalles(10) & ")"
            End If
        End If

        mensajeNuevo1.Length = 0

        mensajeNuevo1.Append(mensajeNuevo)
        MonedaSe.Length = 0
        MonedaSe.Append(MoneD)
        ' The totals, discount and surcharge values are copied into fields because the handlers
        ' run later, inside Pd.Print, and cannot see these parameters.
        montoSub = SubTotal
        MontoApagar1 = MontoTotalPropio
        MontoApagaraTerceros = MontoTotalThirds
        prdes1 = prdes
        Tot_Desc1 = Tot_Desc
        prRec1 = prRec
        Tot_Recargo1 = Tot_Recargo
        Mipago1 = Mipago
        ' BasesImpo needs at least five entries and TaxAmount at least three; the third-party
        ' arrays below need the same sizes.
        B1 = BasesImpo(0)
        B2 = BasesImpo(1)
        B3 = BasesImpo(2)
        B4 = BasesImpo(3)
        Be = BasesImpo(4)

        I1 = TaxAmount(0)
        I2 = TaxAmount(1)
        I3 = TaxAmount(2)

        clintiTercerosSTR.Clear()
        clintiTercerosSTR.Append(clintiTerceros)
        ciiTercerosStr.Clear()
        ciiTercerosStr.Append(ciiTerceros)

        B1t = BasesImpoThrids(0)
        B2t = BasesImpoThrids(1)
        B3t = BasesImpoThrids(2)
        B4t = BasesImpoThrids(3)
        Bet = BasesImpoThrids(4)

        I1t = TaxAmountThirds(0)
        I2t = TaxAmountThirds(1)
        I3t = TaxAmountThirds(2)

        ' The withholding amounts and payment condition are stored for the handlers as well.
        RetIva = retencionIva
        RetIslr = retencionislr

        Cond_pago1 = Cond_pago
        PedNum1 = PedNum

        ' Outside grouped mode the last printable row index is the Objtt row count minus one. For
        ' example, 12 rows give MaximoTotal 11.
        If Modeagrup = False Then MaximoTotal = Objtt.Rows.Count - 1
        ' A fresh PrintDocument is made on each call, so each case attaches its handler to it
        ' exactly once. Portrait is the default, and only the horizontal double layout changes it.
        Dim Pd As New PrintDocument
        Pd.DefaultPageSettings.Landscape = False
        ' The layout name must match a case exactly. The vertical and horizontal double layouts
        ' share one handler and differ only in orientation.
        Select Case ModelodeImpresionDoc
            Case Is = "Forma Libre Carta"
                Dim w As Integer
                Try
                    AddHandler Pd.PrintPage, AddressOf Flegal


                    ' A nrft of "0" means a new number must be taken. A result of 0 from
                    ' AumentarNumbers stops the call before any printing and leaves nothing to
                    ' give back.
                    If nrft = "0" Then
                        NCreditoGeneral = AumentarNumbers("b"c)
                        If NCreditoGeneral = 0 Then
                            Return False
                        Else
                            Localcopias = ncopias1
                        End If
                    Else
                        ' A supplied number is used as it stands, and the copy count switches to
                        ' the remote setting.
                        NCreditoGeneral = nrft
                        Localcopias = ncopiasRemote
                    End If


                    ' The loop runs from 0 to Localcopias inclusive, so Localcopias + 1 pages are
                    ' printed. For example, a value of 2 gives three prints.
                    For w = 0 To Localcopias
                        ' The printer is only switched when ValPrinter accepts the name; otherwise
                        ' the PrintDocument keeps its default printer.
                        If ValPrinter(ImpresoraAsignada) = True Then
                            Pd.DefaultPageSettings.PrinterSettings.PrinterName = ImpresoraAsignada
                        End If
                        ' StandardPrintController sends the job without the status dialog that the
                        ' default controller shows.
                        Pd.PrintController = New System.Drawing.Printing.StandardPrintController
                        Pd.Print()

                    Next
                    Return True
                Catch ex As Exception
                    ' Only a number taken by this call is given back, and only while no copy has
                    ' printed. A number passed in through nrft is never given back.
                    If nrft = "0" And w = 0 Then
                        DisminuirNumbers("b"c)
                    End If

                    ' ex.ToString puts the full exception text, stack included, in the message
                    ' box.
                    MsgBox("No se puede imprimir, Error: " & ex.ToString, MsgBoxStyle.Critical, "Error de impresora")
                    Return False
                End Try
            Case "Forma Libre Vertical Doble"
                Dim w As Integer
                Try

                    ' The vertical double layout keeps portrait orientation but draws through the
                    ' same handler as the horizontal one.
                    AddHandler Pd.PrintPage, AddressOf FlegalHorizontalDoble
                    If nrft = "0" Then
                        NCreditoGeneral = AumentarNumbers("b"c)
                        If NCreditoGeneral = 0 Then
                            Return False
                        Else
                            Localcopias = ncopias1
                        End If
                    Else
                        NCreditoGeneral = nrft
                        Localcopias = ncopiasRemote
                    End If

                    For w = 0 To Localcopias
                        If ValPrinter(ImpresoraAsignada) = True Then
                            Pd.DefaultPageSettings.PrinterSettings.PrinterName = ImpresoraAsignada
                        End If
                        Pd.PrintController = New StandardPrintController
                        Pd.Print()

                    Next

                    Return True
                Catch ex As Exception
                    ' Same rule as the first layout: the number is handed back only when it was
                    ' taken here and the failure came while w was still 0.
                    If nrft = "0" And w = 0 Then
                        DisminuirNumbers("b"c)
                    End If
                    MsgBox("No se puede imprimir, Error: " & ex.ToString, MsgBoxStyle.Critical, "Error de impresora")
                    Return False
                End Try
            Case "Forma Libre Horizontal Doble"
                ' This is the only layout that switches the page to landscape before printing.
                Pd.DefaultPageSettings.Landscape = True
                Dim w As Integer
                Try

                    AddHandler Pd.PrintPage, AddressOf FlegalHorizontalDoble
                    If nrft = "0" Then
                        NCreditoGeneral = AumentarNumbers("b"c)
                        If NCreditoGeneral = 0 Then
                            Return False
                        Else
                            Localcopias = ncopias1
                        End If
                    Else
                        NCreditoGeneral = nrft
                        Localcopias = ncopiasRemote
                    End If

                    For w = 0 To Localcopias
                        If ValPrinter(ImpresoraAsignada) = True Then
                            Pd.DefaultPageSettings.PrinterSettings.PrinterName = ImpresoraAsignada
                        End If
                        Pd.PrintController = New System.Drawing.Printing.StandardPrintController
                        Pd.Print()

                    Next
                    Return True
                Catch ex As Exception
                    If nrft = "0" And w = 0 Then
                        DisminuirNumbers("b"c)
                    End If
                    MsgBox("No se puede imprimir, Error: " & ex.ToString, MsgBoxStyle.Critical, "Error de impresora")
                    Return False
                End Try

            Case "Forma Libre Moderna"
                Dim w As Integer
                Try
                    ' The modern layout follows the same numbering, copy and failure steps and
                    ' uses its own handler.
                    AddHandler Pd.PrintPage, AddressOf FlegalModerna

                    If nrft = "0" Then
                        NCreditoGeneral = AumentarNumbers("b"c)
                        If NCreditoGeneral = 0 Then
                            Return False
                        Else
                            Localcopias = ncopias1
                        End If
                    Else
                        NCreditoGeneral = nrft
                        Localcopias = ncopiasRemote
                    End If


                    For w = 0 To Localcopias
                        If ValPrinter(ImpresoraAsignada) = True Then
                            Pd.DefaultPageSettings.PrinterSettings.PrinterName = ImpresoraAsignada
                        End If
                        Pd.PrintController = New System.Drawing.Printing.StandardPrintController
                        Pd.Print()

                    Next
                    Return True
                Catch ex As Exception
                    If nrft = "0" And w = 0 Then
                        DisminuirNumbers("b"c)
                    End If
                    MsgBox("No se puede imprimir, Error: " & ex.ToString, MsgBoxStyle.Critical, "Error de impresora")
                    Return False
                End Try

            Case "Documento Virtual en PDF"
                Try

                    ' The PDF route takes a number the same way. Localcopias is set here too, but
                    ' the PDF is written once.
                    If nrft = "0" Then
                        NCreditoGeneral = AumentarNumbers("b"c)
                        If NCreditoGeneral = 0 Then
                            Return False
                        Else
                            Localcopias = ncopias1
                        End If
                    Else
                        NCreditoGeneral = nrft
                        Localcopias = ncopiasRemote
                    End If

                    ' The file goes under the company's Clientes folder and is named NCD plus the
                    ' number. For example, number 15 gives ...Clientes\NCD15.pdf.
                    Dim difpdf As New dPdf

                    ' Some arguments are passed raw (MontoTotalThirds, Tot_Desc, the arrays,
                    ' MoneTCambio, the withholdings) and others from the copied fields.
                    ' Transportes1 and CajasBulticos1 are not set by this method and carry
                    ' whatever they last held.
                    If difpdf.PDFDocFiscal(RutaMain.ToString & EmpFolder & "Clientes\" & "NCD" & NCreditoGeneral & ".pdf", NCreditoGeneral, NControlft, 1, Objtt, montoSub, MontoApagar1, MontoTotalThirds, prdes1, Tot_Desc, prRec1, Tot_Recargo1, Cond_pago1, clinti1.ToString, cii1.ToString, diri1.ToString, tili1.ToString, FechaEmite1.ToString, FechaVence1.ToString, vendedor1.ToString, Transportes1.ToString, CajasBulticos1.ToString, MontosPagados, MontosPagadosDet, Mipago1, mensajeNuevo1.ToString, PedNum1, BasesImpo, TaxAmount, BasesImpoThrids, TaxAmountThirds, MonedaSe.ToString, MoneTCambio, retencionIva, retencionislr, NdocAfectado1.ToString, FechaAfecta1.ToString, NmontoIGTF) = True Then
                        ' Only the first 40 characters of the folder path are shown in the success
                        ' message.
                        MsgBox("Documento PDF Satisfactorio en Ruta (" & Left(RutaMain.ToString & EmpFolder & "Clientes\", 40) & "...)", MsgBoxStyle.Information, "Documento satisfactorio")
                        Return True
                    Else
                        ' A failed PDF produces nothing, so a number taken by this call is always
                        ' handed back here, with no copy count to check.
                        If nrft = "0" Then
                            DisminuirNumbers("b"c)
                        End If
                        Return False
                    End If
                Catch ex As Exception
                    ' An exception anywhere in the PDF route also hands back a number taken here
                    ' before reporting the error.
                    If nrft = "0" Then
                        DisminuirNumbers("b"c)
                    End If
                    MsgBox("No se puede imprimir, Error: " & ex.ToString, MsgBoxStyle.Critical, "Error de impresora")
                    Return False
                End Try

            ' An unmatched layout does nothing and falls through to the final return.
            Case Else

        End Select
        Return Nothing
    End Function


End Class
