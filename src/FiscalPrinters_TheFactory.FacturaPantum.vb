' Prints a legal fiscal invoice by sending a sequence of text commands through the TfhkaCommon
' driver, built from a DataGridView of items plus buyer, patient, order and payment data.
' Pantum_Legal first checks the port status and reopens it once if needed. It then sends the buyer
' header lines, one item command per grid row with optional adjustment, lot, warranty and serial
' lines, the command "3", a global discount or surcharge, numbered footer lines and finally the
' payment. Each abort path calls BIO_CancelTR and returns False, and the shared PFNerror flag
' carries error state between the port helpers, the payment step and the final result. Option
' Strict Off is what lets untyped grid cells be compared with strings and converted implicitly.
Option Strict Off
Option Explicit On

Imports System.Drawing.Printing

Imports System.Drawing.Image
Imports iTextSharp
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports System.Net.Mail
Imports System.Math
Imports System.Convert
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D

Imports ZXing.QrCode

Imports System.Threading
Imports System.Windows.Forms
Imports ZXing
Imports ZXing.Common

Imports System.Net.WebRequestMethods


Partial Public Class FiscalPrinters_TheFactory
    '================Pantum=====================
    Friend Function Pantum_Legal(det_Pago As String, Obji As Object, MontoApagar As Double, prdes As Double, Tot_Desc As Double, prRec As Double, Tot_Recargo As Double, Cond_pago As Boolean, clinti As String, cii As String, diri As String, tili As String, FechaEmite As String, FechaVence As String, vendedor As String, cartaAval As String, cartafecha As String, ciipaciente As String, cpaciente As String, chistoria As String, cintervencion As String, MontosPagados() As Double, MontosPagadosDet() As String, Mipago1 As Double, mensajeNuevo As String, PedNum As Integer, nota1 As String, nota2 As String, NmontoIGTF As Double) As Object

        ' va numbers the header lines sent with prefix "i" (Chr(105)). It starts at 0, so the
        ' first address line goes out as "i01", while the name continuation line uses a fixed
        ' "00".
        Dim va As Short
        ' vb numbers the footer lines independently of va, so the first footer line is again
        ' "i01".
        Dim vb As Short

        Dim objGrid As DataGridView
        ' The caller must pass a DataGridView; this late-bound assignment throws before the Try if
        ' Obji is another type, so the exception reaches the caller.
        objGrid = Obji

        Dim totlinea As Double
        Dim preciolinea As Double

        Dim st_Impr_fiscal As Boolean

        Dim MaxPos1 As Integer
        Dim TipoLinea As String

        ' MaxPos1 limits item and "@" comment text to 127 characters; MaxPos (40) below limits
        ' header and footer lines.
        MaxPos1 = 127

        TipoLinea = "F+"

        BIO_Iniciopts()

        ' One retry: if the status read reports true, wait 100 ms, force the ports open again and
        ' read once more; only a second true keeps PFNerror set.
        If BIO_GetReadStatus() = True Then
            PFNerror = True
            System.Threading.Thread.Sleep(100)
            BIO_IniciarPuertosInForze()

            If BIO_GetReadStatus() = True Then
                PFNerror = True
            Else : PFNerror = False
            End If
        End If

        ' If the first status read returns False, PFNerror is not assigned above, so the value
        ' left by earlier calls decides whether printing proceeds.
        If PFNerror = True Then
            BIO_CancelTR()
            Pantum_Legal = False
            Exit Function
        End If


        BIO_Checkflagf21()
        System.Threading.Thread.Sleep(20)

        Try

            Dim MaxPos As Integer
            MaxPos = 40
            ' DATOS DEL CLIENTE*******************************************************
            If Not clinti = Nothing And Not cii = Nothing Then
                ' The buyer ID goes out as "iR*" with at most 30 characters and the name as "iS*"
                ' with 27 (MaxPos - 13); a rejection of either cancels the transaction and returns
                ' False.
                st_Impr_fiscal = CType(Impr_thfka, TfhkaNet.IF.TfhkaCommon).SendCmd("iR*" & Microsoft.VisualBasic.Left(cii, 30)) 'DATO DEL COMPRADOR         
                If Not st_Impr_fiscal Then
                    BIO_CancelTR()
                    Pantum_Legal = False
                    Exit Function
                End If

                st_Impr_fiscal = CType(Impr_thfka, TfhkaNet.IF.TfhkaCommon).SendCmd("iS*" & Microsoft.VisualBasic.Left(clinti, MaxPos - 13))
                If Not st_Impr_fiscal Then
                    BIO_CancelTR()
                    Pantum_Legal = False
                    Exit Function
                End If
                ' Names over 27 characters continue on line "i00" with characters 28 onward in
                ' upper case, up to 40 more; e.g. a 35-character name sends characters 28–35.
                ' Results of this and the following address and phone lines are not checked, so a
                ' failure there does not stop the invoice.
                If clinti.Length > MaxPos - 13 Then
                    st_Impr_fiscal = CType(Impr_thfka, TfhkaNet.IF.TfhkaCommon).SendCmd("i" & "00" & Microsoft.VisualBasic.Mid(Microsoft.VisualBasic.UCase(clinti), MaxPos - 13 + 1, MaxPos))
                End If
                If Not diri = Nothing Then
                    va = va + 1
                    st_Impr_fiscal = CType(Impr_thfka, TfhkaNet.IF.TfhkaCommon).SendCmd(Chr(105) + Microsoft.VisualBasic.Format(va, "00") + Microsoft.VisualBasic.Left(diri, MaxPos))

                    ' An address longer than 40 characters takes a second numbered line with
                    ' characters 41–80; anything beyond is dropped.
                    If diri.Length > MaxPos Then
                        va = va + 1
                        st_Impr_fiscal = CType(Impr_thfka, TfhkaNet.IF.TfhkaCommon).SendCmd(Chr(105) + Microsoft.VisualBasic.Format(va, "00") + Microsoft.VisualBasic.Mid(diri, MaxPos + 1, MaxPos))
                    End If
                End If

                If Not tili = Nothing Then
                    va = va + 1
                    st_Impr_fiscal = CType(Impr_thfka, TfhkaNet.IF.TfhkaCommon).SendCmd(Chr(105) + Microsoft.VisualBasic.Format(va, "00") + Microsoft.VisualBasic.Left("Tlf: " + tili, MaxPos))

                End If
            End If

            ' Fin Datos del Comprador******************************************************
            If Not cpaciente = Nothing Then
                ' The patient line is sent whether or not buyer data was given, continuing the va
                ' numbering, so it is "i01" when no address or phone line came before it.
                va = va + 1
                st_Impr_fiscal = CType(Impr_thfka, TfhkaNet.IF.TfhkaCommon).SendCmd(Chr(105) + Microsoft.VisualBasic.Format(va, "00") + Microsoft.VisualBasic.Left("Paciente: " & cpaciente & " " & IDpais.ToString & " " & ciipaciente, MaxPos))

            End If

            If PFNerror = True Then
                BIO_CancelTR()
                Pantum_Legal = False
                Exit Function
            End If


            Dim j As Integer

            For j = 0 To objGrid.Rows.Count - 1
                Dim CodTipoIVA As Char
                ' Column 5 holds the tax name; matching it against DevTaxNameSTR(0..3) gives the
                ' one-digit rate code, and any unmatched name falls back to "0".
                If objGrid.Item(5, j).Value = DevTaxNameSTR(0) Then
                    CodTipoIVA = "0"c
                ElseIf objGrid.Item(5, j).Value = DevTaxNameSTR(1) Then
                    CodTipoIVA = "1"c
                ElseIf objGrid.Item(5, j).Value = DevTaxNameSTR(2) Then
                    CodTipoIVA = "2"c
                ElseIf objGrid.Item(5, j).Value = DevTaxNameSTR(3) Then
                    CodTipoIVA = "3"c
                Else : CodTipoIVA = "0"c
                End If

                preciolinea = 0
                ' Column 16 is an optional per-line amount; empty or non-numeric cells leave it at
                ' 0, which skips the "GP-*" step below.
                If IsNumeric(objGrid.Item(16, j).Value) = True Then
                    preciolinea = objGrid.Item(16, j).Value
                End If

                Dim Cprice As Double
                Cprice = CDbl(objGrid.Item(3, j).Value)

                ' totlinea (price from column 3 × quantity from column 0) is only used to set
                ' TotalWorkBs when the item is rejected.
                totlinea = Cprice * CDbl(objGrid.Item(0, j).Value)


                Dim CDesc As String
                CDesc = objGrid.Item(2, j).Value

                ' With Fis1 the code from column 1 is placed before the description as
                ' "|code|description".
                If Fis1 = True Then
                    CDesc = "|" & objGrid.Item(1, j).Value.ToString & "|" & objGrid.Item(2, j).Value

                End If


                ' A zero or negative quantity is not sold; the description prints as a plain "@"
                ' (Chr(64)) comment line instead.
                If CDbl(objGrid.Item(0, j).Value) <= 0 Then
                    st_Impr_fiscal = CType(Impr_thfka, TfhkaNet.IF.TfhkaCommon).SendCmd(Chr(64) + Microsoft.VisualBasic.Left(CDesc, MaxPos1))
                Else


                    Dim PriceFis1, PriceFis2, PriceFis3 As String

                    PriceFis1 = Format(Cprice, "0.00")
                    PriceFis2 = Format(CDbl(objGrid.Item(0, j).Value), "0.000")

                    ' E.g. price 12.5, quantity 2, rate code "1" and description "ABC" give
                    ' "GF+112.50||2.000||ABC"; ReemP is applied to the description before it is
                    ' cut to 127 characters.
                    PriceFis3 = "G" + TipoLinea + CodTipoIVA + PriceFis1 + "||" + PriceFis2 + "||" + Microsoft.VisualBasic.Left(ReemP(CDesc), MaxPos1)

                    Dim i As Integer
                    i = 0

                    st_Impr_fiscal = CType(Impr_thfka, TfhkaNet.IF.TfhkaCommon).SendCmd(PriceFis3)

                    ' The loop does not resend or change st_Impr_fiscal: an accepted item waits 60
                    ' ms once, a rejected one waits 15 × 60 ms = 900 ms and then aborts.
                    Do
                        System.Threading.Thread.Sleep(60)
                        i += 1
                    Loop Until st_Impr_fiscal = True Or i = 15

                    If i = 15 And st_Impr_fiscal = False Then

                        ' On a rejected item the line total is left in TotalWorkBs, the status is
                        ' read, the transaction cancelled and PFNerror set before returning False.
                        TotalWorkBs = totlinea
                        BIO_GetReadStatus()
                        BIO_CancelTR()
                        PFNerror = True
                        Pantum_Legal = False
                        Exit Function

                    End If


                End If
                '============================ Recargo Linea ============================                                        
                If preciolinea > 0 Then

                    Dim newRecarg As String

                    newRecarg = Format(preciolinea, "0.00")

                    ' Sent right after the item command, so the column 16 amount follows that item
                    ' in the command stream; a rejection aborts the whole invoice.
                    st_Impr_fiscal = CType(Impr_thfka, TfhkaNet.IF.TfhkaCommon).SendCmd("GP-*" + newRecarg)
                    System.Threading.Thread.Sleep(50)
                    If Not st_Impr_fiscal Then
                        BIO_CancelTR()
                        Pantum_Legal = False
                        Exit Function
                    End If
                End If
                '============================End Recargo LIn ============================                         

                If Fis3 And CDesc.Length > MaxPos1 Then

                    st_Impr_fiscal = CType(Impr_thfka, TfhkaNet.IF.TfhkaCommon).SendCmd(Chr(64) + Microsoft.VisualBasic.Mid(CDesc, MaxPos1 + 1, MaxPos1))

                End If


                ' IMPRIME LOTE Y TAMAÑO EN EL RECIBO
                If Not CStr(objGrid.Item(18, j).Value) = "" _
                   And Not CStr(objGrid.Item(19, j).Value) = "" Then

                    Dim LoteTamaño As String
                    LoteTamaño = "Lote # " & objGrid.Item(18, j).Value & "-" & objGrid.Item(19, j).Value
                    st_Impr_fiscal = CType(Impr_thfka, TfhkaNet.IF.TfhkaCommon).SendCmd(Chr(64) + Microsoft.VisualBasic.Left(LoteTamaño, MaxPos1))

                End If

                If Fis2 = True And objGrid.Item(7, j).Value <> Nothing Then
                    st_Impr_fiscal = CType(Impr_thfka, TfhkaNet.IF.TfhkaCommon).SendCmd("@ Garantia: " + Microsoft.VisualBasic.Left(objGrid.Item(7, j).Value, MaxPos1))
                End If
                ' Serials in column 10 are split on "#", and the loop stops one short of the last
                ' piece, so "A1#B2#" prints A1 and B2 while "A1#B2" prints only A1. PREPARAsERIAL
                ' set to True suppresses these lines.
                If Microsoft.VisualBasic.Trim(objGrid.Item(10, j).Value) <> Nothing And PREPARAsERIAL = False Then

                    Dim Mserial As String()
                    Mserial = Split(objGrid.Item(10, j).Value, "#")
                    Dim i As Integer
                    For i = LBound(Mserial) To UBound(Mserial) - 1
                        st_Impr_fiscal = CType(Impr_thfka, TfhkaNet.IF.TfhkaCommon).SendCmd(Chr(64) + Microsoft.VisualBasic.Left("S/N: " & Mserial(i), MaxPos1))
                        System.Threading.Thread.Sleep(20)
                    Next i
                End If

            Next

            ' The inner cartaAval test always holds here; the patient, ID/history and intervention
            ' lines in this block print only when an aval letter is given, each cut to 40
            ' characters.
            If Not cartaAval = Nothing Then
                st_Impr_fiscal = CType(Impr_thfka, TfhkaNet.IF.TfhkaCommon).SendCmd("@--------- DATOS IMPORTANTES --------- ")
                If Not cartaAval = Nothing Then
                    st_Impr_fiscal = CType(Impr_thfka, TfhkaNet.IF.TfhkaCommon).SendCmd(Chr(64) + Microsoft.VisualBasic.Left("C. Aval # " & cartaAval.ToUpper & " Del " & cartafecha, MaxPos))
                End If
                If Not cpaciente = Nothing Then
                    st_Impr_fiscal = CType(Impr_thfka, TfhkaNet.IF.TfhkaCommon).SendCmd(Chr(64) + Microsoft.VisualBasic.Left("Paciente: " & cpaciente, MaxPos))
                End If
                If Not ciipaciente = Nothing Then
                    st_Impr_fiscal = CType(Impr_thfka, TfhkaNet.IF.TfhkaCommon).SendCmd(Chr(64) + Microsoft.VisualBasic.Left(IDpais.ToString + ": " & ciipaciente & " Hist # " & chistoria, MaxPos))
                End If

                If Not cintervencion = Nothing Then
                    st_Impr_fiscal = CType(Impr_thfka, TfhkaNet.IF.TfhkaCommon).SendCmd(Chr(64) + Microsoft.VisualBasic.Left("Interv:: " & cintervencion, MaxPos))
                End If

            End If

            ' The "3" command is sent after all item and comment lines and before the barcode,
            ' discount and surcharge; a rejection cancels the invoice.
            st_Impr_fiscal = CType(Impr_thfka, TfhkaNet.IF.TfhkaCommon).SendCmd("3")
            System.Threading.Thread.Sleep(50)
            If Not st_Impr_fiscal Then
                BIO_CancelTR()
                Pantum_Legal = False
                Exit Function
            End If

            '**********************inicio de codigo de barras en ancho documento************
            If Fis5 = True Then 'validar si manda codigo de barra

                If SIcodigobarra Then
                    Dim CodigoBarra As String
                    ' The barcode command comes from BIO_CodigoBarra for this order number; an
                    ' empty result sends nothing.
                    CodigoBarra = BIO_CodigoBarra(PedNum, "y")
                    If CodigoBarra <> "" Then
                        st_Impr_fiscal = CType(Impr_thfka, TfhkaNet.IF.TfhkaCommon).SendCmd(CodigoBarra)
                    End If
                End If

            End If

            '**********************fin de codigo de barras en ancho documento***************

            '============================ Descuento ============================ 
            If prdes > 0 Then
                Dim Newdescuento As String
                Newdescuento = Format(prdes, "0.00")

                ' prdes is sent with two decimals, e.g. 5 becomes "GP-*5.00"; the prRec surcharge
                ' below uses "GP+*" the same way. Both abort on rejection.
                st_Impr_fiscal = CType(Impr_thfka, TfhkaNet.IF.TfhkaCommon).SendCmd("GP-*" + Newdescuento)
                System.Threading.Thread.Sleep(50)
                If Not st_Impr_fiscal Then
                    BIO_CancelTR()
                    Pantum_Legal = False
                    Exit Function
                End If
            End If
            '============================End Descuento ============================                        


            '============================ Recargo============================                                        
            If prRec > 0 Then

                Dim newRecargo As String
                newRecargo = Format(prRec, "0.00")

                st_Impr_fiscal = CType(Impr_thfka, TfhkaNet.IF.TfhkaCommon).SendCmd("GP+*" & newRecargo)
                System.Threading.Thread.Sleep(50)
                If Not st_Impr_fiscal Then
                    BIO_CancelTR()
                    Pantum_Legal = False
                    Exit Function
                End If
            End If
            '============================End Recargo ============================                         
            Dim Cond_txt, NumeroPed As String

            Cond_txt = "CONTADO"
            If Cond_pago = True Then
                ' For credit the text is cut to 40 characters here and the whole "Pedido:" line
                ' again to 40 when sent; e.g. order 1532 paid cash gives "i01Pedido: 1532 CONTADO
                ' ".
                Cond_txt = Microsoft.VisualBasic.Left("CREDITO, " & "Vence: " & FechaVence, MaxPos)
            End If

            NumeroPed = ""
            NumeroPed = "Pedido: " & PedNum & " " & Cond_txt & " "

            vb = vb + 1

            st_Impr_fiscal = CType(Impr_thfka, TfhkaNet.IF.TfhkaCommon).SendCmd(Chr(105) + Microsoft.VisualBasic.Format(vb, "00") + Microsoft.VisualBasic.Left(NumeroPed, MaxPos))

            ' Vendor names and messages of two characters or fewer are skipped; a null vendedor or
            ' mensajeNuevo throws on .Length and cancels the invoice through the Catch.
            If vendedor.Length > 2 Then
                vb = vb + 1
                st_Impr_fiscal = CType(Impr_thfka, TfhkaNet.IF.TfhkaCommon).SendCmd(Chr(105) + Microsoft.VisualBasic.Format(vb, "00") + Microsoft.VisualBasic.Left("Vendedor: " & vendedor, MaxPos))

            End If

            If Not cpaciente = Nothing Then
                vb = vb + 1
                st_Impr_fiscal = CType(Impr_thfka, TfhkaNet.IF.TfhkaCommon).SendCmd(Chr(105) + Microsoft.VisualBasic.Format(vb, "00") + Microsoft.VisualBasic.Left("Paciente: " & cpaciente & IDpais.ToString & " " & ciipaciente, MaxPos))

            End If

            ' This line is keyed on the patient ID but prints the intervention and history.
            If Not ciipaciente = Nothing Then
                vb = vb + 1
                st_Impr_fiscal = CType(Impr_thfka, TfhkaNet.IF.TfhkaCommon).SendCmd(Chr(105) + Microsoft.VisualBasic.Format(vb, "00") + Microsoft.VisualBasic.Left("Intervencion: " & cintervencion & " Historia: " & chistoria, MaxPos))

            End If
            If Not cartaAval = Nothing Then
                vb = vb + 1
                st_Impr_fiscal = CType(Impr_thfka, TfhkaNet.IF.TfhkaCommon).SendCmd(Chr(105) + Microsoft.VisualBasic.Format(vb, "00") + Microsoft.VisualBasic.Left("Carta Aval #: " & cartaAval.ToUpper & " De Fecha: " & cartafecha, MaxPos))
            End If

            If mensajeNuevo.Length > 2 Then
                vb = vb + 1

                st_Impr_fiscal = CType(Impr_thfka, TfhkaNet.IF.TfhkaCommon).SendCmd(Chr(105) + Microsoft.VisualBasic.Format(vb, "00") + Microsoft.VisualBasic.Left(mensajeNuevo.ToUpper, MaxPos))
            End If

            '**** Envio Coleta de Tasa de Cambio ****

            If Fis8 = True Then

                vb = vb + 1
                ' With Fis8 the exchange-rate line is built by ColetillaTasaCambioFiscal from the
                ' amount due.
                st_Impr_fiscal = CType(Impr_thfka, TfhkaNet.IF.TfhkaCommon).SendCmd(Chr(105) + Microsoft.VisualBasic.Format(vb, "00") + Microsoft.VisualBasic.Left(ColetillaTasaCambioFiscal(MontoApagar, 0), MaxPos))
            End If

            ' Credit sales with no IGTF amount send the command "109" instead of itemised
            ' payments; every other case goes through BIO_MediosdePagos with the paid amounts and
            ' IGTF.
            If Cond_pago = True Then
                If NmontoIGTF > 0 Then
                    st_Impr_fiscal = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, NmontoIGTF)    '----MEDIO DE PAGO                
                    System.Threading.Thread.Sleep(50)
                Else
                    st_Impr_fiscal = CType(Impr_thfka, TfhkaNet.IF.TfhkaCommon).SendCmd("109")
                    System.Threading.Thread.Sleep(50)
                End If
            Else
                st_Impr_fiscal = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, NmontoIGTF)    '----MEDIO DE PAGO                

                System.Threading.Thread.Sleep(50)
            End If
            ' A payment failure only sets PFNerror; the remaining steps still run and the flag
            ' decides the result below.
            If Not st_Impr_fiscal Then PFNerror = True

            If VlFlag50 = 1 Then
                ' When VlFlag50 is 1 the character codes form the command "199", sent after
                ' payment; its result is not checked.
                st_Impr_fiscal = CType(Impr_thfka, TfhkaNet.IF.TfhkaCommon).SendCmd(Chr(49) & Chr(57) & Chr(57))
            End If

            ' Returns True only when no step set PFNerror; otherwise the transaction is cancelled
            ' if the status read reports true. The declared type is Object, but every path returns
            ' a Boolean.
            If Not PFNerror = True Then
                Pantum_Legal = True
            Else
                If BIO_GetReadStatus() = True Then
                    BIO_CancelTR()
                End If
                Pantum_Legal = False
            End If

        Catch ex As Exception

            ' Any exception inside the Try shows a message box, cancels the transaction, sets
            ' PFNerror and returns False.
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", MsgBoxStyle.Critical, "Error al facturar")
            BIO_CancelTR()
            PFNerror = True
            Pantum_Legal = False

        End Try


    End Function

End Class
