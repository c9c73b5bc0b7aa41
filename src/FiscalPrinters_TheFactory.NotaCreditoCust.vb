' Prints a credit note on a fiscal printer by sending text commands one at a time through
' Impr_thfka.SendCmd, using customer fields and the rows of a DataGridView. The order is fixed: a
' printer status check, then numbered "i" header lines, then one "d" item command per row with "@"
' text lines after it, then "3", an optional barcode, discount and surcharge percentages, a
' closing message and finally the payment. Each checked failure calls BIO_CancelTR and returns
' False. The shared PFNerror flag is read before and after printing and is set when an exception
' occurs.
Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient
Imports System.Math
Imports System.Threading

Imports System.Drawing.Printing
Imports it.custom.printer.api.android


Imports PrtFiscal_DevPrSeInst.PrFiscal.Classes
Imports PrtFiscal_DevPrSeInst.PrFiscal.Enums
Imports PrtFiscal_DevPrSeInst.PrFiscal.Interfaces


Partial Public Class FiscalPrinters_TheFactory

    Friend Function CUST_LegNotaCr(det_Pago As String, Obji As Object, MontoApagar As Double, prdes As Double, Tot_Desc As Double, prRec As Double, Tot_Recargo As Double _
                                 , Cond_pago As Boolean, clinti As String, cii As String, diri As String, tili As String, FechaEmite As String, FechaVence As String, vendedor As String, cartaAval As String _
                                 , cartafecha As String, ciipaciente As String, cpaciente As String, chistoria As String, cintervencion As String, MontosPagados() As Double, MontosPagadosDet() As String _
                                 , Mipago1 As Double, mensajeNuevo As String, PedNum As Integer, nota1 As String, nota2 As String, serialprt1 As String) As Boolean

        ' Obji must be a DataGridView, otherwise this cast throws. Item columns used: 0 quantity,
        ' 1 code, 2 description, 3 unit price, 5 tax name, 7 warranty, 10 serials, 16 extra
        ' percent, 18 and 19 lot.
        Dim Objid As DataGridView = CType(Obji, DataGridView)
        Dim st As Boolean, Total As Double, Cantidad As Double, TaxRate As Double, CostGs As Double, CostBs As Double, Disc As Double
        Dim N As Integer, pos As Integer, DetPago As String = "", cadena As String = "", CantVtasEx As Integer = 30


        Dim dctoDet As String = "l"
        Dim fiscalNumber As Short = 0, fiscal1 As Short = 0
        Dim lencuto As Integer = 120, lencutoAdi As Integer = 56


        ' A True status result is treated as an error, so the document is cancelled before any
        ' command is sent.
        If BIO_GetReadStatus() Then PFNerror = True

        BIO_Checkflagf21()

        Thread.Sleep(100)

        If PFNerror Then
            BIO_CancelTR()
            Return False
        End If

        Try

            'Cabecera-----------------------------------------------------------------------------

            If clinti <> Nothing And cii <> Nothing Then
                fiscal1 += 1
                ' fiscal1 numbers the header lines as i01, i02 and so on, so every added line must
                ' increment it first. This first line joins IDpais and cii and cuts the result to
                ' 30 characters.
                st = Impr_thfka.SendCmd("i" & Format(fiscal1, "00") & Left(IDpais.ToString & " " & cii, CantVtasEx))
                If Not (st) Then
                    BIO_CancelTR()
                    Return False
                End If

                fiscal1 += 1
                ' "CLIENTE: " takes 9 characters, so at most 47 characters of the name fit into
                ' the 56-character line.
                st = Impr_thfka.SendCmd("i" & Format(fiscal1, "00") & Left("CLIENTE: " & Left(UCase(clinti), lencutoAdi - 9), lencutoAdi))
                If Not (st) Then
                    BIO_CancelTR()
                    Return False
                End If

                If clinti.Length > (lencutoAdi - 9) Then
                    fiscal1 += 1
                    ' Prints the rest of a long name starting at character 48. For example, a
                    ' 60-character name puts its last 13 characters on this line.
                    st = Impr_thfka.SendCmd("i" & Format(fiscal1, "00") & Mid(UCase(clinti), (lencutoAdi - 9) + 1, lencutoAdi))
                End If

                If diri <> Nothing Then
                    fiscal1 += 1
                    st = Impr_thfka.SendCmd("i" & Format(fiscal1, "00") & Left(diri, lencutoAdi))
                    If diri.Length > lencutoAdi Then
                        fiscal1 += 1
                        st = Impr_thfka.SendCmd("i" & Format(fiscal1, "00") & Mid(diri, lencutoAdi + 1, lencutoAdi))
                    End If
                End If
                If tili <> Nothing Then
                    fiscal1 += 1
                    st = Impr_thfka.SendCmd("i" & Format(fiscal1, "00") & Left("Tlf: " & tili, lencutoAdi))
                End If
            End If

            fiscal1 += 1
            st = Impr_thfka.SendCmd("i" & Format(fiscal1, "00") & Left("Factura Afec: " & nota1 & " - Fecha " & nota2, lencutoAdi))

            fiscal1 += 1
            st = Impr_thfka.SendCmd("i" & Format(fiscal1, "00") & Left("Impresora: " & serialprt1, lencutoAdi))

            If PFNerror Then
                BIO_CancelTR()
                Return False
            End If

            ' Each row adds one item or text line, followed by its optional extra lines.
            For pos = 0 To Objid.Rows.Count - 1
                Dim wAlicuota As String = ""


                ' The tax name in column 5 selects the digit 0 to 3 from the matching
                ' DevTaxNameSTR entry. A name that matches none of them gets "0".
                If Objid.Item(5, pos).Value = DevTaxNameSTR(0) Then
                    wAlicuota = "0"
                ElseIf Objid.Item(5, pos).Value = DevTaxNameSTR(1) Then
                    wAlicuota = "1"
                ElseIf Objid.Item(5, pos).Value = DevTaxNameSTR(2) Then
                    wAlicuota = "2"
                ElseIf Objid.Item(5, pos).Value = DevTaxNameSTR(3) Then
                    wAlicuota = "3"
                Else
                    wAlicuota = "0"
                End If

                Dim iTAX As Double = 0
                If IsNumeric(Objid.Item(16, pos).Value) Then
                    iTAX = Objid.Item(16, pos).Value

                End If

                CostGs = CDbl(Objid.Item(3, pos).Value)
                Total = CostGs * CDbl(Objid.Item(0, pos).Value)
                Dim DesmePR As String = Objid.Item(2, pos).Value

                If Fis1 Then
                    DesmePR = Objid.Item(1, pos).Value.ToString & "-" & Objid.Item(2, pos).Value
                End If


                ' A row with zero or negative quantity is printed only as a text line and is not
                ' sold as an item.
                If CDbl(Objid.Item(0, pos).Value) <= 0 Then
                    st = Impr_thfka.SendCmd("@" & Left(DesmePR, lencuto))
                Else

                    Dim TamPr As String

                    TamPr = Replace(Replace(Format(CostGs, IdBsFormat), ",", ""), ".", "")
                    ' Separators are removed to give fixed-width digits. For example, quantity 2
                    ' formats as "00002.000" and is sent as "00002000".
                    Dim TamCant = Replace(Replace(Format(CDbl(Objid.Item(0, pos).Value), "00000.000"), ",", ""), ".", "")

                    Dim CadeN As String = "d" & wAlicuota & TamPr & TamCant & Left(ReemP(DesmePR), lencuto)
                    Dim IVASint As Integer = 0

                    ' The command is sent only once, and the loop just waits. It pauses 60 ms once
                    ' if the send succeeded, or 15 times (about 900 ms) before the failure branch
                    ' below.
                    st = Impr_thfka.SendCmd(CadeN)
                    Do
                        Thread.Sleep(60)
                        IVASint += 1
                    Loop Until st = True Or IVASint = 15
                    If IVASint = 15 And st = False Then
                        ' The line total is stored in TotalWorkBs before the document is
                        ' cancelled.
                        TotalWorkBs = Total
                        Dim estado As Boolean
                        estado = BIO_GetReadStatus()
                        BIO_CancelTR()
                        Return False

                    End If
                End If

                If iTAX > 0 Then
                    ' Both separators are removed. In a comma-decimal culture, 5 becomes "05,00" and
                    ' is sent as "0500".
                    Dim IGTAX As String = Format(iTAX, "00.00")
                    st = Impr_thfka.SendCmd("p-" & Replace(Replace(IGTAX, ",", ""), ".", ""))
                    Thread.Sleep(50)
                    If Not (st) Then
                        BIO_CancelTR()
                        Return False
                    End If
                End If

                ' With Fis3 set, characters 121 to 240 of a long description go on an extra text
                ' line.
                If Fis3 And DesmePR.Length > lencuto Then
                    st = Impr_thfka.SendCmd("@" & Mid(DesmePR, lencuto + 1, lencuto))
                End If
                Dim loteSerial As String = ""
                ' A lot line is printed only when both column 18 and column 19 are non-empty.
                If CStr(Objid.Item(18, pos).Value) <> "" And CStr(Objid.Item(19, pos).Value) <> "" Then
                    loteSerial = " Lote # " & Objid.Item(18, pos).Value & "-" & Objid.Item(19, pos).Value
                End If

                If Val(Objid.Item(20, pos).Value) <> 0 And Val(Objid.Item(21, pos).Value) <> 0 Then
                End If
                If loteSerial.Length > 3 Then
                    st = Impr_thfka.SendCmd("@" & Left(loteSerial, lencuto))
                End If

                If Fis2 And Objid.Item(7, pos).Value <> Nothing Then
                    st = Impr_thfka.SendCmd("@ Garantia: " & Left(Objid.Item(7, pos).Value, lencuto))
                End If

                If Trim(Objid.Item(10, pos).Value) <> Nothing And PREPARAsERIAL = False Then
                    Dim linestx() As String
                    Dim Vline As Integer
                    ' The serials are '#'-separated. The loop stops before the last element, so
                    ' "A#B#" prints A and B, and any text after the final '#' is not printed.
                    linestx = Split(Objid.Item(10, pos).Value, "#")
                    For Vline = LBound(linestx) To UBound(linestx) - 1
                        st = Impr_thfka.SendCmd("@" & Left("S/N: " & linestx(Vline), lencuto))
                    Next
                End If


            Next

            ' "3" is sent after all items and before the barcode, discount and surcharge.
            st = Impr_thfka.SendCmd("3")

            Thread.Sleep(50)
            If Not (st) Then
                BIO_CancelTR()
                Return False
            End If

            If Fis5 Then
                If SIcodigobarra = True Then
                    Dim codigo As String = BIO_CodigoBarra(PedNum, "y")
                    If codigo <> "" Then
                        st = Impr_thfka.SendCmd(codigo)
                    End If
                End If
            End If

            '''''''''''''Descuento
            If prdes > 0 Then
                ' Same encoding as the item percentage: 10 formats as "10.00" and is sent as
                ' "p-1000". The surcharge below uses "p+".
                Dim Descu As String = Format(prdes, "00.00")
                st = Impr_thfka.SendCmd("p-" & Replace(Replace(Descu, ",", ""), ".", ""))
                Thread.Sleep(50)
                If Not (st) Then
                    BIO_CancelTR()
                    Return False
                End If
            End If

            If prRec > 0 Then
                Dim recar As String = Format(prRec, "00.00")
                st = Impr_thfka.SendCmd("p+" & Replace(Replace(recar, ",", ""), ".", ""))
                Thread.Sleep(50)
                If Not (st) Then
                    BIO_CancelTR()
                    Return False
                End If

            End If

            If mensajeNuevo.Length > 2 Then
                fiscalNumber += 1
                ' This line uses its own counter, fiscalNumber, which starts at 0, so it is always
                ' sent as i01.
                st = Impr_thfka.SendCmd("i" & Format(fiscalNumber, "00") & Left(mensajeNuevo, lencutoAdi))
            End If

            If Cond_pago Then
                ' With Cond_pago set, the fixed command "109" replaces the detailed payment sent
                ' by BIO_MediosdePagos.
                st = Impr_thfka.SendCmd("109")
                Thread.Sleep(50)

            Else
                st = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, 0)
                Thread.Sleep(50)
            End If


            ' The result depends on PFNerror and on the payment or closing command (st); earlier
            ' unchecked sends do not decide it.
            If Not (PFNerror) And st Then
                Return True
            Else
                ' A failed result cancels only when the status check returns True.
                If BIO_GetReadStatus() Then BIO_CancelTR()
                Return False
            End If
        Catch ex As Exception
            ' Any exception shows an error box, cancels the document and sets PFNerror, so later
            ' calls also see the failure.
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", vbCritical, "Error al facturar")
            BIO_CancelTR()
            PFNerror = True
            Return False
        End Try

    End Function


End Class
