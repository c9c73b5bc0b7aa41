' Prints a fiscal document on a printer driven through Impr_thfka.SendCmd, building it from the
' sale lines of a DataGridView. Both functions follow the same order: client header lines, one
' item command per grid row with its discount and extra text lines, the "3" total command, a
' global discount or surcharge, footer lines, and finally either the "109" command or
' BIO_MediosdePagos. OKI_LegNotaCr adds the affected invoice and machine serial to the header and
' packs prices and quantities as digits only. ACLPP9_Legal uses the PP-9 command set, adds patient
' and guarantee-letter lines, and passes an IGTF amount to the payment step. Both share the
' PFNerror flag, and every failed send on the abort path calls BIO_CancelTR and returns False.
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports TfhkaNet.IF
Imports System.Threading
Imports System.Data.OleDb
Imports DPFP.Capture
Imports merchant
Imports System.IO.Ports
Imports System.Math
Imports System.Runtime.InteropServices
Imports PrtFiscal_DevPrSeInst.Comandos
Imports PrtFiscal_DevPrSeInst.Estado_Prt
Imports Clinicas.ModMain
Imports Clinicas.ModuloMultiClinicas
Imports VmaxComVe
Imports Clinicas.FiscalPrinters_TheFactory
Imports Clinicas.FiscalPrinters_HKA
Imports Clinicas.FiscalPrinters_GenericPOS
Imports System.Security.Cryptography
Partial Public Class FiscalPrinters_TheFactory


    ''' <summary>
    ''' Returns True only when PFNerror is still False and the last payment or "109" send succeeded.
    ''' The grid columns it reads are 0 quantity, 1 code prefix, 2 description, 3 unit price, 5 tax
    ''' name, 16 line discount, and 18 and 19 lot parts.
    ''' </summary>
    Friend Function OKI_LegNotaCr(det_Pago As String, ByVal Obji As Object, ByVal MontoApagar As Double, ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, _
                                 ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String, _
                                 ByVal diri As String, ByVal tili As String, ByVal FechaEmite As String, ByVal FechaVence As String, _
                                 ByVal vendedor As String, ByVal cartaAval As String, ByVal cartafecha As String, ByVal ciipaciente As String, ByVal cpaciente As String, _
                                 ByVal chistoria As String, ByVal cintervencion As String, ByVal MontosPagados() As Double, ByVal MontosPagadosDet() As String, ByVal Mipago1 As Double, ByVal mensajeNuevo As String, _
                                 ByVal PedNum As Integer, ByVal nota1 As String, ByVal nota2 As String, ByVal serialprt1 As String) As Boolean

        ' Obji must be a DataGridView, or this implicit conversion throws before the Try block can
        ' catch it.
        Dim _Dg As DataGridView = Obji
        Dim wMonto As Double
        Dim mPreReal As Double
        Dim Descr As Char
        Dim Est As Boolean
        Dim I2 As Short
        Dim I3 As Short
        Dim marginal As Double
        ' Item descriptions and lot lines are cut to this many characters before they are sent.
        Dim LimiteCaracteres As Integer = 105
        Dim bss As Double

        ' A True read status before anything is printed marks the shared error flag, so the check
        ' below aborts at once.
        If BIO_GetReadStatus() Then
            PFNerror = True
        End If
        Threading.Thread.Sleep(100)
        If PFNerror Then
            BIO_CancelTR()
            Return False
        End If
        Try
            Dim N_Col As Integer
            N_Col = 39
            ' In VB, comparing a String with Nothing treats Nothing as "", so an empty client name
            ' or ID also skips the whole client block.
            If clinti <> Nothing And cii <> Nothing Then
                I2 = I2 + 1
                ' Header commands are "i" plus a two-digit line number plus text. Format(1, "00")
                ' gives "i01", so I2 numbers the header lines from 01 in the order they are sent.
                Est = Impr_thfka.SendCmd("i" & Format(I2, "00") & Microsoft.VisualBasic.Left(IDpais.ToString & " " & cii, 30))

                If Est = False Then
                    BIO_CancelTR()
                    Return False
                End If
                I2 = I2 + 1
                ' "CLIENTE: " takes 9 of the 39 columns, so at most 30 characters of the
                ' upper-cased name fit on this line.
                Est = Impr_thfka.SendCmd("i" & Format(I2, "00") & Microsoft.VisualBasic.Left("CLIENTE: " & Microsoft.VisualBasic.Left(UCase$(clinti), N_Col - 9), N_Col))
                If Est = False Then
                    BIO_CancelTR()
                    Return False
                End If
                ' A 45-character name prints its first 30 characters above, and Mid(…, 31, 39)
                ' puts the remaining 15 on the next numbered line.
                If clinti.Length > N_Col - 9 Then
                    I2 = I2 + 1
                    Est = Impr_thfka.SendCmd("i" & Format(I2, "00") & Microsoft.VisualBasic.Mid(UCase$(clinti), (N_Col - 9) + 1, N_Col))
                End If

                If diri <> Nothing Then
                    Dim dir_cli As String = diri & " " & tili

                    I2 = I2 + 1
                    Est = Impr_thfka.SendCmd("i" & Format(I2, "00") & Microsoft.VisualBasic.Left(dir_cli, N_Col))
                    ' The address and phone text wraps onto a second line only on paper setting 0;
                    ' on other settings anything past 39 characters is dropped.
                    If dir_cli.Length > N_Col And SItamPapel = 0 Then
                        I2 = I2 + 1
                        Est = Impr_thfka.SendCmd("i" & Format(I2, "00") & Microsoft.VisualBasic.Mid(dir_cli, N_Col + 1, N_Col))
                    End If
                End If

            End If
            Dim DatosTitular_ As String = ""
            Dim span_tx As String
            ' Cond_pago True means credit. The text built here is used only by the SItamPapel = 1
            ' footer below.
            If Cond_pago = False Then
                span_tx = "CONTADO"
            Else
                span_tx = Microsoft.VisualBasic.Left("CREDITO, Vence: " & FechaVence, 39)
            End If
            Dim prnVentasH As String = ""


            ' Paper setting 0 uses separate lines for order/seller, affected invoice and machine
            ' serial. Any other setting packs the invoice and serial into one 39-character line.
            If SItamPapel = 0 Then
                DatosTitular_ = Microsoft.VisualBasic.Left("Pedido: " & PedNum, 19) & " "
                If vendedor.Length > 2 Then
                    DatosTitular_ &= Microsoft.VisualBasic.Left("Vend: " & vendedor, 18)
                End If

                I2 = I2 + 1
                Est = Impr_thfka.SendCmd("i" & Format(I2, "00") & Microsoft.VisualBasic.Left(DatosTitular_, N_Col))

                I2 = I2 + 1
                Est = Impr_thfka.SendCmd("i" & Format(I2, "00") & Microsoft.VisualBasic.Left("Fact. Afectada: " & nota1 & " del " & nota2, N_Col))
                I2 = I2 + 1
                Est = Impr_thfka.SendCmd("i" & Format(I2, "00") & Microsoft.VisualBasic.Left("Serial Maquina: " & serialprt1, N_Col))
            Else
                DatosTitular_ = Microsoft.VisualBasic.Left("Fact. Afec: " & nota1 & " del " & nota2 & "Serial: " & serialprt1, 39)
                I2 = I2 + 1
                Est = Impr_thfka.SendCmd("i" & Format(I2, "00") & Microsoft.VisualBasic.Left(DatosTitular_, N_Col))
            End If

            ' Header sends do not abort on their own, but an error flagged elsewhere in PFNerror
            ' stops the document before any item is sent.
            If PFNerror = True Then
                BIO_CancelTR()
                Return False
            End If
            Dim p As Integer

            ' -----------------------------------------------------------------------------------------------
            For p = 0 To _Dg.Rows.Count - 1

                ' The tax code digit comes from matching column 5 against the four DevTaxNameSTR
                ' names in order. Anything unmatched, including an empty cell, is sent as rate
                ' "0".
                If _Dg.Item(5, p).Value = DevTaxNameSTR(0) Then
                    Descr = "0"
                ElseIf _Dg.Item(5, p).Value = DevTaxNameSTR(1) Then
                    Descr = "1"
                ElseIf _Dg.Item(5, p).Value = DevTaxNameSTR(2) Then
                    Descr = "2"
                ElseIf _Dg.Item(5, p).Value = DevTaxNameSTR(3) Then
                    Descr = "3"
                Else
                    Descr = "0"
                End If

                Dim Des As Double = 0
                ' A non-numeric or empty discount cell leaves Des at 0, so no per-line discount
                ' command is sent.
                If IsNumeric(_Dg.Item(16, p).Value) Then
                    Des = CType(_Dg.Item(16, p).Value, Double)
                End If

                mPreReal = CDbl(_Dg.Item(3, p).Value)
                ' wMonto is only used on the failure path below, where it is copied into
                ' TotalWorkBs.
                wMonto = CDbl(mPreReal * CDbl(_Dg.Item(0, p).Value))

                Dim Detalle As String = _Dg.Item(2, p).Value
                ' With Fis1 set, the description is prefixed with the column 1 value and a dash,
                ' for example "A12-Gauze".
                If Fis1 = True Then
                    Detalle = _Dg.Item(1, p).Value.ToString & "-" & _Dg.Item(2, p).Value
                End If
                Dim strComand As String
                ' Rows with zero or negative quantity send no item command, but their discount and
                ' lot lines are still processed.
                If CDbl(_Dg.Item(0, p).Value) > 0 Then
                    ' The price is formatted with IdBsFormat, and both "," and "." are then
                    ' removed, so the command carries digits only whatever the culture's
                    ' separators are.
                    Dim pU As String = Replace(Replace(Format(mPreReal, IdBsFormat), ",", ""), ".", "")
                    ' A quantity of 2.5 formats as "00002.500" and becomes "00002500": five
                    ' integer and three decimal digits with no separator.
                    Dim pQt As String = Replace(Replace(Format(CDbl(_Dg.Item(0, p).Value), "00000.000"), ",", ""), ".", "")

                    ' The item command is "d", then the tax digit, price digits, quantity digits
                    ' and description, for example "d1" & pU & "00002500" & "Gauze".
                    strComand = "d" & Descr & pU & pQt & Microsoft.VisualBasic.Left(ReemP(Detalle), LimiteCaracteres)

                    ' When the send succeeds, the loop ends after one 60 ms pause. Est is not
                    ' reassigned inside the loop, so a failed send waits 15 × 60 ms = 900 ms and
                    ' then takes the abort path.
                    Dim intentosEnvio As Integer = 0
                    Est = Impr_thfka.SendCmd(strComand)
                    Do
                        Thread.Sleep(60)
                        intentosEnvio = intentosEnvio + 1
                    Loop Until Est = True Or intentosEnvio = 15
                    If intentosEnvio = 15 And Est = False Then
                        ' The failed line's amount is left in the shared TotalWorkBs before the
                        ' status read and cancel.
                        TotalWorkBs = wMonto
                        Dim MontoRestarJRD As Double = 0
                        Dim PlantillaPersonalFac As Integer = 0
                        Dim NumeroCopiasPeronalizada As Integer = 0
                        BIO_GetReadStatus()
                        BIO_CancelTR()
                        Return False
                    End If


                End If

                ' The line discount follows its item. A value of 5 formats as "05.00" and is sent
                ' as "p-0500".
                If Des > 0 Then
                    'p-
                    strComand = Format(Des, "00.00")
                    Est = Impr_thfka.SendCmd("p-" & Replace(Replace(strComand, ",", ""), ".", ""))
                    Threading.Thread.Sleep(50)
                    If Est = False Then
                        BIO_CancelTR()
                        Return False
                    End If
                End If


                Dim stxLote As String = ""
                ' A lot line is added only when both lot columns hold text, giving for example "
                ' Lote # L1-2025". Its leading space is why the length check below is > 3.
                If CStr(_Dg.Item(18, p).Value) <> "" And CStr(_Dg.Item(19, p).Value) <> "" Then
                    stxLote = " Lote # " & _Dg.Item(18, p).Value & "-" & _Dg.Item(19, p).Value
                End If
                If Val(_Dg.Item(20, p).Value) <> 0 And Val(_Dg.Item(21, p).Value) <> 0 Then
                End If

                If stxLote.Length > 3 Then
                    Est = Impr_thfka.SendCmd("@" & Microsoft.VisualBasic.Left(stxLote, LimiteCaracteres))
                End If

            Next

            ' -----------------------------------------------------------------------------------------------
            'Total
            Est = Impr_thfka.SendCmd("3") 'Total Factura

            ' The "3" total must be accepted before any global discount, surcharge or payment
            ' commands are sent.
            Thread.Sleep(50)
            If Est = False Then
                BIO_CancelTR()
                Return False
            End If
            ' The global discount and surcharge use the same four-digit encoding as the line
            ' discount, so 10 becomes "p-1000" and 2.5 becomes "p+0250".
            If prdes > 0 Then
                'p-
                Dim strComand As String = Format(prdes, "00.00")
                Est = Impr_thfka.SendCmd("p-" & Replace(Replace(strComand, ",", ""), ".", ""))
                Threading.Thread.Sleep(50)
                If Est = False Then
                    BIO_CancelTR()
                    Return False
                End If
            End If

            If prRec > 0 Then
                'p+
                Dim strComand As String = Format(prRec, "00.00")
                Est = Impr_thfka.SendCmd("p+" & Replace(Replace(strComand, ",", ""), ".", ""))
                Threading.Thread.Sleep(50)
                If Est = False Then
                    BIO_CancelTR()
                    Return False
                End If
            End If


            ' On paper setting 1, the order, payment condition and seller line is printed after
            ' the total. It is numbered with I3, which starts again at 0, so it goes out as "i01".
            If SItamPapel = 1 Then
                DatosTitular_ = "Ped: " & PedNum & " " & span_tx & " "
                If vendedor.Length > 2 Then
                    DatosTitular_ &= "Ven: " & vendedor
                End If
                I3 = I3 + 1
                Est = Impr_thfka.SendCmd("i" & Format(I3, "00") & Microsoft.VisualBasic.Left(DatosTitular_, N_Col))
            End If
            ' A footer message needs at least 3 characters. It takes the next I3 number, so it is
            ' "i02" after the setting-1 line and "i01" otherwise.
            If mensajeNuevo.Length > 2 Then I3 = I3 + 1 : Est = Impr_thfka.SendCmd("i" & Format(I3, "00") & Microsoft.VisualBasic.Left(mensajeNuevo, N_Col))

            ' Credit sales are closed with the "109" command. Cash sales go through
            ' BIO_MediosdePagos with an IGTF amount of 0.
            If Cond_pago Then
                Est = Impr_thfka.SendCmd("109") 'Totaliza la venta
                Thread.Sleep(50)
            Else
                Est = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, 0)
                Thread.Sleep(50)
            End If

            ' Success needs both the final send result and a clear shared flag. Otherwise the
            ' cancel is issued only when the read status reports True.
            If PFNerror = False And Est Then
                Return True
            Else
                If BIO_GetReadStatus() Then
                    BIO_CancelTR()
                End If
                Return False
            End If
        Catch ex As Exception
            ' Any exception shows the message, cancels, and sets PFNerror so that later checks of
            ' the shared flag also see the failure.
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", MsgBoxStyle.Critical, "Error al facturar")

            BIO_CancelTR()
            PFNerror = True
            Return False
        End Try
    End Function

    ''''''''''''''''''''''''''''''''''''''''''''''''''''-------------------ACLAS PP-9 --------------------------------------------------
    Friend Function ACLPP9_Legal(det_Pago As String, ByVal Obji As Object, ByVal MontoApagar As Double, ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, _
                                 ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String, _
                                 ByVal diri As String, ByVal tili As String, ByVal FechaEmite As String, ByVal FechaVence As String, _
                                 ByVal vendedor As String, ByVal cartaAval As String, ByVal cartafecha As String, ByVal ciipaciente As String, ByVal cpaciente As String, _
                                 ByVal chistoria As String, ByVal cintervencion As String, ByVal MontosPagados() As Double, ByVal MontosPagadosDet() As String, ByVal Mipago1 As Double, ByVal mensajeNuevo As String, _
                                 ByVal PedNum As Integer, ByVal nota1 As String, ByVal nota2 As String, ByVal NmontoIGTF As Double) As Object

        ' Obji must be a DataGridView, for the same reason as in OKI_LegNotaCr. The result is a
        ' Boolean returned as Object.
        Dim _Dg As DataGridView = Obji
        Dim wMonto As Double
        Dim mPreReal As Double
        Dim Descr As Char
        Dim Est As Boolean
        Dim I2 As Short
        Dim I3 As Short
        Dim marginal As Double
        ' This printer path allows 120-character description and comment lines, and headers use 48
        ' columns.
        Dim LimiteCaracteres As Integer = 120
        ' Prefix inserted after "G" in every item command.
        Dim faact As String = "F+"


        ' If the first status read reports True, the ports are reinitialised after 100 ms and
        ' PFNerror takes the result of the second read. If the first read is clear, PFNerror keeps
        ' whatever value it already had.
        BIO_Iniciopts()
        If BIO_GetReadStatus() Then
            PFNerror = True
            Threading.Thread.Sleep(100)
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

        ' This runs once before the header, after the port checks have passed.
        BIO_Checkflagf21()
        Threading.Thread.Sleep(20)
        Try
            Dim N_Col As Integer
            N_Col = 48
            ' Client ID and name use the dedicated "iR*" and "iS*" commands, truncated to 30 and
            ' 34 characters. They do not use I2, so numbered lines start at "i01" with the
            ' address.
            If clinti <> Nothing And cii <> Nothing Then
                Est = Impr_thfka.SendCmd("iR*" & Microsoft.VisualBasic.Left(cii, 30))
                If Est = False Then
                    BIO_CancelTR()
                    Return False
                End If
                Est = Impr_thfka.SendCmd("iS*" & Microsoft.VisualBasic.Left(clinti, 34))
                If Est = False Then
                    BIO_CancelTR()
                    Return False
                End If
                ' A name longer than 34 characters is continued from character 35 on an "i00"
                ' line.
                If clinti.Length > N_Col - 14 Then
                    Est = Impr_thfka.SendCmd("i00" & Microsoft.VisualBasic.Mid(UCase$(clinti), N_Col - 13, N_Col))
                End If
                ' The address wraps onto a second numbered line when it is longer than 48
                ' characters. Anything past 96 characters is not printed.
                If diri <> Nothing Then

                    I2 = I2 + 1
                    Est = Impr_thfka.SendCmd("i" & Format(I2, "00") & Microsoft.VisualBasic.Left(diri, N_Col))
                    If diri.Length > N_Col Then
                        I2 = I2 + 1
                        Est = Impr_thfka.SendCmd("i" & Format(I2, "00") & Microsoft.VisualBasic.Mid(diri, N_Col + 1, N_Col))
                    End If
                End If
                If tili <> Nothing Then
                    I2 = I2 + 1
                    Est = Impr_thfka.SendCmd("i" & Format(I2, "00") & Microsoft.VisualBasic.Left("Tlf: " & tili, N_Col))
                End If
            End If

            Dim D1 As String = ""
            ' The order text is cut to 19 characters plus two spaces, and the seller part to 29,
            ' so the line fits the 48 columns.
            D1 = Microsoft.VisualBasic.Left("Pedido: " & PedNum, 19) & "  "

            If vendedor.Length > 2 Then
                D1 &= Microsoft.VisualBasic.Left("Vend: " & vendedor, N_Col - 19)
            End If
            I2 = I2 + 1

            Est = Impr_thfka.SendCmd("i" & Format(I2, "00") & Microsoft.VisualBasic.Left(D1, N_Col))

            ' The guarantee-letter, patient and intervention lines each appear only when their
            ' argument is non-empty. Each takes the next I2 number.
            If cartaAval <> Nothing Then
                I2 = I2 + 1
                Est = Impr_thfka.SendCmd("i" & Format(I2, "00") & Microsoft.VisualBasic.Left("Carta Aval #: " & cartaAval.ToUpper & " De Fecha: " & cartafecha, N_Col))
            End If
            If cpaciente <> Nothing Then
                I2 = I2 + 1
                Est = Impr_thfka.SendCmd("i" & Format(I2, "00") & Microsoft.VisualBasic.Left("Paciente: " & cpaciente & " " & IDpais.ToString & " " & ciipaciente, N_Col))
            End If

            ' The intervention/history line depends on the patient ID being present, not on
            ' cintervencion or chistoria themselves.
            If ciipaciente <> Nothing Then
                I2 = I2 + 1
                Est = Impr_thfka.SendCmd("i" & Format(I2, "00") & Microsoft.VisualBasic.Left("Intervencion: " & cintervencion & " Historia: " & chistoria, N_Col))
            End If

            ' Only when fewer than nine numbered lines have been used: the order line is sent
            ' again on the next number, and the payment condition line is sent with that same
            ' number.
            If I2 < 9 Then
                I2 = I2 + 1
                Est = Impr_thfka.SendCmd("i" & Format(I2, "00") & Microsoft.VisualBasic.Left(D1, N_Col))
                If Cond_pago = True Then
                    Est = Impr_thfka.SendCmd("i" & Format(I2, "00") & Microsoft.VisualBasic.Left("VENTA A CREDITO, Vence: " & FechaVence, N_Col))
                Else
                    Est = Impr_thfka.SendCmd("i" & Format(I2, "00") & Microsoft.VisualBasic.Left("VENTA DE CONTADO", N_Col))
                End If
            End If

            ' As in OKI_LegNotaCr, header sends do not abort individually. Only the shared flag is
            ' checked here before the items.
            If PFNerror = True Then
                BIO_CancelTR()
                Return False
            End If
            Dim p As Integer

            ' -----------------------------------------------------------------------------------------------
            For p = 0 To _Dg.Rows.Count - 1

                ' The tax digit mapping is the same as in OKI_LegNotaCr: it matches
                ' DevTaxNameSTR(0..3), and anything else is sent as "0".
                If _Dg.Item(5, p).Value = DevTaxNameSTR(0) Then
                    Descr = "0"
                ElseIf _Dg.Item(5, p).Value = DevTaxNameSTR(1) Then
                    Descr = "1"
                ElseIf _Dg.Item(5, p).Value = DevTaxNameSTR(2) Then
                    Descr = "2"
                ElseIf _Dg.Item(5, p).Value = DevTaxNameSTR(3) Then
                    Descr = "3"
                Else
                    Descr = "0"
                End If

                Dim Des As Double = 0
                If IsNumeric(_Dg.Item(16, p).Value) Then
                    Des = CType(_Dg.Item(16, p).Value, Double)
                End If

                mPreReal = CDbl(_Dg.Item(3, p).Value)
                wMonto = CDbl(mPreReal * CDbl(_Dg.Item(0, p).Value))

                Dim Detalle As String = _Dg.Item(2, p).Value
                ' With Fis1 set, the code is wrapped in pipes, as in "|A12|Gauze".
                If Fis1 = True Then
                    Detalle = "|" & _Dg.Item(1, p).Value.ToString & "|" & _Dg.Item(2, p).Value
                End If

                Dim strComand As String
                If CDbl(_Dg.Item(0, p).Value) > 0 Then

                    ' Unlike the OKI encoding, price and quantity keep their decimal separator and
                    ' the fields are separated by "||". Price 12.5, quantity 2 and tax 1 give
                    ' "GF+112.50||2.000||Gauze" under a culture whose separator is ".".
                    Dim pU As String = Format(mPreReal, "0.00")
                    Dim pQt As String = Format(CDbl(_Dg.Item(0, p).Value), "0.000")
                    strComand = "G" & faact & Descr & pU & "||" & pQt & "||" & Microsoft.VisualBasic.Left(ReemP(Detalle), LimiteCaracteres)

                    ' This retry loop behaves like the one in OKI_LegNotaCr: a 60 ms pause on
                    ' success, or 900 ms followed by the abort path on failure.
                    Dim intentosEnvio As Integer = 0
                    Est = Impr_thfka.SendCmd(strComand)
                    Do
                        Thread.Sleep(60)
                        intentosEnvio = intentosEnvio + 1
                    Loop Until Est = True Or intentosEnvio = 15
                    If intentosEnvio = 15 And Est = False Then
                        TotalWorkBs = wMonto
                        Dim MontoRestarJRD As Double = 0
                        Dim PlantillaPersonalFac As Integer = 0
                        Dim NumeroCopiasPeronalizada As Integer = 0
                        BIO_GetReadStatus()
                        BIO_CancelTR()
                        Return False
                    End If
                Else
                    ' Rows with zero or negative quantity are printed as a plain "@" comment line
                    ' instead of an item, and no result check follows.
                    Est = Impr_thfka.SendCmd("@" & Microsoft.VisualBasic.Left(Detalle, LimiteCaracteres))
                End If

                ' Line discounts keep their decimal point on this printer, so 5 is sent as
                ' "GP-*5.00".
                If Des > 0 Then
                    'p-
                    strComand = Format(Des, "0.00")
                    Est = Impr_thfka.SendCmd("GP-*" & strComand)
                    Threading.Thread.Sleep(50)
                    If Est = False Then
                        BIO_CancelTR()
                        Return False
                    End If
                End If


                ' With Fis3 set, a description longer than 120 characters continues on a second
                ' comment line with characters 121 to 240.
                If Fis3 And Detalle.Length > LimiteCaracteres Then
                    Est = Impr_thfka.SendCmd("@" & Microsoft.VisualBasic.Mid(Detalle, LimiteCaracteres + 1, LimiteCaracteres))
                End If

                'Insertar Lote
                If CStr(_Dg.Item(18, p).Value) <> "" And CStr(_Dg.Item(19, p).Value) <> "" Then
                    ' A lot line is added only when both lot columns are non-empty, for example
                    ' "Lote # L1-2025".
                    Dim salLote As String = "Lote # " & _Dg.Item(18, p).Value & "-" & _Dg.Item(19, p).Value
                    Est = Impr_thfka.SendCmd("@" & Microsoft.VisualBasic.Left(salLote, LimiteCaracteres))
                End If
                ' With Fis2 set, a non-empty column 7 is printed as a guarantee comment under the
                ' item.
                If Fis2 And _Dg.Item(7, p).Value <> Nothing Then Est = Impr_thfka.SendCmd("@ Garantia: " & Microsoft.VisualBasic.Left(_Dg.Item(7, p).Value, LimiteCaracteres))

                'Seriales
                If Trim(_Dg.Item(10, p).Value) <> Nothing And PREPARAsERIAL = False Then
                    ' Serials in column 10 are separated by "#", and the loop stops before the
                    ' last element. "A1#B2#" splits into "A1", "B2" and "", so two S/N lines are
                    ' printed with a 20 ms pause after each.
                    Dim Ss As String() = Split(_Dg.Item(10, p).Value, "#")
                    Dim t As Integer
                    For t = LBound(Ss) To UBound(Ss) - 1
                        Est = Impr_thfka.SendCmd("@" & Microsoft.VisualBasic.Left("S/N: " & Ss(t), LimiteCaracteres))
                        Threading.Thread.Sleep(20)
                    Next
                End If
            Next
            ' The "3" total must succeed before the barcode, global adjustments and payment are
            ' sent.
            Est = Impr_thfka.SendCmd("3") 'Total Factura
            Threading.Thread.Sleep(50)
            If Est = False Then
                BIO_CancelTR()
                Return False
            End If
            ' The barcode command is sent only when both Fis5 and SIcodigobarra are set, and only
            ' if BIO_CodigoBarra returns a non-empty command for the order number.
            If Fis5 Then
                If SIcodigobarra Then
                    Dim Nped As String = BIO_CodigoBarra(PedNum, "y")
                    If Nped <> "" Then
                        Est = Impr_thfka.SendCmd(Nped)
                    End If
                End If
            End If

            ' Global discount and surcharge use the "GP-*" and "GP+*" forms with the decimal kept,
            ' so 10 is sent as "GP-*10.00".
            If prdes > 0 Then
                'p-
                Dim strComand As String = Format(prdes, "0.00")
                Est = Impr_thfka.SendCmd("GP-*" & strComand)
                Threading.Thread.Sleep(50)
                If Est = False Then
                    BIO_CancelTR()
                    Return False
                End If
            End If

            If prRec > 0 Then
                'p+
                Dim strComand As String = Format(prRec, "0.00")
                Est = Impr_thfka.SendCmd("GP+*" & strComand)
                Threading.Thread.Sleep(50)
                If Est = False Then
                    BIO_CancelTR()
                    Return False
                End If
            End If
            ' The footer message is numbered by I3, which is still 0 here, so it is sent as "i01".
            ' Messages of 2 characters or fewer are skipped.
            If mensajeNuevo.Length > 2 Then I3 = I3 + 1 : Est = Impr_thfka.SendCmd("i" & Format(I3, "00") & Microsoft.VisualBasic.Left(mensajeNuevo, N_Col))
            ' A credit sale with an IGTF amount still goes through BIO_MediosdePagos, so that the
            ' amount reaches the payment step. A credit sale without one is closed with "109", and
            ' a cash sale always uses the payment routine.
            If Cond_pago Then
                If NmontoIGTF > 0 Then
                    Est = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, NmontoIGTF)
                    Thread.Sleep(50)
                Else
                    Est = Impr_thfka.SendCmd("109") 'Totaliza la venta
                    Thread.Sleep(50)
                End If
            Else
                Est = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, NmontoIGTF)
                Thread.Sleep(50)
            End If
            ' A failed payment or totalising send is stored in the shared flag, which decides the
            ' result below.
            If Not Est Then PFNerror = True

            ' The "199" command is sent only when VlFlag50 equals 1. Its result does not affect
            ' the value returned.
            If VlFlag50 = 1 Then
                Est = Impr_thfka.SendCmd("199") 'Cerrar Documento
            End If

            ' The result depends only on PFNerror. On failure, the cancel is issued only when the
            ' read status reports True.
            If PFNerror = False Then
                Return True
            Else
                If BIO_GetReadStatus() Then
                    BIO_CancelTR()
                End If
                Return False
            End If

        Catch ex As Exception
            ' Any exception inside the Try shows the message, cancels, and leaves PFNerror set for
            ' callers that check it.
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", MsgBoxStyle.Critical, "Error al facturar")

            BIO_CancelTR()
            PFNerror = True
            Return False
        End Try

    End Function

End Class
