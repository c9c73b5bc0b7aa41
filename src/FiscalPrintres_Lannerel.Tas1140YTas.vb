' Prints two fiscal documents on a printer driven by text commands: a debit note
' (Tas1140_LegNotaDebito) and a standard legal invoice (Tas_Legal). Both open the port and retry
' once through a forced port start. They then send customer header lines, one item command per
' DataGridView row with its optional discount and comment lines, a closing "3" command, a global
' discount or surcharge, footer lines and the payment step. Every command goes through
' SendCmdToLast, and the shared PFNerror flag carries failures between steps and back to callers.
' On success the port is closed; on failure BIO_CancelTR voids the pending document, and any
' exception does the same after a message box.
#Region "Imports"

Imports System
Imports Clinicas.ModMain
Imports System.Drawing.Printing
Imports System.Threading
Imports System.Windows.Forms

#End Region

Partial Public Class FiscalPrintres_Lannerel

#Region "Declare public Variables"

#End Region

#Region "Common functions"

#Region "Factura Venta con IVA Separado en Legal"


    ''' <summary>
    ''' Prints a debit note from the rows of the grid passed in Obji and returns True only when
    ''' PFNerror is still False at the end. An empty customer name or ID is printed as "No Aplica"
    ''' rather than skipped.
    ''' </summary>
    Friend Function Tas1140_LegNotaDebito(ByVal det_Pago As String, ByVal Obji As Object, ByVal MontoApagar As Double, ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String, ByVal diri As String, ByVal tili As String, ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String, Transporte As String, CajasBul As String, ByVal MontosPagados() As Double, ByVal MontosPagadosDet() As String, ByVal Mipago1 As Double, ByVal mensajeNuevo As String, ByVal PedNum As Int32, ByVal nota1 As String, ByVal nota2 As String, ByVal serialprt1 As String, ByVal NmontoIGTF As Double) As Boolean

        Dim y As Short
        Dim y2 As Short
        Dim WIva As Double
        Dim dgvLineas As DataGridView = Obji
        Dim montoitem As Double
        Dim pricuni As Double
        Dim respuesta As Boolean
        ' Item descriptions are cut to 127 characters; with Fis3 the rest, up to 127 more, prints
        ' as a comment line.
        Dim MyLineaMsg As Int32 = 127
        ' Prefix placed between "G" and the tax digit in each item command; Tas_Legal uses "F+"
        ' instead.
        Dim MyCarctEsp As String = "D+"
        Dim Taxsel As Char

        ' A True status read after opening the port counts as an error: the port is forced open
        ' once more and PFNerror keeps the result of the second read.
        BIO_Iniciopts()
        If BIO_GetReadStatus() Then
            PFNerror = True
            Thread.Sleep(100)
            BIO_IniciarPuertosInForze()
            If BIO_GetReadStatus() Then
                PFNerror = True
            Else
                PFNerror = False
            End If
        End If

        ' Unlike Tas_Legal, the flag check runs before PFNerror is tested, so it is sent even when
        ' the port failed.
        BIO_Checkflagf21()
        Thread.Sleep(10)
        If PFNerror Then
            BIO_CancelTR()
            Return False
        End If
        Try
            Dim larg As Int32 = 40
            If clinti = "" Then clinti = "No Aplica"
            If cii = "" Then cii = "No Aplica"

            ' Customer name (up to 40 characters) and ID (up to 30); a failed send here voids the
            ' document at once.
            respuesta = SendCmdToLast("iS*" & Left(clinti, larg), 50)
            If respuesta = False Then BIO_CancelTR() : Return False

            respuesta = SendCmdToLast("iR*" & Left(cii, 30), 50)
            If respuesta = False Then BIO_CancelTR() : Return False

            ' The reference lines below (nota1 up to 15 characters, the serial up to 32, then
            ' nota2) only set PFNerror on failure, so all of them are still attempted before the
            ' check that follows the header.
            If serialprt1 = "" Then serialprt1 = "No Aplica"

            '-----------------------------------------------
            respuesta = SendCmdToLast("iF*" & Left(nota1, 15), 50)
            If respuesta = False Then PFNerror = True
            '-----------------------------------------------
            respuesta = SendCmdToLast("iI*" & Left(serialprt1, 32), 50)
            If respuesta = False Then PFNerror = True
            '-----------------------------------------------
            respuesta = SendCmdToLast("iD*" & Left(nota2, 6) & Right(Mid(nota2, 7), 2), 50)
            ' The iD line keeps characters 1 to 6 of nota2 and the last two of the rest:
            ' "ABCDEFGHIJ" gives "ABCDEF" & "IJ" = "ABCDEFIJ".
            If respuesta = False Then PFNerror = True
            '-----------------------------------------------

            If diri <> Nothing Then

                ' y numbers the header lines from 01, each line taking the next number: address
                ' i01, its continuation i02, then phone and operator i03.
                y = y + 1
                respuesta = SendCmdToLast("i" & Format(y, "00") & Left(diri, larg), 50)
                ' An address longer than 40 characters continues on a second numbered line from
                ' character 41.
                If diri.Length > larg Then y = y + 1 : respuesta = SendCmdToLast("i" & Format(y, "00") & Mid(diri, larg + 1, larg), 50)

            End If
            ' Phone and the operator on shift share one line, cut to 40 characters; with neither,
            ' no line is sent.
            Dim infa As String = ""
            If tili <> Nothing Then infa &= "Tlf: " & tili & " "
            If OperadorDiariodeTurno <> "" Then infa &= "Operador: " & OperadorDiariodeTurno
            If infa <> "" Then
                y = y + 1
                respuesta = SendCmdToLast("i" & Format(y, "00") & Left(infa, larg), 50)
            End If

            System.Threading.Thread.Sleep(50)
            ' Stops here if any reference line failed, before any item reaches the printer.
            If PFNerror Then
                BIO_CancelTR()
                Return False
            End If
            ' One item command per grid row. Columns read: 0 quantity, 1 code, 2 description, 3
            ' unit price, 5 tax name, 7 warranty, 10 serials, 16 the value sent as GP-* after the
            ' item, 18 and 19 lot.
            For m As Int32 = 0 To dgvLineas.Rows.Count - 1

                ' Tax name to printer tax digit: DevTaxNameSTR(0) to (3) give "0" to "3",
                ' DevTaxNameSTR(5) gives "4", and any other value falls back to "0".
                If dgvLineas.Item(5, m).Value = DevTaxNameSTR(0) Then
                    Taxsel = "0"
                ElseIf dgvLineas.Item(5, m).Value = DevTaxNameSTR(1) Then
                    Taxsel = "1"
                ElseIf dgvLineas.Item(5, m).Value = DevTaxNameSTR(2) Then
                    Taxsel = "2"
                ElseIf dgvLineas.Item(5, m).Value = DevTaxNameSTR(3) Then
                    Taxsel = "3"
                ElseIf dgvLineas.Item(5, m).Value = DevTaxNameSTR(5) Then
                    Taxsel = "4"
                Else
                    Taxsel = "0"
                End If
                ' A non-numeric column 16 counts as 0, so no GP-* line is sent for that row.
                If IsNumeric(dgvLineas.Item(16, m).Value) Then WIva = dgvLineas.Item(16, m).Value Else WIva = 0
                pricuni = dgvLineas.Item(3, m).Value

                montoitem = (pricuni * CDbl(dgvLineas.Item(0, m).Value))
                Dim nomprod As String = dgvLineas.Item(2, m).Value
                ' With Fis1 the code is put in front, e.g. code 1001 and "Gasa" give "|1001|Gasa".
                If Fis1 Then
                    nomprod = "|" & dgvLineas.Item(1, m).Value.ToString & "|" & dgvLineas.Item(2, m).Value
                End If
                Dim cadfis As String = ""
                ' Rows with quantity zero or below print only their description as an "@" comment
                ' line, with no price or tax.
                If CDbl(dgvLineas.Item(0, m).Value) <= 0 Then
                    cadfis = "@" & Left(ReemP(nomprod), MyLineaMsg)
                Else
                    Dim pricuni1 As String = Format(pricuni, "0.00")
                    Dim canti As String = Format(CDbl(dgvLineas.Item(0, m).Value), "0.000")
                    ' Example: price 12.5, quantity 2 and tax digit 1 give "GD+112.50||2.000||"
                    ' followed by the description.
                    cadfis = "G" & MyCarctEsp & Taxsel & pricuni1 & "||" & canti & "||" & Left(ReemP(nomprod), MyLineaMsg)
                End If

                ' menc counts 40 ms waits and vecec counts send attempts for this row's command.
                Dim menc As Int32 = 0
                Dim vecec As Byte = 0
154481:
                If cadfis <> "" Then
                    vecec = vecec + 1
                    respuesta = SendCmdToLast(cadfis, 50)
                    ' respuesta does not change inside the loop, so a successful send waits one 40
                    ' ms step and a failed one waits 40 steps, about 1.6 seconds, before status is
                    ' read.
                    Do
                        System.Threading.Thread.Sleep(40)
                        menc = menc + 1
                    Loop Until respuesta Or menc = 40
                    If menc >= 40 And respuesta = False Then
                        BIO_GetReadStatus()
                        ' The first failure resends the same command once; a second failure voids
                        ' the document.
                        If vecec = 1 Then menc = 0 : GoTo 154481
                        BIO_CancelTR() : Return False
                    End If
                End If
                ' Sent right after its item with two decimals, e.g. 5 gives "GP-*5.00"; a failed
                ' send voids the document.
                If WIva > 0 Then
                    Dim TxtWiva As String = Format(WIva, "0.00")
                    respuesta = SendCmdToLast("GP-*" & TxtWiva, 50)
                    System.Threading.Thread.Sleep(50)
                    If respuesta = False Then BIO_CancelTR() : Return False

                End If
                ' Continuation of a description longer than 127 characters, starting at character
                ' 128. Sends of this line and of the comment lines below are not checked.
                If Fis3 And nomprod.Length > MyLineaMsg Then
                    respuesta = SendCmdToLast("@" & Mid(nomprod, MyLineaMsg + 1, MyLineaMsg), 50)
                End If
                If Fis7 = True And CStr(dgvLineas.Item(18, m).Value) <> "" And CStr(dgvLineas.Item(19, m).Value) <> "" Then
                    Dim msgfis As String = "Lote # " & dgvLineas.Item(18, m).Value & "-" & dgvLineas.Item(19, m).Value
                    respuesta = SendCmdToLast("@" & Left(msgfis, MyLineaMsg), 50)
                End If
                If Fis2 = True And dgvLineas.Item(7, m).Value <> Nothing Then
                    respuesta = SendCmdToLast("@ Garantia: " & Left(dgvLineas.Item(7, m).Value, MyLineaMsg), 50)
                End If
                ' Serials are separated by '#', and the loop stops before the last piece, so
                ' "A1#B2#" prints A1 and B2 while "A1#B2" prints only A1. No serials print while
                ' PREPARAsERIAL is True.
                If Trim(dgvLineas.Item(10, m).Value) <> Nothing And PREPARAsERIAL = False Then

                    Dim strSerials As String() = Split(dgvLineas.Item(10, m).Value, "#")

                    Dim mii As Integer
                    For mii = LBound(strSerials) To UBound(strSerials) - 1

                        respuesta = SendCmdToLast("@" & Left("S/N: " & strSerials(mii), MyLineaMsg), 50)
                        Thread.Sleep(20)
                    Next
                End If
            Next

            ' Command "3" follows the last item and must succeed before the barcode, discount and
            ' payment steps.
            respuesta = SendCmdToLast("3", 50)
            System.Threading.Thread.Sleep(50)
            If respuesta = False Then BIO_CancelTR() : Return False

            If Fis5 = True Then

                If SIcodigobarra = True Then
                    ' Barcode command built from the order number; it is sent only when
                    ' BIO_CodigoBarra returns text.
                    Dim algo = BIO_CodigoBarra(PedNum, "y")
                    If algo <> "" Then
                        respuesta = SendCmdToLast(algo, 50)
                    End If
                End If

            End If
            ' Whole-document discount (GP-*) and surcharge (GP+*) go out with two decimals after
            ' "3", only when positive; a failed send voids the document.
            If prdes > 0 Then
                Dim TansaDesc As String = Format(prdes, "0.00")
                respuesta = SendCmdToLast("GP-*" & TansaDesc, 50)
                System.Threading.Thread.Sleep(50)
                If respuesta = False Then BIO_CancelTR() : Return False

            End If

            If prRec > 0 Then
                Dim TansaRec As String = Format(prRec, "0.00")

                respuesta = SendCmdToLast("GP+*" & TansaRec, 50)
                System.Threading.Thread.Sleep(50)
                If respuesta = False Then BIO_CancelTR() : Return False

            End If

            ' y2 numbers the lines sent after the items, starting again at 01 apart from y; the
            ' message must be longer than two characters.
            If mensajeNuevo.Length > 2 Then
                y2 = y2 + 1
                respuesta = SendCmdToLast("i" & Format(y2, "00") & Left(mensajeNuevo, larg), 50)
            End If
            ' Credit with IGTF and cash both go through BIO_MediosdePagos with the IGTF amount;
            ' credit without IGTF sends "109" instead.
            If Cond_pago Then
                If NmontoIGTF > 0 Then
                    respuesta = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, NmontoIGTF)
                    System.Threading.Thread.Sleep(50)
                Else
                    respuesta = SendCmdToLast("109", 50)
                    System.Threading.Thread.Sleep(50)
                End If
            Else
                respuesta = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, NmontoIGTF)
                System.Threading.Thread.Sleep(50)
            End If
            ' A failed payment step only sets PFNerror, so the optional "199" command is still
            ' sent before the final check.
            If Not respuesta Then PFNerror = True

            If VlFlag50 = 1 Then
                respuesta = SendCmdToLast("199", 50)
            End If

            ' Success closes the port; otherwise the document is voided only when a status read
            ' returns True, and False is returned either way.
            If PFNerror = False Then
                BIO_Closeport()
                Return True
            Else
                If BIO_GetReadStatus() Then BIO_CancelTR()
                Return False
            End If

        Catch ex As Exception
            ' Any exception voids the document and sets PFNerror for callers.
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", MsgBoxStyle.Critical, "Error al facturar")
            BIO_CancelTR()
            PFNerror = True
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Perfil de Factura Estandar Tascom 1140 IvaSeparado / Ventas Legales.
    ''' </summary>
    Friend Function Tas_Legal(ByVal det_Pago As String, ByVal Obji As Object, ByVal MontoApagar As Double, ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String, ByVal diri As String, ByVal tili As String, ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String, Transporte As String, CajasBul As String, ByVal MontosPagados() As Double, ByVal MontosPagadosDet() As String, ByVal Mipago1 As Double, ByVal mensajeNuevo As String, ByVal PedNum As Int32, ByVal nota1 As String, ByVal nota2 As String, ByVal CuponDesc As String) As Boolean

        Dim y As Short
        Dim y2 As Short
        Dim WIva As Double
        Dim dgvLineas As DataGridView = Obji
        Dim montoitem As Double
        Dim pricuni As Double
        Dim respuesta As Boolean
        ' Descriptions are cut to 118 characters here, and larg below limits header and footer
        ' lines to 38.
        Dim MyLineaMsg As Int32 = 118
        Dim MyCarctEsp As String = "F+"
        Dim Taxsel As Char

        ' Same port start as the debit note, but PFNerror is tested before the flag check, so a
        ' failed port returns without sending it.
        BIO_Iniciopts()
        If BIO_GetReadStatus() Then
            PFNerror = True
            Thread.Sleep(100)
            BIO_IniciarPuertosInForze()
            If BIO_GetReadStatus() Then
                PFNerror = True
            Else
                PFNerror = False
            End If
        End If
        If PFNerror Then
            BIO_CancelTR()
            Return False
        End If
        BIO_Checkflagf21()
        Thread.Sleep(20)
        Try
            Dim larg As Int32 = 38

            ' VB compares Nothing with a String as an empty string, so an empty name or ID skips
            ' the whole customer block, address and phone included.
            If clinti <> Nothing And cii <> Nothing Then
                respuesta = SendCmdToLast("iS*" & Left(clinti, larg), 50)
                If respuesta = False Then BIO_CancelTR() : Return False

                respuesta = SendCmdToLast("iR*" & Left(cii, 30), 50)
                If respuesta = False Then BIO_CancelTR() : Return False

                ' A name longer than 38 characters continues in upper case on line i00, before the
                ' numbered address lines.
                If clinti.Length > larg Then respuesta = SendCmdToLast("i00" & Mid(UCase(clinti), larg + 1, larg), 50)

                If diri <> Nothing Then

                    y = y + 1
                    respuesta = SendCmdToLast("i" & Format(y, "00") & Left(diri, larg), 50)
                    If diri.Length > larg Then y = y + 1 : respuesta = SendCmdToLast("i" & Format(y, "00") & Mid(diri, larg + 1, larg), 50)

                End If
                Dim infa As String = ""
                If tili <> Nothing Then infa &= "Tlf: " & tili & " "
                If OperadorDiariodeTurno <> "" Then infa &= "Operador: " & OperadorDiariodeTurno
                If infa <> "" Then
                    y = y + 1
                    respuesta = SendCmdToLast("i" & Format(y, "00") & Left(infa, larg), 50)
                End If

            End If


            System.Threading.Thread.Sleep(50)

            If PFNerror Then
                BIO_CancelTR()
                Return False
            End If
            ' The item loop matches the debit note except for the 118-character limit and the "F+"
            ' prefix: price 12.5, quantity 2 and tax digit 1 give "GF+112.50||2.000||" plus the
            ' description.
            For m As Int32 = 0 To dgvLineas.Rows.Count - 1

                If dgvLineas.Item(5, m).Value = DevTaxNameSTR(0) Then
                    Taxsel = "0"
                ElseIf dgvLineas.Item(5, m).Value = DevTaxNameSTR(1) Then
                    Taxsel = "1"
                ElseIf dgvLineas.Item(5, m).Value = DevTaxNameSTR(2) Then
                    Taxsel = "2"
                ElseIf dgvLineas.Item(5, m).Value = DevTaxNameSTR(3) Then
                    Taxsel = "3"
                ElseIf dgvLineas.Item(5, m).Value = DevTaxNameSTR(5) Then
                    Taxsel = "4"
                Else
                    Taxsel = "0"
                End If
                If IsNumeric(dgvLineas.Item(16, m).Value) Then WIva = dgvLineas.Item(16, m).Value Else WIva = 0
                pricuni = dgvLineas.Item(3, m).Value

                montoitem = (pricuni * CDbl(dgvLineas.Item(0, m).Value))
                Dim nomprod As String = dgvLineas.Item(2, m).Value
                If Fis1 Then
                    nomprod = "|" & dgvLineas.Item(1, m).Value.ToString & "|" & dgvLineas.Item(2, m).Value
                End If
                Dim cadfis As String = ""
                If CDbl(dgvLineas.Item(0, m).Value) <= 0 Then
                    cadfis = "@" & Left(ReemP(nomprod), MyLineaMsg)
                Else
                    Dim pricuni1 As String = Format(pricuni, "0.00")
                    Dim canti As String = Format(CDbl(dgvLineas.Item(0, m).Value), "0.000")
                    cadfis = "G" & MyCarctEsp & Taxsel & pricuni1 & "||" & canti & "||" & Left(ReemP(nomprod), MyLineaMsg)
                End If

                Dim menc As Int32 = 0
                Dim vecec As Byte = 0
154481:
                If cadfis <> "" Then
                    vecec = vecec + 1
                    respuesta = SendCmdToLast(cadfis, 50)
                    Do
                        System.Threading.Thread.Sleep(40)
                        menc = menc + 1
                    Loop Until respuesta Or menc = 40
                    If menc >= 40 And respuesta = False Then
                        BIO_GetReadStatus()
                        If vecec = 1 Then menc = 0 : GoTo 154481
                        BIO_CancelTR() : Return False
                    End If
                End If
                If WIva > 0 Then
                    Dim TxtWiva As String = Format(WIva, "0.00")
                    respuesta = SendCmdToLast("GP-*" & TxtWiva, 50)
                    System.Threading.Thread.Sleep(50)
                    If respuesta = False Then BIO_CancelTR() : Return False

                End If
                If Fis3 And nomprod.Length > MyLineaMsg Then
                    respuesta = SendCmdToLast("@" & Mid(nomprod, MyLineaMsg + 1, MyLineaMsg), 50)
                End If
                If Fis7 = True And CStr(dgvLineas.Item(18, m).Value) <> "" And CStr(dgvLineas.Item(19, m).Value) <> "" Then
                    Dim msgfis As String = "Lote # " & dgvLineas.Item(18, m).Value & "-" & dgvLineas.Item(19, m).Value
                    respuesta = SendCmdToLast("@" & Left(msgfis, MyLineaMsg), 50)
                End If
                If Fis2 = True And dgvLineas.Item(7, m).Value <> Nothing Then
                    respuesta = SendCmdToLast("@ Garantia: " & Left(dgvLineas.Item(7, m).Value, MyLineaMsg), 50)
                End If
                If Trim(dgvLineas.Item(10, m).Value) <> Nothing And PREPARAsERIAL = False Then

                    Dim strSerials As String() = Split(dgvLineas.Item(10, m).Value, "#")

                    Dim mii As Integer
                    For mii = LBound(strSerials) To UBound(strSerials) - 1

                        respuesta = SendCmdToLast("@" & Left("S/N: " & strSerials(mii), MyLineaMsg), 50)
                        Thread.Sleep(20)
                    Next
                End If
            Next

            respuesta = SendCmdToLast("3", 50)
            System.Threading.Thread.Sleep(50)
            If respuesta = False Then BIO_CancelTR() : Return False

            If Fis5 = True Then

                If SIcodigobarra = True Then
                    Dim algo = BIO_CodigoBarra(PedNum, "y")
                    If algo <> "" Then
                        respuesta = SendCmdToLast(algo, 50)
                    End If
                End If

            End If
            If prdes > 0 Then
                Dim TansaDesc As String = Format(prdes, "0.00")
                respuesta = SendCmdToLast("GP-*" & TansaDesc, 50)
                System.Threading.Thread.Sleep(50)
                If respuesta = False Then BIO_CancelTR() : Return False

            End If

            If prRec > 0 Then
                Dim TansaRec As String = Format(prRec, "0.00")

                respuesta = SendCmdToLast("GP+*" & TansaRec, 50)
                System.Threading.Thread.Sleep(50)
                If respuesta = False Then BIO_CancelTR() : Return False

            End If
            ' Payment condition text: "CONTADO" for cash, or "CREDITO, Vence: " with the due date,
            ' cut to 38.
            Dim infax As String = "CONTADO"
            If Cond_pago = True Then infax = Left("CREDITO, Vence: " & FechaVence, larg)

            Dim infat As String = ""

            ' Gives, for example, "Pedido: 1520 CONTADO ", then cut to 38 characters. When the order
            ' and the credit text pass 38, the order prints alone and the credit text on the next line.
            infat = "Pedido: " & PedNum & " " & infax & " "

            y2 = y2 + 1
            If RTrim(infat).Length > larg Then respuesta = SendCmdToLast("i" & Format(y2, "00") & "Pedido: " & PedNum, 50) : y2 = y2 + 1 : infat = infax
            respuesta = SendCmdToLast("i" & Format(y2, "00") & Left(infat, larg), 50)

            ' The seller line prints only for names longer than two characters.
            If vendedor.Length > 2 Then
                y2 = y2 + 1
                respuesta = SendCmdToLast("i" & Format(y2, "00") & Left("Vendedor: " & vendedor, larg), 50)

            End If


            infat = ""
            ' Packages take at most 15 characters plus a space and the carrier at most 22 (38 −
            ' 16), e.g. "Bultos: 3 Transp: Propio".
            If CajasBul <> Nothing Then infat = Left("Bultos: " & CajasBul, 15) & " "
            If Transporte <> "" Then infat = infat & Left("Transp: " & Transporte, larg - 16)
            If infat.Length > 1 Then
                y2 = y2 + 1
                respuesta = SendCmdToLast("i" & Format(y2, "00") & Left(infat, larg), 50)
            End If

            ' The extra message is printed in upper case here, unlike in the debit note.
            If mensajeNuevo.Length > 2 Then
                y2 = y2 + 1
                respuesta = SendCmdToLast("i" & Format(y2, "00") & Left(mensajeNuevo.ToUpper, larg), 50)

            End If
            '----------------------------información dinamica-------------------------------------
            If FisMsgDynamic.Length > 2 Then
                y2 = y2 + 1
                respuesta = SendCmdToLast("i" & Format(y2, "00") & Left(FisMsgDynamic.ToString, larg), 50)
                ' The dynamic message uses up to two lines of 38 characters. The second line
                ' starts at character 39 and prints only when the message is longer than 38.
                If FisMsgDynamic.Length > larg Then
                    y2 = y2 + 1
                    respuesta = SendCmdToLast("i" & Format(y2, "00") & Mid(FisMsgDynamic.ToString, larg + 1, larg), 50)
                End If
            End If

            ' With Fis8 a line from ColetillaTasaCambioFiscal for MontoApagar is added, cut to 38.
            If Fis8 = True Then
                y2 = y2 + 1
                respuesta = SendCmdToLast("i" & Format(y2, "00") & Left(ColetillaTasaCambioFiscal(MontoApagar, 0), larg), 50)

            End If
            ' Credit sends "109"; cash goes through BIO_MediosdePagos with an IGTF amount of 0.
            If Cond_pago = True Then
                respuesta = SendCmdToLast("109", 50)
                System.Threading.Thread.Sleep(50)
            Else
                respuesta = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, 0)
                System.Threading.Thread.Sleep(50)
            End If
            If Not respuesta Then PFNerror = True


            If PFNerror = False Then
                BIO_Closeport()
                Return True
            Else
                ' When the status read returns False no cancel is sent, and the function ends
                ' without a Return, which yields False.
                If BIO_GetReadStatus() Then
                    BIO_CancelTR()
                    Return False
                End If

            End If

        Catch ex As Exception
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", MsgBoxStyle.Critical, "Error al facturar")
            BIO_CancelTR()
            PFNerror = True
            Return False
        End Try
    End Function
#End Region

#End Region

End Class
