' Drives a fiscal printer through one-line JSON commands: each method builds a
' {"cmd":...,"data":...} string, sends it with bEnviar_Mensaje, reads the reply into a
' 256-character StringBuilder with bLeer_Respuesta, and lets AdministraResultLANNEREL turn that
' reply into True or False. The methods cover an invoice (header, client block, items, per-item
' and subtotal discounts or surcharges, comment and footer lines, closing), credit and debit notes
' (header, items, discounts, and the affected document's number, date, printer serial, RIF and
' client block, where ndonde = 2 selects the ND command), and payment registration. A failed send
' or any exception gives False. Amounts become digit-only strings with implied decimals, using the
' shared decTot setting.
Partial Public Class FiscalPrinters_Lannerel

    ''' <summary>
    ''' Registers a document's payments through Fis_PayWyAll. With condicionPago True, the whole
    ''' TotalDoc goes as one payment with code 9, and the result is that call's result. Otherwise
    ''' MontosPagados is read at indexes 0 to 10, so it needs at least 11 elements. Each positive
    ''' slot is sent with its own code, and the amounts whose call fails are summed in
    ''' nMontoPendiente and sent again at the end as one code-1 payment.
    ''' </summary>
    Private Function Fis_MediosdePagos(ndonde As Byte, condicionPago As Boolean, TotalDoc As Double, MontosPagados As Double(), ElIGTF As Double) As Boolean
        ' Starts False and becomes True only on the success paths below; it is declared as Object,
        ' so the Boolean it holds is converted on return.
        Dim DPSup As Object = False
        Dim nMontoPendiente As Double = 0
        If condicionPago = True Then
            'Condicion de pago contado
            Dim nformaPago As Byte = 9
            If Fis_PayWyAll(ndonde, nformaPago, TotalDoc) Then
                DPSup = True
            End If
        Else
            'Despacho Pre pagado
            'establecerFormadePago
            'pago por IGTF excento en divisas efectivo
            If ElIGTF > 0 Then
                ' The IGTF amount is registered first, alone, with code 11, before any slot of
                ' MontosPagados is sent.
                Dim nformaPag As Byte = 11
                If Not Fis_PayWyAll(ndonde, nformaPag, ElIGTF) Then
                    nMontoPendiente += ElIGTF
                End If
            End If
            'efectivo bolivares
            If MontosPagados(0) > 0 Then
                Dim nformaPag As Byte = 1
                ' A failed payment is not retried under its own code; its amount is added to
                ' nMontoPendiente for the single cash retry at the end.
                If Not Fis_PayWyAll(ndonde, nformaPag, MontosPagados(0)) Then
                    nMontoPendiente += MontosPagados(0)
                End If
            End If
            'pagoTarjetaDebito
            If MontosPagados(1) > 0 Then
                Dim nformaPago As Byte = 2
                If Not Fis_PayWyAll(ndonde, nformaPago, MontosPagados(1)) Then
                    nMontoPendiente += MontosPagados(1)
                End If
            End If
            'pagoTarjetaCredito
            If MontosPagados(2) > 0 Then
                Dim nformaPago As Byte = 3
                If Not Fis_PayWyAll(ndonde, nformaPago, MontosPagados(2)) Then
                    nMontoPendiente += MontosPagados(2)
                End If
            End If
            'pagoTransferencia
            If MontosPagados(3) > 0 Then
                Dim nformaPago As Byte = 4
                If Not Fis_PayWyAll(ndonde, nformaPago, MontosPagados(3)) Then
                    nMontoPendiente += MontosPagados(3)
                End If
            End If
            'pagoCheques
            If MontosPagados(4) > 0 Then
                ' For cheques, the IGTF sent above is taken out of the slot and the result is
                ' rounded to decTot decimals. For example, 100 with ElIGTF 3 sends 97, while 3
                ' with ElIGTF 3 gives 0 and the slot is skipped.
                Dim nMonto As Double = MontosPagados(4)
                If ElIGTF > 0 Then
                    nMonto = My_Formati(MontosPagados(4) - ElIGTF, decTot, 0)
                End If
                If nMonto > 0 Then
                    Dim nformaPago As Byte = 5
                    If Not Fis_PayWyAll(ndonde, nformaPago, nMonto) Then
                        nMontoPendiente += nMonto
                    End If
                End If
            End If
            'pagoEfectivodivisas
            If MontosPagados(5) > 0 Then
                Dim nformaPag As Byte = 6
                If Not Fis_PayWyAll(ndonde, nformaPag, MontosPagados(5)) Then
                    nMontoPendiente += MontosPagados(5)
                End If
            End If
            'pagoTransferenciaDiv
            If MontosPagados(6) > 0 Then
                Dim nformaPago As Byte = 5
                If Not Fis_PayWyAll(ndonde, nformaPago, MontosPagados(6)) Then
                    nMontoPendiente += MontosPagados(6)
                End If
            End If
            'pagoSeguros
            If MontosPagados(7) > 0 Then
                Dim nformaPago As Byte = 7
                If Not Fis_PayWyAll(ndonde, nformaPago, MontosPagados(7)) Then
                    nMontoPendiente += MontosPagados(7)
                End If
            End If
            'Pago dev. cambio
            If MontosPagados(8) > 0 Then
                Dim nformaPago As Byte = 8
                If Not Fis_PayWyAll(ndonde, nformaPago, MontosPagados(8)) Then
                    nMontoPendiente += MontosPagados(8)
                End If
            End If
            'pagoIgtf
            If MontosPagados(9) > 0 Then
                Dim nformaPag As Byte = 8
                If Not Fis_PayWyAll(ndonde, nformaPag, MontosPagados(9)) Then
                    nMontoPendiente += MontosPagados(9)
                End If
            End If
            'pagoCheques
            If MontosPagados(10) > 0 Then
                ' Same IGTF deduction and zero check as slot 4; the net amount goes under code 5,
                ' the code slots 4 and 6 also use.
                Dim nMonto As Double = MontosPagados(10)
                If ElIGTF > 0 Then
                    nMonto = My_Formati(MontosPagados(10) - ElIGTF, decTot, 0)
                End If
                If nMonto > 0 Then
                    Dim nformaPago As Byte = 5 'entrara al mismo estado (nMETODO DE PAGO) que transferencia DIVISAS
                    If Not Fis_PayWyAll(ndonde, nformaPago, nMonto) Then
                        nMontoPendiente += nMonto
                    End If
                End If
            End If

            ' Everything that failed is retried as one payment. For example, if a debit slot of 40
            ' and a transfer slot of 10 both failed, one code-1 call with -50 is made, and the
            ' method succeeds only if that call does.
            If nMontoPendiente > 0 Then
                'establecerFormadePagoCash
                If Fis_PayWyAll(ndonde, 1, -nMontoPendiente) Then
                    DPSup = True
                End If
            Else
                ' Nothing pending means every payment sent succeeded, or that no slot was positive
                ' at all; either way the result is True.
                DPSup = True
            End If
        End If
        Return DPSup
    End Function

    ''' <summary>
    ''' Sends the number of the document that a credit note (any ndonde other than 2) or a debit
    ''' note (ndonde = 2) refers to. Parametrofected is placed after "data": without quotes, so it
    ''' must already be a valid JSON value, such as a bare number.
    ''' </summary>
    Private Function Fis_DocAfected(ndonde As Byte, Parametrofected As String) As Boolean
        Try
            Dim DPSup As Boolean = False
            Dim strCom As String = "nroFacNC"
            If ndonde = 2 Then strCom = "nroFacND"

            ' Each command gets exactly one answer, read into a 256-character buffer, and
            ' AdministraResultLANNEREL decides success from it.
            Dim RtaComando As New System.Text.StringBuilder(256)
            Dim strComandos As String = "{""cmd"":""" & strCom & """,""data"":" & Parametrofected & "}"
            If bEnviar_Mensaje(strComandos) Then
bLeer_Resp:

                If bLeer_Respuesta(RtaComando, RtaComando.Capacity) Then

                    DPSup = AdministraResultLANNEREL(RtaComando.ToString)
                End If
            Else
                Return False
            End If
            ' A failed read returns False without raising, the same result as a failed send.
            Return DPSup
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same exchange as Fis_DocAfected, but for the affected document's date, which is sent inside
    ''' quotes.
    ''' </summary>
    Private Function Fis_DateDocAfected(ndonde As Byte, Parametrofected As String) As Boolean
        Try
            Dim DPSup As Boolean = False
            Dim strCom As String = "fechFacNC"
            If ndonde = 2 Then strCom = "fechFacND"

            Dim RtaComando As New System.Text.StringBuilder(256)
            Dim strComandos As String = "{""cmd"":""" & strCom & """,""data"":""" & Parametrofected & """}"
            If bEnviar_Mensaje(strComandos) Then
bLeer_Resp:

                If bLeer_Respuesta(RtaComando, RtaComando.Capacity) Then

                    DPSup = AdministraResultLANNEREL(RtaComando.ToString)
                End If
            Else
                Return False
            End If
            Return DPSup
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sends the serial of the printer that issued the affected document, as a quoted value, under
    ''' conSerNC or, for ndonde = 2, conSerND.
    ''' </summary>
    Private Function Fis_DocSerialPrinterAfected(ndonde As Byte, Parametrofected As String) As Boolean
        Try
            Dim DPSup As Boolean = False
            Dim strCom As String = "conSerNC"
            If ndonde = 2 Then strCom = "conSerND"

            Dim RtaComando As New System.Text.StringBuilder(256)
            Dim strComandos As String = "{""cmd"":""" & strCom & """,""data"":""" & Parametrofected & """}"
            If bEnviar_Mensaje(strComandos) Then
bLeer_Resp:

                If bLeer_Respuesta(RtaComando, RtaComando.Capacity) Then

                    DPSup = AdministraResultLANNEREL(RtaComando.ToString)
                End If
            Else
                Return False
            End If
            Return DPSup
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sends the affected client's RIF or ID with every hyphen removed, so "V-123" becomes "V123",
    ''' under rifCiNC or, for ndonde = 2, rifCiND.
    ''' </summary>
    Private Function Fis_RifDocAfected(ndonde As Byte, Parametrofected As String) As Boolean
        Try
            Dim DPSup As Boolean = False
            Dim strCom As String = "rifCiNC"
            If ndonde = 2 Then strCom = "rifCiND"

            Dim RtaComando As New System.Text.StringBuilder(256)
            Dim strComandos As String = "{""cmd"":""" & strCom & """,""data"":""" & Parametrofected.Replace("-", "") & """}"
            If bEnviar_Mensaje(strComandos) Then
bLeer_Resp:

                If bLeer_Respuesta(RtaComando, RtaComando.Capacity) Then

                    DPSup = AdministraResultLANNEREL(RtaComando.ToString)
                End If
            Else
                Return False
            End If
            Return DPSup
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds the client block of a credit or debit note. razSoc holds the name and, past 45
    ''' characters, a second entry. LineAd holds the address, phone, npedido as an unlabelled line,
    ''' the operator and, if one is given, the seller.
    ''' </summary>
    Private Function Fis_RazSocialDocAfected(ndonde As Byte, nombreCliente As String, dirCliente As String, tili As String, nVendedor As String, nOperador As String, npedido As String) As Boolean
        Try
            Dim DPSup As Boolean = False
            Dim nombreCliente2 = ""
            Dim dirCliente2 = ""
            Dim strCom As String = "razSocNC"
            If ndonde = 2 Then strCom = "razSocND"
            If nombreCliente <> "" Then
                ' The first razSoc entry is the whole name after ReemP; only the second entry is
                ' cut, taking up to 48 characters from position 46.
                If nombreCliente.Length > 45 Then nombreCliente2 = ",""" & Mid(ReemP(nombreCliente), 46, 48) & """"
            End If
            dirCliente = ReemP(dirCliente)
            If dirCliente <> "" Then
                ' dirCliente2 begins with a closing quote, a comma and an opening quote, so the
                ' address past its 38th character becomes a separate LineAd entry. For example, a
                ' 50-character address yields "Direccion:" plus characters 1-38, then characters
                ' 39-50 as the next entry.
                If dirCliente.Length > 38 Then dirCliente2 = """,""" & Mid(ReemP(dirCliente), 39, 48)
            End If
            Dim nVendedor1 = ""
            If nVendedor <> "" Then
                nVendedor1 = ",""Vendedor: " & ReemP(nVendedor) & """"
            End If
            dirCliente = ReemP(dirCliente)
            Dim RtaComando As New System.Text.StringBuilder(256)
            ' The closing quote after dirCliente2 ends whichever address entry comes last. npedido
            ' is inserted without going through ReemP.
            Dim strComandos As String = "{""cmd"":""" & strCom & """,""data"": {""razSoc"":[""" & ReemP(nombreCliente) & """" & nombreCliente2 & "]," _
                & """LineAd"":[""Direccion:" & Left(dirCliente, 38) & dirCliente2 & """" & "," & """Telefono: " & ReemP(tili) & """,""" & npedido & """," & """Operador: " & ReemP(nOperador) & """" & nVendedor1 & "]}}"
            If bEnviar_Mensaje(strComandos) Then
bLeer_Resp:

                If bLeer_Respuesta(RtaComando, RtaComando.Capacity) Then

                    DPSup = AdministraResultLANNEREL(RtaComando.ToString)
                End If
            Else

                Return False
            End If
            Return DPSup
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sends the invoice header command encF with five text fields taken from itemDescribe indexes
    ''' 0 to 4.
    ''' </summary>
    Private Function Fis_Fct_Header() As Boolean
        Try

            'mostrado de ejemplo
            '           encF,RIF:  ej. J-00000000,RazSoc:   ej, Verificacion,Cliente : ej. 00-000,Atto : ej.vendedor
            'Envio : {"cmd": "encF","data": ["J-00000000","","Verificacion","00-000","vendedor"]}
            Dim DPSup As Boolean = False
            Dim itemDescribe(5) As String

            Dim RtaComando As New System.Text.StringBuilder(256)
            ' Only the third field also goes through nx.CleanStringForUTF8, and the second field
            ' is sent without ReemP.
            Dim strComandos As String = "{""cmd"": ""encF"",""data"": [""" & ReemP(itemDescribe(0)) & """,""" & itemDescribe(1) & """,""" & nx.CleanStringForUTF8(ReemP(itemDescribe(2))) & """,""" & ReemP(itemDescribe(3)) & """,""" & ReemP(itemDescribe(4)) & """]}"
            If bEnviar_Mensaje(strComandos) Then
bLeer_Resp:

                If bLeer_Respuesta(RtaComando, RtaComando.Capacity) Then

                    DPSup = AdministraResultLANNEREL(RtaComando.ToString)
                End If
            Else

                Return False
            End If
            Return DPSup
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Opens an invoice with the client block cliF, holding rifCI, razSoc and LineAd. These are
    ''' built the same way as in Fis_RazSocialDocAfected, plus a "Condicion:" line from nmetodo and
    ''' an optional "Cajas y Bultos:" line.
    ''' </summary>
    Private Function Fis_Fct_OpenDoc(rifCliente As String, nombreCliente As String, dirCliente As String, tili As String, nVendedor As String, nOperador As String, npedido As String, nmetodo As String, ncajasybultos As String) As Boolean
        Try
            Dim DPSup As Boolean = False
            Dim nombreCliente2 = ""
            Dim dirCliente2 = ""
            '01/07/2021 se separó para ser compatible con el nuevo controlador LANNEREL
            '            abrirDoc,rifCI,RazSoc:   ej, Verificacion,                                      LineAd:  direccion 40 caracteres, Telefono, nrFactura, Condición: ej. Boleta
            'Envio : {"cmd": "cliF","data": {"rifCI":"V-00000000","razSoc":["Verificacion"],"LineAd":["direccion","telefono","00041315","Condicion de Pago: Pago Contado"]}}
            If nombreCliente <> "" Then
                If nombreCliente.Length > 45 Then nombreCliente2 = ",""" & Mid(ReemP(nombreCliente), 46, 48) & """"
            End If
            ' The 38-character split below is measured on the ReemP result, not on the raw
            ' address.
            dirCliente = ReemP(dirCliente)
            If dirCliente <> "" Then
                If dirCliente.Length > 38 Then dirCliente2 = """,""" & Mid(ReemP(dirCliente), 39, 48)
            End If
            Dim nVendedor1 = ""
            If nVendedor <> "" Then
                nVendedor1 = ",""Vendedor: " & ReemP(nVendedor) & """"
            End If
            Dim ncajasybultos1 = ""
            If ncajasybultos <> "" Then
                ncajasybultos1 = ",""Cajas y Bultos: " & ReemP(ncajasybultos) & """"
            End If

            Dim RtaComando As New System.Text.StringBuilder(256)
            ' Tabs are stripped from the RIF and the name, and hyphens from the RIF, before ReemP.
            ' The seller and boxes lines are appended last, in that order, and only when their
            ' inputs are non-empty.
            Dim strComandos As String = "{""cmd"":""cliF"",""data"": {""rifCI"":""" & ReemP(rifCliente.Replace("-", "").Replace(ChrW(9), "")) & """,""razSoc"":[""" & ReemP(nombreCliente.Replace(ChrW(9), "")) & """" & nombreCliente2 & "]," _
                & """LineAd"":[""Direccion:" & Left(dirCliente, 38) & dirCliente2 & """" & "," & """Telefono: " & ReemP(tili) & """,""" & npedido & """," & """Condicion: " & ReemP(nmetodo) & """," & """Operador: " & ReemP(nOperador) & """" & nVendedor1 & ncajasybultos1 & "]}}"
            If bEnviar_Mensaje(strComandos) Then
bLeer_Resp:

                If bLeer_Respuesta(RtaComando, RtaComando.Capacity) Then

                    DPSup = AdministraResultLANNEREL(RtaComando.ToString)
                End If
            Else

                Return False
            End If
            Return DPSup
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sends one invoice line, proF, with tax code ntax, the price, the quantity and a description
    ''' spread over des01, des02 and, when Fis3 is set, des03.
    ''' </summary>
    Private Function Fis_Fct_SendItem(itemDescribe As String, ntax As Byte, nprecio As Double, ncant As Double) As Boolean
        Try
            Dim DPSup As Boolean = False
            itemDescribe = ReemP(itemDescribe)
            ' The price becomes digits only: the decTot-formatted value loses every dot and comma,
            ' so a formatted "12.50" is sent as 1250. Below 1, the first character is dropped as
            ' well, so "0.50" gives "050" and then "50".
            Dim MontoStg = PrepararMontosDBLparaDB(My_Formati(nprecio, decTot, 0))
            MontoStg = MontoStg.Replace(".", "").Replace(",", "")
            If nprecio < 1 Then MontoStg = MontoStg.Substring(1, MontoStg.Length - 1)
            ' The quantity is formatted to 3 decimals and stripped the same way, so "2.000"
            ' becomes 2000; below 1, "0.250" becomes "250".
            Dim MontoStg2 = PrepararMontosDBLparaDB(My_Formati(ncant, 3, 0))
            MontoStg2 = MontoStg2.Replace(".", "").Replace(",", "")
            If ncant < 1 Then MontoStg2 = MontoStg2.Substring(1, MontoStg2.Length - 1)
            ' des01 may hold 60 characters when the quantity is exactly 1, and 39 otherwise.
            Dim leng As Byte = 39
            If ncant = 1 Then leng = 60
            itemDescribe = ReemP(nx.CleanStringForUTF8(itemDescribe))
            Dim des03 As String = ""
            ' Example with a 120-character description and quantity 2: des01 gets characters 1-39,
            ' des02 gets 40-99 and, if Fis3 is set, des03 gets 100-120. With quantity 1, des01
            ' gets 1-60 and des02 gets 61-120; no des03 is added because leng2 is 120.
            If itemDescribe.Length > leng Then
                des03 = ",""des02"":""" & Mid(itemDescribe, leng + 1, 60) & """"
                Dim leng2 As Int16 = leng + 60
                If itemDescribe.Length > leng2 And Fis3 Then des03 &= ",""des03"":""" & Mid(itemDescribe, leng2 + 1, 60) & """"
            End If
            Dim strComandos As String = "{""cmd"":""proF"",""data"":{""imp"":" & ntax & ",""pre"":" & MontoStg & ",""cant"":" & MontoStg2 & ",""des01"":""" & Left(itemDescribe, leng) & """" & des03 & "}}"
            If bEnviar_Mensaje(strComandos) Then
bLeer_Resp:

                Dim RtaComando As New System.Text.StringBuilder(256)
                If bLeer_Respuesta(RtaComando, RtaComando.Capacity) Then

                    DPSup = AdministraResultLANNEREL(RtaComando.ToString)
                End If
            Else

                Return False
            End If
            Return DPSup
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sends a discount or surcharge. nTipeDesc = 1 selects the Mo command and any other value the
    ''' Po one, while nRecargo switches the des prefix to Rec, giving four possible commands. The
    ''' amount goes as an unquoted digit string, formatted to decTot decimals.
    ''' </summary>
    Private Function Fis_Fct_DescRecByItem(nTipeDesc As Byte, nRecargo As Boolean, nMOnto As Double) As Boolean
        Try
            Dim DPSup As Boolean = False

            Dim MontoStg = PrepararMontosDBLparaDB(My_Formati(nMOnto, decTot, 0))
            MontoStg = MontoStg.Replace(".", "")
            MontoStg = MontoStg.Replace(",", "")

            Dim comando = "desPoF"
            If nTipeDesc = 1 Then comando = "desMoF"
            If nRecargo Then
                comando = "RecPoF"
                If nTipeDesc = 1 Then comando = "RecMoF"
            End If
            Dim strComandos As String = "{""cmd"":""" & comando & """,""data"":" & MontoStg & "}"
            If bEnviar_Mensaje(strComandos) Then
bLeer_Resp:
                Dim RtaComando As New System.Text.StringBuilder(256)
                If bLeer_Respuesta(RtaComando, RtaComando.Capacity) Then

                    DPSup = AdministraResultLANNEREL(RtaComando.ToString)
                End If
            Else
                Return False
            End If
            Return DPSup
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Adds a free text line with comPoF; the text is sent as a one-element array after UTF-8
    ''' cleaning and ReemP.
    ''' </summary>
    Private Function Fis_Fct_SendExtraItem(itemDescribe As String) As Boolean
        Try
            Dim DPSup As Boolean = False
            itemDescribe = ReemP(nx.CleanStringForUTF8(itemDescribe))

            Dim strComandos As String = "{""cmd"":""comPoF"",""data"":[""" & itemDescribe & """]}"
            If bEnviar_Mensaje(strComandos) Then

bLeer_Resp:
                Dim RtaComando As New System.Text.StringBuilder(256)

                If bLeer_Respuesta(RtaComando, RtaComando.Capacity) Then

                    DPSup = AdministraResultLANNEREL(RtaComando.ToString)
                End If
            Else
                Return False
            End If
            Return DPSup
        Catch ex As Exception

            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sends three footer lines with pieTiF, each cleaned the same way and kept in the given order.
    ''' </summary>
    Private Function Fis_Fct_SendFooterInvoice(itemDescribe3 As String, itemDescribe4 As String, itemDescribe5 As String) As Boolean
        Try

            Dim DPSup As Boolean = False
            itemDescribe3 = ReemP(nx.CleanStringForUTF8(itemDescribe3))
            itemDescribe4 = ReemP(nx.CleanStringForUTF8(itemDescribe4))
            itemDescribe5 = ReemP(nx.CleanStringForUTF8(itemDescribe5))
            Dim strComandos As String = "{""cmd"":""pieTiF"",""data"":[""" & itemDescribe3 & """,""" & itemDescribe4 & """,""" & itemDescribe5 & """]}"
            If bEnviar_Mensaje(strComandos) Then

bLeer_Resp:

                Dim RtaComando As New System.Text.StringBuilder(256)
                If bLeer_Respuesta(RtaComando, RtaComando.Capacity) Then

                    DPSup = AdministraResultLANNEREL(RtaComando.ToString)
                End If
            Else
                Return False
            End If
            Return DPSup
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sends the subtotal command subToF, with ndescoRec as data and the digit-only amount as
    ''' valor.
    ''' </summary>
    Private Function Fis_Fct_SubTotalDctoRec(ndescoRec As Byte, nmontoDesoRec As Double) As Boolean
        Try
            Dim DPSup As Boolean = False
            Dim MontoStg = PrepararMontosDBLparaDB(My_Formati(nmontoDesoRec, decTot, 0))
            MontoStg = MontoStg.Replace(".", "").Replace(",", "")
            ' A zero amount always goes as type 1 with valor 0, whatever ndescoRec was.
            If nmontoDesoRec = 0 Then
                MontoStg = "0"
                ndescoRec = 1
            End If
            Dim strComandos As String = "{""cmd"":""subToF"",""data"":" & ndescoRec & ",""valor"":" & MontoStg & "}"
            If bEnviar_Mensaje(strComandos) Then
bLeer_Resp:

                Dim RtaComando As New System.Text.StringBuilder(256)
                If bLeer_Respuesta(RtaComando, RtaComando.Capacity) Then

                    DPSup = AdministraResultLANNEREL(RtaComando.ToString)
                End If
            Else
                Return False
            End If
            Return DPSup
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Closes the invoice with endFac and data 1; the result depends only on how
    ''' AdministraResultLANNEREL judges the printer's answer.
    ''' </summary>
    Private Function Fis_Fct_CloseDoc() As Boolean
        Try
            Dim DPSup As Boolean = False

            Dim strComandos As String = "{""cmd"":""endFac"",""data"":1}"
            If bEnviar_Mensaje(strComandos) Then
bLeer_Resp:

                Dim RtaComando As New System.Text.StringBuilder(256)
                If bLeer_Respuesta(RtaComando, RtaComando.Capacity) Then

                    DPSup = AdministraResultLANNEREL(RtaComando.ToString)
                End If
            Else
                Return False
            End If
            Return DPSup
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Credit note header: the same five-field layout as Fis_Fct_Header, sent under encNC.
    ''' </summary>
    Private Function Fis_Ncd_Header() As Boolean
        Try
            'mostrado de ejemplo
            '           encF,RIF:  ej. J-00000000,RazSoc:   ej, Verificacion,Cliente : ej. 00-000,Atto : ej.vendedor
            'Envio : {"cmd": "encF","data": ["J-00000000","","Verificacion","00-000","vendedor"]}
            Dim DPSup As Boolean = False
            Dim itemDescribe(5) As String

            Dim RtaComando As New System.Text.StringBuilder(256)
            Dim strComandos As String = "{""cmd"": ""encNC"",""data"": [""" & ReemP(itemDescribe(0)) & """,""" & itemDescribe(1) & """,""" & nx.CleanStringForUTF8(ReemP(itemDescribe(2))) & """,""" & ReemP(itemDescribe(3)) & """,""" & ReemP(itemDescribe(4)) & """]}"
            If bEnviar_Mensaje(strComandos) Then
bLeer_Resp:

                If bLeer_Respuesta(RtaComando, RtaComando.Capacity) Then

                    DPSup = AdministraResultLANNEREL(RtaComando.ToString)
                End If
            Else

                Return False
            End If
            Return DPSup
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Credit note line, prodNC, built exactly like Fis_Fct_SendItem: the same price and quantity
    ''' encoding and the same 39- or 60-character split of the description.
    ''' </summary>
    Private Function Fis_Ncd_SendItem(itemDescribe As String, ntax As Byte, nprecio As Double, ncant As Double) As Boolean
        Try
            Dim DPSup As Boolean = False
            itemDescribe = ReemP(itemDescribe)
            Dim MontoStg = PrepararMontosDBLparaDB(My_Formati(nprecio, decTot, 0))
            MontoStg = MontoStg.Replace(".", "").Replace(",", "")
            If nprecio < 1 Then MontoStg = MontoStg.Substring(1, MontoStg.Length - 1)
            Dim MontoStg2 = PrepararMontosDBLparaDB(My_Formati(ncant, 3, 0))
            MontoStg2 = MontoStg2.Replace(".", "").Replace(",", "")
            If ncant < 1 Then MontoStg2 = MontoStg2.Substring(1, MontoStg2.Length - 1)
            Dim leng As Byte = 39
            If ncant = 1 Then
                leng = 60
            End If
            itemDescribe = ReemP(nx.CleanStringForUTF8(itemDescribe))
            Dim des03 As String = ""
            If itemDescribe.Length > leng Then
                des03 = ",""des02"":""" & Mid(itemDescribe, leng + 1, 60) & """"
                Dim leng2 As Int16 = leng + 60
                If itemDescribe.Length > leng2 And Fis3 Then des03 &= ",""des03"":""" & Mid(itemDescribe, leng2 + 1, 60) & """"
            End If
            Dim strComandos As String = "{""cmd"":""prodNC"",""data"":{""imp"":" & ntax & ",""pre"":" & MontoStg & ",""cant"":" & MontoStg2 & ",""des01"":""" & Left(itemDescribe, leng) & """" & des03 & "}}"
            If bEnviar_Mensaje(strComandos) Then
bLeer_Resp:

                Dim RtaComando As New System.Text.StringBuilder(256)
                If bLeer_Respuesta(RtaComando, RtaComando.Capacity) Then

                    DPSup = AdministraResultLANNEREL(RtaComando.ToString)
                End If
            Else

                Return False
            End If
            Return DPSup
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Credit note discount or surcharge, choosing among desPoNC, desMoNC, RecPoNC and RecMoNC by
    ''' the same rules as Fis_Fct_DescRecByItem.
    ''' </summary>
    Private Function Fis_Ncd_DescRecByItem(nTipeDesc As Byte, nRecargo As Boolean, nMOnto As Double) As Boolean
        Try
            Dim DPSup As Boolean = False

            Dim MontoStg = PrepararMontosDBLparaDB(My_Formati(nMOnto, decTot, 0))
            MontoStg = MontoStg.Replace(".", "")
            MontoStg = MontoStg.Replace(",", "")

            Dim comando = "desPoNC"
            If nTipeDesc = 1 Then comando = "desMoNC"
            If nRecargo Then
                comando = "RecPoNC"
                If nTipeDesc = 1 Then comando = "RecMoNC"
            End If
            Dim strComandos As String = "{""cmd"":""" & comando & """,""data"":" & MontoStg & "}"
            If bEnviar_Mensaje(strComandos) Then
bLeer_Resp:
                Dim RtaComando As New System.Text.StringBuilder(256)
                If bLeer_Respuesta(RtaComando, RtaComando.Capacity) Then

                    DPSup = AdministraResultLANNEREL(RtaComando.ToString)
                End If
            Else
                Return False
            End If
            Return DPSup
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class
