' Builds and outputs a debit note. NDBMake copies each header, customer, payment, tax and total
' argument into class-level fields, then picks a layout by print-model name. For paper layouts it
' sends a PrintDocument to the printer once per copy; the PDF model writes a file instead.
' PrintDocument.Print raises PrintPage on the attached handler only after all those fields are
' set, so the copying must come first. A new number is taken with AumentarNumbers("c"c) when nrft
' is "0" and handed back with DisminuirNumbers on failure; any other nrft reprints under that
' number. ValPrinter checks a printer name against the installed printers.
Imports System.Text
Imports System.Drawing.Printing
Partial Public Class Facturacion
    ' classe formato imp
    'Encabezado del Doc
    Dim MontoApagar1 As Double
    ''' <summary>
    ''' Returns True after the last copy prints or the PDF is written. It returns False when
    ''' numbering yields 0, an exception is caught, or the PDF writer reports failure. An unmatched
    ''' model name reaches Case Else and falls through to End Function, so a Boolean function gives
    ''' False.
    ''' </summary>
    Function NDBMake(ByVal nrft As String, ByVal ModelodeImpresionDoc As String, ByVal ImpresoraAsignada As String, ByVal det_Pago As String, ByVal Nserie As String, ByVal Obji As Object, ByVal SubTotal As Double, ByVal MontoTotalPropio As Double, ByVal MontoTotalThirds As Double, ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double,
                     ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String, ByVal diri As String, ByVal tili As String, ByVal icorreo As String, ByVal codigoCliente As Integer, ByVal clintiTerceros As String, ByVal ciiTerceros As String, ByVal itipocon As String, ByVal iTipoPer As String, ByVal iIdentifica As String,
                     ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String, ByVal cartaAval As String, ByVal cartafecha As String,
                     ByVal ciipaciente As String, ByVal cpaciente As String, ByVal chistoria As String, ByVal cintervencion As String, ByVal MontosPagados() As Double, ByVal MontosPagadosDet() As String,
                     ByVal Mipago As Double, ByVal mensajeNuevo As String, ByVal PedNum As Integer, ByVal BasesImpo() As Double, ByVal TaxAmount() As Double, ByVal BasesImpoThrids() As Double, ByVal TaxAmountThirds() As Double, ByVal MoneD As String, ByVal MoneTCambio As Double,
                     ByVal retencionIva As Double, ByVal retencionislr As Double, ByVal uuid As String, ByVal NdocAfectado As String, ByVal Fechafecta As String, ByVal motivo As String, ByVal NroCtrlDev As String,
                     ByVal Lahora As String, ByVal Modeagrup As Boolean, ByVal NmontoIGTF As Double, ByVal CUFE As String, ByVal VeroImprimir As Boolean) As Boolean
        ' The same document type 2 is also passed to PDFDocFiscal in the PDF branch.
        EtipoDoc = 2
        ' The layout key is "LE" plus the model name, so "Forma Libre Carta" loads "LEForma Libre
        ' Carta".
        CargarConfDoc("LE" & ModelodeImpresionDoc) 'para indicar el formato de impresion
        ' Val gives 0 for non-numeric text, and "40" gives 40.
        MaxItems = Val(Plt_Opciones(20)) 'nro items por pagina
        ' Paging counters and the start position are reset on every call so that a previous
        ' document's state does not carry into this one.
        ItemsImpresos = 0
        ItemsActuales = 0
        CorX = 0
        Cory = 20
        Encabeza1 = True
        ' Obji is typed Object, so every later call on Objtt (Rows, ColumnCount) is late-bound and
        ' a wrong object fails only at run time.
        Objtt = Obji
        CodigoClienteNro = codigoCliente
        ' Setting Length to 0 empties the builder before the new value is appended, as the Clear
        ' calls further down also do.
        det_pago1.Length = 0
        det_pago1.Append(det_Pago)
        clinti1.Length = 0
        Dim Dmox = ""
        ' The "DEMO " prefix is added unless Ltrue is True or LdemoX equals 2. For example, Ltrue
        ' False with LdemoX 1 prints the name as "DEMO " plus the upper-cased client name.
        If Ltrue = False And Not LdemoX = 2 Then Dmox = "DEMO "
        clinti1.Append(Dmox & clinti.ToUpper) : cii1.Length = 0 : cii1.Append(cii)
        diri1.Length = 0 : diri1.Append(diri) : tili1.Length = 0 : tili1.Append(tili)
        FechaEmite1.Length = 0 : FechaEmite1.Append(FechaEmite) : FechaVence1.Length = 0 : FechaVence1.Append(FechaVence) : FechaAfecta1.Length = 0 : FechaAfecta1.Append(Fechafecta)
        vendedor1.Length = 0 : vendedor1.Append(vendedor)
        CartaAval1.Length = 0 : CartaAval1.Append(cartaAval)
        Cartafecha1.Length = 0 : Cartafecha1.Append(cartafecha)
        ciipaciente1.Length = 0 : ciipaciente1.Append(ciipaciente)
        cpaciente1.Length = 0 : cpaciente1.Append(cpaciente)
        chistoria1.Length = 0 : chistoria1.Append(chistoria)
        cintervencion1.Length = 0 : cintervencion1.Append(cintervencion)
        icorreo1.Length = 0 : icorreo1.Append(icorreo)
        itipocon1.Length = 0 : itipocon1.Append(itipocon)
        NdocAfectado1.Length = 0 : NdocAfectado1.Append(NdocAfectado)
        LocalVmoneda1 = MoneTCambio
        Lahora1.Length = 0 : Lahora1.Append(Lahora)
        NserieLocal.Clear() : NserieLocal.Append(Nserie)
        ' Arrays are reference types, so these fields share the caller's arrays rather than
        ' copies. Indexes 0 to 10 are read below, so both arrays need at least 11 elements. This
        ' code is outside any Try, so an IndexOutOfRangeException reaches the caller.
        IValorPagoMontos = MontosPagados : IValorPagoDetalles = MontosPagadosDet : LocalTaxIGTF = NmontoIGTF
        Cuufe1 = CUFE
        ' In grouped mode the virtual grid is built and MaximoTotal comes from its rows. Otherwise
        ' it is set later from Objtt. In both cases it is the last row index, count minus 1.
        If Modeagrup = True Then
            PreparaVirtualGrid(Objtt.ColumnCount) : Estagrupada = EpaPreplo() : MaximoTotal = VirtualGrid.RowCount - 1
        End If
        MontosPagos1.Length = 0
        ' Each payment slot above zero appends "category currency amount/ ". For example, slot 0
        ' holding 150 appends the category for 1, then Mone, then "150/ ". Slot order and category
        ' argument do not run in step: slot 5 uses category 6 and slot 6 uses 5.
        If IValorPagoMontos(0) > 0 Then MontosPagos1.Append(Esther.DevCategoriaMedioPagoSTR(1) & " " & Mone.ToString & " " & IValorPagoMontos(0) & "/ ")
        If IValorPagoMontos(1) > 0 Then MontosPagos1.Append(Esther.DevCategoriaMedioPagoSTR(2) & " " & Mone.ToString & " " & IValorPagoMontos(1) & "/ ") : Dim Lespacio = " " : If IValorPagoDetalles(1).Length > 1 Then Lespacio = " (" & IValorPagoDetalles(1) & ")"
        If IValorPagoMontos(2) > 0 Then MontosPagos1.Append(Esther.DevCategoriaMedioPagoSTR(3) & " " & Mone.ToString & " " & IValorPagoMontos(2) & "/ ") : Dim Lespacio1 = " " : If IValorPagoDetalles(2).Length > 1 Then Lespacio1 = " (" & IValorPagoDetalles(2) & ")"
        If IValorPagoMontos(3) > 0 Then MontosPagos1.Append(Esther.DevCategoriaMedioPagoSTR(4) & " " & Mone.ToString & " " & IValorPagoMontos(3) & "/ ") : Dim Lespacio2 = " " : If IValorPagoDetalles(3).Length > 1 Then Lespacio2 = " (" & IValorPagoDetalles(3) & ")"
        If IValorPagoMontos(4) > 0 Then MontosPagos1.Append(Esther.DevCategoriaMedioPagoSTR(10) & " " & Mone.ToString & " " & IValorPagoMontos(4) & "/ ") : Dim Lespacio3 = " " : If IValorPagoDetalles(4).Length > 1 Then Lespacio3 = " (" & IValorPagoDetalles(4) & ")"
        If IValorPagoMontos(5) > 0 Then MontosPagos1.Append(Esther.DevCategoriaMedioPagoSTR(6) & " " & Mone.ToString & " " & IValorPagoMontos(5) & "/ ") : Dim Lespacio4 = " " : If IValorPagoDetalles(5).Length > 1 Then Lespacio4 = " (" & IValorPagoDetalles(5) & ")"
        If IValorPagoMontos(6) > 0 Then MontosPagos1.Append(Esther.DevCategoriaMedioPagoSTR(5) & " " & Mone.ToString & " " & IValorPagoMontos(6) & "/ ") : Dim Lespacio5 = " " : If IValorPagoDetalles(6).Length > 1 Then Lespacio5 = " (" & IValorPagoDetalles(6) & ")"
        If IValorPagoMontos(7) > 0 Then MontosPagos1.Append(Esther.DevCategoriaMedioPagoSTR(7) & " " & Mone.ToString & " " & IValorPagoMontos(7) & "/ ") : Dim Lespacio6 = " " : If IValorPagoDetalles(7).Length > 1 Then Lespacio6 = " (" & IValorPagoDetalles(7) & ")"
        If IValorPagoMontos(9) > 0 Then MontosPagos1.Append(Esther.DevCategoriaMedioPagoSTR(4) & " " & Mone.ToString & " " & IValorPagoMontos(9) & "/ ") : Dim Lespacio7 = " " : If IValorPagoDetalles(9).Length > 1 Then Lespacio7 = " (" & IValorPagoDetalles(9) & ")"
        If IValorPagoMontos(10) > 0 Then MontosPagos1.Append(Esther.DevCategoriaMedioPagoSTR(10) & " " & Mone.ToString & " " & IValorPagoMontos(10) & "/ ") : Dim Lespacio8 = " " : If IValorPagoDetalles(10).Length > 1 Then Lespacio8 = " (" & IValorPagoDetalles(10) & ")"

        ' The totals below are copied into fields so the page handler and the PDF call read one
        ' consistent set.
        mensajeNuevo1.Length = 0 : mensajeNuevo1.Append(mensajeNuevo)
        MonedaSe.Length = 0 : MonedaSe.Append(MoneD)
        montoSub = SubTotal
        MontoApagar1 = MontoTotalPropio
        MontoApagaraTerceros = MontoTotalThirds
        prdes1 = prdes
        Tot_Desc1 = Tot_Desc
        prRec1 = prRec
        Tot_Recargo1 = Tot_Recargo
        Mipago1 = Mipago
        ' BasesImpo needs at least five elements and TaxAmount at least three, or this line throws
        ' outside the Try blocks.
        B1 = BasesImpo(0) : B2 = BasesImpo(1) : B3 = BasesImpo(2) : B4 = BasesImpo(3) : Be = BasesImpo(4)
        I1 = TaxAmount(0) : I2 = TaxAmount(1) : I3 = TaxAmount(2)
        clintiTercerosSTR.Clear() : clintiTercerosSTR.Append(clintiTerceros)
        ciiTercerosStr.Clear() : ciiTercerosStr.Append(ciiTerceros)
        ' The third-party arrays have the same minimum sizes as the own-party ones.
        B1t = BasesImpoThrids(0) : B2t = BasesImpoThrids(1) : B3t = BasesImpoThrids(2) : B4t = BasesImpoThrids(3) : Bet = BasesImpoThrids(4)
        I1t = TaxAmountThirds(0) : I2t = TaxAmountThirds(1) : I3t = TaxAmountThirds(2)
        RetIva = retencionIva
        RetIslr = retencionislr
        Cond_pago1 = Cond_pago
        PedNum1 = PedNum
        If Modeagrup = False Then MaximoTotal = Objtt.Rows.Count - 1
        ' A new PrintDocument is created on every call, so handlers added by earlier calls are not
        ' attached to it. Portrait is the default, and only the horizontal model overrides it.
        Dim LeafDocument As New PrintDocument
        LeafDocument.DefaultPageSettings.Landscape = False
        ' The model name must match one of these strings exactly to produce output.
        Select Case ModelodeImpresionDoc
            Case "Forma Libre Carta"
                Dim i As Integer
                Try
                    ' The handler must be attached before Print, because Print draws the pages
                    ' through PrintPage.
                    AddHandler LeafDocument.PrintPage, AddressOf Flegal
                    ' "0" means take the next number and use ncopias1. Any other value is reused
                    ' as the number and the copy count comes from ncopiasRemote.
                    If nrft = "0" Then
                        NDebitogeneral = AumentarNumbers("c"c)
                        ' A 0 from AumentarNumbers ends the call with False before anything is
                        ' printed.
                        If NDebitogeneral = 0 Then
                            Return False
                        End If
                        Localcopias = ncopias1
                    Else
                        ' The string is converted implicitly to the number's type. Text that is
                        ' not numeric throws here and is caught, and no number is rolled back
                        ' because nrft is not "0".
                        NDebitogeneral = nrft
                        Localcopias = ncopiasRemote
                    End If
                    ' The loop runs from 0 to Localcopias inclusive, so a value of 2 prints three
                    ' times.
                    For i = 0 To Localcopias
                        ' If the assigned name is not installed, the printer is left at the system
                        ' default.
                        If ValPrinter(ImpresoraAsignada) Then LeafDocument.DefaultPageSettings.PrinterSettings.PrinterName = ImpresoraAsignada
                        ' StandardPrintController prints without the progress dialog that
                        ' PrintDocument's default controller shows.
                        LeafDocument.PrintController = New StandardPrintController()
                        LeafDocument.Print()
                    Next
                    Return True
                Catch ex As Exception
                    ' A number is rolled back only if this call took it and no copy has printed. A
                    ' reprint number is never decremented.
                    If nrft = "0" And i = 0 Then
                        DisminuirNumbers("c"c)
                    End If
                    ' Style 0 + 16 shows the critical-error icon with an OK button.
                    MsgBox("No se puede imprimir, Error: " + ex.ToString, 0 + 16, "Error de impresora")
                    Return False
                End Try
            ' The vertical double model uses the same handler as the horizontal one but stays in
            ' portrait.
            Case "Forma Libre Vertical Doble"
                Dim i As Integer
                Try
                    AddHandler LeafDocument.PrintPage, AddressOf FlegalHorizontalDoble
                    If nrft = "0" Then
                        NDebitogeneral = AumentarNumbers("c"c)
                        If NDebitogeneral = 0 Then
                            Return False
                        End If
                        Localcopias = ncopias1
                    Else
                        NDebitogeneral = nrft
                        Localcopias = ncopiasRemote
                    End If
                    For i = 0 To Localcopias
                        If ValPrinter(ImpresoraAsignada) Then LeafDocument.DefaultPageSettings.PrinterSettings.PrinterName = ImpresoraAsignada
                        LeafDocument.PrintController = New StandardPrintController()
                        LeafDocument.Print()
                    Next
                    Return True
                Catch ex As Exception
                    ' As in the first layout, the number is rolled back only when this call took
                    ' it and the failure came on the first pass.
                    If nrft = "0" And i = 0 Then
                        DisminuirNumbers("c"c)
                    End If
                    MsgBox("No se puede imprimir, Error: " + ex.ToString, 0 + 16, "Error de impresora")
                    Return False
                End Try
            Case "Forma Libre Horizontal Doble"
                Dim i As Integer
                Try
                    ' Landscape is set before Print, so every copy comes out horizontal.
                    LeafDocument.DefaultPageSettings.Landscape = True
                    AddHandler LeafDocument.PrintPage, AddressOf FlegalHorizontalDoble
                    If nrft = "0" Then
                        NDebitogeneral = AumentarNumbers("c"c)
                        If NDebitogeneral = 0 Then
                            Return False
                        End If
                        Localcopias = ncopias1
                    Else
                        NDebitogeneral = nrft
                        Localcopias = ncopiasRemote
                    End If
                    For i = 0 To Localcopias
                        If ValPrinter(ImpresoraAsignada) Then LeafDocument.DefaultPageSettings.PrinterSettings.PrinterName = ImpresoraAsignada
                        LeafDocument.PrintController = New StandardPrintController()
                        LeafDocument.Print()
                    Next
                    Return True
                Catch ex As Exception
                    If nrft = "0" And i = 0 Then
                        DisminuirNumbers("c"c)
                    End If
                    MsgBox("No se puede imprimir, Error: " + ex.ToString, 0 + 16, "Error de impresora")
                    Return False
                End Try
            ' This model differs from the first only in the handler, FlegalModerna.
            Case "Forma Libre Moderna"
                Dim i As Integer
                Try
                    AddHandler LeafDocument.PrintPage, AddressOf FlegalModerna
                    If nrft = "0" Then
                        NDebitogeneral = AumentarNumbers("c"c)
                        If NDebitogeneral = 0 Then
                            Return False
                        End If
                        Localcopias = ncopias1
                    Else
                        NDebitogeneral = nrft
                        Localcopias = ncopiasRemote
                    End If
                    For i = 0 To Localcopias
                        If ValPrinter(ImpresoraAsignada) Then LeafDocument.DefaultPageSettings.PrinterSettings.PrinterName = ImpresoraAsignada
                        LeafDocument.PrintController = New StandardPrintController()
                        LeafDocument.Print()
                    Next
                    Return True
                Catch ex As Exception
                    If nrft = "0" And i = 0 Then
                        DisminuirNumbers("c"c)
                    End If
                    MsgBox("No se puede imprimir, Error: " + ex.ToString, 0 + 16, "Error de impresora")
                    Return False
                End Try
            ' No PrintDocument is used here, and the file is written once even though Localcopias
            ' is set.
            Case "Documento Virtual en PDF"
                Try
                    If nrft = "0" Then
                        NDebitogeneral = AumentarNumbers("c"c)
                        If NDebitogeneral = 0 Then
                            Return False
                        End If
                        Localcopias = ncopias1
                    Else
                        NDebitogeneral = nrft
                        Localcopias = ncopiasRemote
                    End If
                    Dim DpD As New dPdf
                    ' The path ends in "Clientes\NDB" plus the number, so number 15 gives
                    ' "NDB15.pdf". MontoTotalThirds and Tot_Desc are passed as raw arguments,
                    ' while most other values come from the copied fields. NControlft,
                    ' Transportes1 and CajasBulticos1 are not set in this method, so they keep
                    ' whatever values they already hold.
                    If DpD.PDFDocFiscal(RutaMain.ToString & EmpFolder & "Clientes\NDB" & NDebitogeneral & ".pdf", NDebitogeneral, NControlft, 2, Objtt, montoSub, MontoApagar1, MontoTotalThirds, prdes1, Tot_Desc, prRec1, Tot_Recargo1,
                    CBool(Cond_pago1.ToString), clinti1.ToString, cii1.ToString, diri1.ToString, tili1.ToString, FechaEmite1.ToString, FechaVence1.ToString, vendedor1.ToString, Transportes1.ToString, CajasBulticos1.ToString, MontosPagados, MontosPagadosDet, Mipago1, mensajeNuevo1.ToString, PedNum1,
                    BasesImpo, TaxAmount, BasesImpoThrids, TaxAmountThirds, MonedaSe.ToString, MoneTCambio, retencionIva, retencionislr, NdocAfectado1.ToString, FechaAfecta1.ToString, NmontoIGTF) = True Then
                        ' Only the first 40 characters of the folder path are shown, followed by
                        ' "...". Style 64 shows the information icon.
                        MsgBox("Documento PDF Satisfactorio en Ruta (" & Microsoft.VisualBasic.Left(RutaMain.ToString & EmpFolder & "Clientes\", 40) & "...)", 0 + 64, "Documento satisfactorio")
                        Return True
                    Else
                        ' Nothing was written, so a number taken by this call is returned.
                        If nrft = "0" Then
                            DisminuirNumbers("c"c)
                        End If
                        Return False
                    End If
                Catch ex As Exception
                    ' Unlike the print layouts, this rollback does not depend on a copy counter,
                    ' because the PDF is a single write.
                    If nrft = "0" Then
                        DisminuirNumbers("c"c)
                    End If
                    MsgBox("No se puede imprimir, Error: " + ex.ToString, 0 + 16, "Error de impresora")
                    Return False
                End Try


            Case Else
        End Select

    End Function
    ''' <summary>
    ''' Returns True when Prntname matches an installed printer name, ignoring letter case.
    ''' </summary>
    Friend Function ValPrinter(ByVal Prntname As String) As Boolean
        Dim existe As Boolean = False
        For Each prt As String In PrinterSettings.InstalledPrinters
            ' Both sides are upper-cased, so "hp laser" matches "HP LASER". The loop stops at the
            ' first match.
            If Prntname.ToUpper.Equals(prt.ToUpper) Then
                existe = True
                Exit For
            End If
        Next
        Return existe
    End Function
End Class
