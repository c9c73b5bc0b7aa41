' Prints a fiscal credit note or debit note on a printer reached through TfhkaCommon.SendCmd,
' taking the item lines from a DataGridView. Both functions run the same sequence: they check and,
' if needed, restart the port, send the customer header, send one sale command per grid row
' followed by its extra text lines, and then send the "3" command. After that they apply the
' global amount adjustments, the message line and the payment step. The shared PFNerror flag
' carries soft failures from step to step and decides the Boolean result, while hard failures call
' BIO_CancelTR and return False at once. The two functions differ only in the item prefix, the
' name width and their parameter lists.
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports System.IO.File
Imports TfhkaNet.[IF]
Partial Public Class FiscalPrinters_TheFactory
    ''' <summary>
    ''' Builds a credit note from the rows of Obji. Columns 0, 2, 3 and 5 hold quantity, name, unit
    ''' price and tax name, column 1 is used for the code prefix, and columns 7, 10, 16, 18 and 19
    ''' feed the extra lines. Returns True only when PFNerror is still False at the end; every abort
    ''' path cancels the printer transaction first.
    ''' </summary>
    Friend Function ACLPP9_LegNotaCr(ByVal det_Pago As String, ByVal Obji As Object, ByVal MontoApagar As Double, ByVal prdes As Double, ByVal Tot_Desc As Double,
    ByVal prRec As Double, ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String, ByVal diri As String, ByVal tili As String,
    ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String, ByVal cartaAval As String, ByVal cartafecha As String, ByVal ciipaciente As String,
    ByVal cpaciente As String, ByVal chistoria As String, ByVal cintervencion As String, ByVal MontosPagados() As Double, ByVal MontosPagadosDet() As String, ByVal Mipago1 As Double, ByVal mensajeNuevo As String, ByVal PedNum As Integer, ByVal nota1 As String, ByVal nota2 As String, ByVal Serialprt1 As String, ByVal NmontoIGTF As Double) As Boolean

        Dim monIgtf As Double
        Dim Monto As Double
        Dim Str As String
        Dim Cpago As String
        Dim DescProm As Double
        Dim Cant, PUnit, PTotal As Double
        Dim MontD, MontE As Double
        Dim PFlag As Double
        Dim Status As Boolean
        Dim lColCount As Integer
        Dim Temp As Boolean
        Dim Resp As Integer
        Dim RetVal As String
        Dim MyRow As DataGridViewRow
        Dim RifPos As String
        Dim XCondi As String
        Dim ApDesc1 As String
        Dim ApDesc2 As Double
        Dim NomPos As String
        Dim XPrg As Double
        Dim mXPeso As String
        Dim MontoImpuestoexoneradas As Double
        Dim NroF As Integer

        ' This cast runs before the Try block, so an Obji that is not a DataGridView throws to the
        ' caller instead of reaching the Catch below.
        Dim DataGridC As DataGridView = DirectCast(Obji, DataGridView)
        Dim MontCargo As Double
        Dim MontoUnit As Double
        ' This is the maximum length of a product name or extra text line on a credit note. Names
        ' longer than this are cut, or continued on one "@" line when Fis3 is set.
        Dim MultCant As Integer = 120
        ' This prefix follows the "G" of every item command and marks the line as a credit note
        ' item. The debit note uses "D+" in the same place.
        Dim CEROTX As String = "C+"
        Dim NFila As Integer
        Dim PPrint As String
        Dim ComanVal As String
        Dim EQValCtaR As String
        Dim EQAntProR As Integer
        Dim EQValmCarR As Integer
        Dim EQDesPRAG As String
        Dim EQADesExta As Integer
        Dim flagd12 As String
        Dim Da As Date
        Dim FlagSec As Boolean
        Dim DtaSec As Date
        Dim UFila As String
        Dim Pfila As Integer
        Dim DevPTitle As String
        Dim Linegr As Boolean

        ' If the port reports a pending read, it gets one forced restart after a 100 ms pause.
        ' When the status is still set after that restart, PFNerror stays True and the check below
        ' cancels and returns False before anything is printed.
        Call BIO_Iniciopts()
        If BIO_GetReadStatus() Then
            PFNerror = True
            System.Threading.Thread.Sleep(100)
            Call BIO_IniciarPuertosInForze()
            If BIO_GetReadStatus() Then
                PFNerror = True
            Else
                PFNerror = False
            End If
        End If
        If PFNerror Then
            Call BIO_CancelTR()
            ACLPP9_LegNotaCr = False
            Exit Function
        End If

        Call BIO_Checkflagf21()
        System.Threading.Thread.Sleep(20)
        Try

            ' devlittx is the width, 48 characters, of each numbered "iNN" header or message line.
            Dim devlittx As Integer = 48
            Dim NoRifFact As String
            Dim lLinx As Boolean
            Dim TipoIva As Char
            Dim GValPos As Double
            Dim NumbLot As String
            Dim diri1 As String
            Dim NumbLotS As Short = 0
            Dim ComanT As Short = 0
            Dim ComanT1 As Short = 0
            Dim longitudText As Integer
            Dim TextoFact As String
            Dim ComanMp As Short = 0
            Dim comanf2 As Short = 0

            ' Empty name or ID values are replaced with "No Aplica" so the two mandatory header
            ' commands never carry blank text.
            If clinti = "" Then
                clinti = "No Aplica"
            End If
            If cii = "" Then
                cii = "No Aplica"
            End If
            ' The customer name and ID are the only header commands whose failure aborts at once.
            ' Failures of the later iF, iI and iD commands only set PFNerror.
            lLinx = DirectCast(Impr_thfka, TfhkaCommon).SendCmd("iS*" & Microsoft.VisualBasic.Left(clinti, 34)) ' Nombre del Cliente Max 34 caracteres
            If Not lLinx Then
                Call BIO_CancelTR()
                ACLPP9_LegNotaCr = False
                Exit Function
            End If

            lLinx = DirectCast(Impr_thfka, TfhkaCommon).SendCmd("iR*" & Microsoft.VisualBasic.Left(cii, 30))

            If Not lLinx Then
                Call BIO_CancelTR()
                ACLPP9_LegNotaCr = False
                Exit Function
            End If

            If Serialprt1 = "" Then
                Serialprt1 = "No Aplica"
            End If

            ' The reference fields go out in this order: nota1 cut to 15 characters, then the
            ' serial cut to 32, then a value built from nota2.
            lLinx = DirectCast(Impr_thfka, TfhkaCommon).SendCmd("iF*" & Microsoft.VisualBasic.Left(nota1, 15))
            If Not lLinx Then PFNerror = True
            lLinx = DirectCast(Impr_thfka, TfhkaCommon).SendCmd("iI*" & Microsoft.VisualBasic.Left(Serialprt1, 32))
            If Not lLinx Then PFNerror = True
            ' The nota2 value is its first 6 characters followed by its last 2. For example,
            ' "abcdefghij" becomes "abcdefij". A short value repeats characters: "abcd" becomes
            ' "abcd" plus "cd", giving "abcdcd".
            lLinx = DirectCast(Impr_thfka, TfhkaCommon).SendCmd("iD*" & Microsoft.VisualBasic.Left(nota2, 6) & VB.Right(nota2, 2))
            If Not lLinx Then PFNerror = True

            ' The address uses numbered lines of 48 characters, "i01" and then "i02". The second
            ' chunk is sent only when the length exceeds 48. Anything past 96 characters is dropped.
            If Not diri = vbNullString Then
                ComanT = ComanT + 1
                lLinx = DirectCast(Impr_thfka, TfhkaCommon).SendCmd("i" & Format(ComanT, "00") & Microsoft.VisualBasic.Left(diri, devlittx)) 'analisis
                If diri.Length > devlittx Then
                    ComanT = ComanT + 1
                    lLinx = DirectCast(Impr_thfka, TfhkaCommon).SendCmd("i" & Format(ComanT, "00") & Microsoft.VisualBasic.Mid(diri, devlittx + 1, devlittx))
                End If

            End If

            ' The phone line takes the next free number after the address lines. With a
            ' 60-character address it is "i03", and with no address it is "i01". The text "Tlf: "
            ' counts toward the 48 characters.
            If Not tili = vbNullString Then
                ComanT = ComanT + 1
                lLinx = DirectCast(Impr_thfka, TfhkaCommon).SendCmd("i" & Format(ComanT, "00") & Microsoft.VisualBasic.Left("Tlf: " & tili, devlittx))
            End If

            ' lLinx has been overwritten by the address and phone sends without being checked.
            ' That leaves the PFNerror values set by the iF, iI and iD commands as what decides
            ' this abort.
            If PFNerror Then
                Call BIO_CancelTR()
                ACLPP9_LegNotaCr = False
                Exit Function
            End If

            Dim Cta, xLin As Integer
            For xLin = 0 To DataGridC.Rows.Count - 1
                ' The tax code is the position, 0 to 3, of the column-5 text within DevTaxNameSTR.
                ' Text that matches none of the four falls back to "0", the same code as the first
                ' entry.
                If (DataGridC.Item(5, xLin).Value = DevTaxNameSTR(0)) Then
                    TipoIva = "0"c
                ElseIf (DataGridC.Item(5, xLin).Value = DevTaxNameSTR(1)) Then
                    TipoIva = "1"c
                ElseIf (DataGridC.Item(5, xLin).Value = DevTaxNameSTR(2)) Then
                    TipoIva = "2"c
                ElseIf (DataGridC.Item(5, xLin).Value = DevTaxNameSTR(3)) Then
                    TipoIva = "3"c
                Else
                    TipoIva = "0"c
                End If
                ' GValPos is declared outside the loop and taken from column 16 when it is
                ' numeric. A row with a non-numeric value gets 0.
                If IsNumeric(DataGridC.Item(16, xLin).Value) Then
                    GValPos = CType(DataGridC.Item(16, xLin).Value, Double)
                Else
                    GValPos = 0
                End If
                MontoUnit = CType(DataGridC.Item(3, xLin).Value, Double)
                ' MontCargo, the row total, is only used to record the failed amount in
                ' TotalWorkBs if the item command fails.
                MontCargo = CType((MontoUnit * CType(DataGridC.Item(0, xLin).Value, Double)), Double)

                Dim NomProd As String = DataGridC.Item(2, xLin).Value 'analisis

                ' With Fis1 the name becomes "|code|name". For example, code 105 and name
                ' "Tornillo" give "|105|Tornillo". This longer string is what gets cut or
                ' continued below.
                If Fis1 Then 'analisis
                    NomProd = "|" & DataGridC.Item(1, xLin).Value.ToString & "|" & DataGridC.Item(2, xLin).Value
                End If
                NomProd = NomProd


                'analisis
                If CType(DataGridC.Item(0, xLin).Value, Double) <= 0 Then
                    lLinx = DirectCast(Impr_thfka, TfhkaCommon).SendCmd("@" & Microsoft.VisualBasic.Left(NomProd, MultCant))
                Else
                    '_____ Envio de Articulos con sus Montos Unit y Cant
                    Dim pMontUn As String = Format(MontoUnit, "0.00")
                    Dim pCant As String = Format(CType(DataGridC.Item(0, xLin).Value, Double), "0.000")
                    ' Example item command: tax code "1", unit price 12.5 and quantity 2 give
                    ' "GC+112.50||2.000||" followed by the ReemP result of the name, cut to 120
                    ' characters.
                    ComanVal = "G" & CEROTX & CStr(TipoIva) & pMontUn & "||" & pCant & "||" & Microsoft.VisualBasic.Left(ReemP(NomProd), MultCant)
                    Dim xConta As Integer = 0
                    Dim CmdSP9 As Boolean
                    lLinx = DirectCast(Impr_thfka, TfhkaCommon).SendCmd(ComanVal)
                    ' lLinx is not reassigned inside this loop. If the send returned True, the
                    ' loop ends after one 60 ms pause. If it returned False, the loop runs 15
                    ' pauses (about 900 ms) and the branch below aborts.
                    Do
                        System.Threading.Thread.Sleep(60)
                        xConta = xConta + 1
                    Loop Until lLinx Or xConta = 15

                    ' On abort, TotalWorkBs keeps the total of the row that failed, so shared
                    ' state shows which amount did not print.
                    If (xConta = 15) And (Not lLinx) Then
                        TotalWorkBs = MontCargo
                        CmdSP9 = BIO_GetReadStatus()
                        Call BIO_CancelTR()
                        ACLPP9_LegNotaCr = False
                        Exit Function
                    End If
                End If

                ' A positive column-16 value is sent as a per-item "GP-*" command right after its
                ' item line. Its failure aborts the whole note, unlike the text lines below.
                If GValPos > 0 Then
                    Dim MontGp As String = Format(GValPos, "0.00")
                    lLinx = DirectCast(Impr_thfka, TfhkaCommon).SendCmd("GP-*" & MontGp)
                    System.Threading.Thread.Sleep(50)
                    If Not lLinx Then
                        Call BIO_CancelTR()
                        ACLPP9_LegNotaCr = False
                        Exit Function
                    End If
                End If

                ' Only one continuation chunk is sent, which holds characters 121 to 240 of the
                ' name. Anything beyond that is dropped. The result of this send, and of the lot,
                ' warranty and serial lines below, is not checked.
                If Fis3 And NomProd.Length > MultCant Then
                    lLinx = DirectCast(Impr_thfka, TfhkaCommon).SendCmd("@" & VB.Mid(NomProd, MultCant + 1, MultCant))
                End If

                ' A lot line is printed only when both columns 18 and 19 are non-empty, as "Lote #
                ' " plus column 18, "-" and column 19. For example, "A7" and "2025" give "Lote #
                ' A7-2025".
                If CStr(DataGridC.Item(18, xLin).Value) <> "" And CStr(DataGridC.Item(19, xLin).Value) <> "" Then
                    Dim NumLoteE As String = "Lote # " & DataGridC.Item(18, xLin).Value & "-" & DataGridC.Item(19, xLin).Value
                    lLinx = DirectCast(Impr_thfka, TfhkaCommon).SendCmd("@" & Microsoft.VisualBasic.Left(NumLoteE, MultCant))
                End If


                ' With Fis2, any non-Nothing value in column 7 is printed as a warranty text line.
                If Fis2 And (DataGridC.Item(7, xLin).Value <> Nothing) Then
                    lLinx = DirectCast(Impr_thfka, TfhkaCommon).SendCmd("@ Garantia: " & Microsoft.VisualBasic.Left(CType(DataGridC.Item(7, xLin).Value, String), MultCant))
                End If

                ' Serial numbers in column 10 are "#"-separated and are printed only when
                ' PREPARAsERIAL is False.
                If (Trim((DataGridC.Item(10, xLin).Value)) <> vbNullString) And (PREPARAsERIAL = False) Then

                    Dim seriali As String() = Split(DataGridC.Item(10, xLin).Value, "#")
                    Dim tsxr As Integer
                    ' The loop stops one entry short of UBound, so the text after the last "#" is
                    ' skipped. "A1#B2#" prints "S/N: A1" and "S/N: B2", while a value with no "#"
                    ' prints nothing.
                    For tsxr = LBound(seriali) To UBound(seriali) - 1
                        lLinx = DirectCast(Impr_thfka, TfhkaCommon).SendCmd("@" & Microsoft.VisualBasic.Left("S/N: " & seriali(tsxr), MultCant))
                        System.Threading.Thread.Sleep(20)
                    Next
                End If
            Next xLin
            ' "3" is sent once after all rows. Its failure aborts before the barcode, adjustments
            ' and payment are sent.
            lLinx = DirectCast(Impr_thfka, TfhkaCommon).SendCmd("3")
            System.Threading.Thread.Sleep(50)

            ' *********************** Envio del codigo de barras a la impresora fiscal
            If Not lLinx Then
                Call BIO_CancelTR()
                ACLPP9_LegNotaCr = False
                Exit Function
            End If

            ' The barcode is sent only when both Fis5 and SIcodigobarra are set. The order number
            ' goes to BIO_CodigoBarra with "y", and an empty result sends nothing.
            If Fis5 Then
                If SIcodigobarra Then
                    Dim cmd As String = BIO_CodigoBarra(CStr(PedNum), "y") 'analisis
                    If cmd <> "" Then
                        lLinx = DirectCast(Impr_thfka, TfhkaCommon).SendCmd(cmd)
                    End If
                End If
            End If

            ' The global prdes amount is sent after "3" as a "GP-*" command with two decimals. For
            ' example, 5 becomes "GP-*5.00". A failure aborts.
            If prdes > 0 Then
                Dim MontDes As String = Format(prdes, "0.00")
                lLinx = DirectCast(Impr_thfka, TfhkaCommon).SendCmd("GP-*" & MontDes)
                System.Threading.Thread.Sleep(50)
                If Not lLinx Then
                    Call BIO_CancelTR()
                    ACLPP9_LegNotaCr = False
                    Exit Function
                End If
            End If

            'RECARGO POSITIVOS
            If prRec > 0 Then
                ' prRec uses the same format with the "GP+*" prefix and is sent after the prdes
                ' command. Its failure aborts as well.
                Dim MontDesin As String = Format(prRec, "0.00")
                lLinx = DirectCast(Impr_thfka, TfhkaCommon).SendCmd("GP+*" & MontDesin)
                System.Threading.Thread.Sleep(50)
                If Not lLinx Then
                    Call BIO_CancelTR()
                    ACLPP9_LegNotaCr = False
                    Exit Function
                End If
            End If

            ' The message line uses its own counter starting at zero, so it is always sent as
            ' "i01" regardless of how many header lines were numbered before. A Nothing message
            ' throws here and ends in the Catch block.
            If mensajeNuevo.Length > 2 Then
                ComanMp = ComanMp + 1
                lLinx = DirectCast(Impr_thfka, TfhkaCommon).SendCmd("i" & Format(ComanMp, "00") & Microsoft.VisualBasic.Left(mensajeNuevo, devlittx))
            End If


            ' Cond_pago with no IGTF amount sends the fixed "109" command. Every other case,
            ' including Cond_pago with IGTF, passes the payment arrays and amounts to
            ' BIO_MediosdePagos.
            If Cond_pago Then
                If NmontoIGTF > 0 Then
                    lLinx = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, NmontoIGTF) 'analisis
                    System.Threading.Thread.Sleep(50)
                Else
                    lLinx = DirectCast(Impr_thfka, TfhkaCommon).SendCmd("109")
                    System.Threading.Thread.Sleep(50)
                End If
            Else
                lLinx = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, NmontoIGTF) 'analisis
                System.Threading.Thread.Sleep(50)
            End If
            ' A failed payment step does not cancel here. It only sets PFNerror, which the final
            ' check turns into a False result.
            If Not lLinx Then PFNerror = True
            ' "199" is sent only when VlFlag50 equals 1, after the payment step.
            If VlFlag50 = 1 Then
                lLinx = DirectCast(Impr_thfka, TfhkaCommon).SendCmd("199")
            End If

            ' The result depends only on PFNerror. lLinx from the "199" and barcode commands is
            ' not looked at.
            If Not PFNerror Then
                ACLPP9_LegNotaCr = True
            Else
                ' On failure the transaction is cancelled only when BIO_GetReadStatus reports
                ' True. Otherwise the function just returns False.
                If BIO_GetReadStatus() Then Call BIO_CancelTR()
                ACLPP9_LegNotaCr = False
            End If
        Catch nn As Exception
            ' Any exception from the header, rows, adjustments or payment shows this message,
            ' cancels the transaction and sets PFNerror so that later callers see the failure.
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", vbCritical, "Error al facturar")
            Call BIO_CancelTR()
            PFNerror = True
            ACLPP9_LegNotaCr = False
            Exit Function
        End Try
    End Function


    ''' <summary>
    ''' Builds a debit note with the same steps and grid columns as ACLPP9_LegNotaCr. The
    ''' differences are the "D+" item prefix, a 127-character text width and the message counter
    ''' declared at method level. The Boolean result follows the same PFNerror rule.
    ''' </summary>
    Friend Function ACLPP9_LegNotaDebito(ByVal det_Pago As String, ByVal Obji As Object, ByVal MontoApagar As Double, ByVal prdes As Double, ByVal Tot_Desc As Double,
    ByVal prRec As Double, ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String, ByVal diri As String, ByVal tili As String,
    ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String, ByVal Transporte As String, ByVal CajasBul As String, ByVal MontosPagados() As Double, ByVal MontosPagadosDet() As String, ByVal Mipago1 As Double, ByVal mensajeNuevo As String, ByVal PedNum As Integer, ByVal nota1 As String, ByVal nota2 As String, ByVal Serialprt1 As String, ByVal NmontoIGTF As Double) As Boolean

        Dim Monto As Double
        Dim Str As String
        Dim Cpago As String
        Dim DescProm As Double
        Dim Cant, PUnit, PTotal As Double
        Dim MontD, MontE As Double
        Dim PFlag As Double
        Dim Status As Boolean
        Dim lColCount As Integer
        Dim Temp As Boolean
        Dim Resp As Integer
        Dim RetVal As String
        Dim MyRow As DataGridViewRow
        Dim RifPos As String
        Dim XCondi As String
        Dim ApDesc1 As String
        Dim ApDesc2 As Double
        Dim NomPos As String
        Dim XPrg As Double
        Dim mXPeso As String
        ' ComanTt numbers the message line. It starts at zero on each call and is incremented only
        ' there, so the message is sent as "i01".
        Dim ComanTt As Short = 0
        Dim MontoImpuestoexoneradas As Double
        Dim NroF As Integer


        Dim DataGridC As DataGridView = DirectCast(Obji, DataGridView)
        Dim MontCargo As Double
        Dim MontoUnit As Double
        ' Names and extra text lines on a debit note are cut at 127 characters. The Fis3
        ' continuation then holds characters 128 to 254.
        Dim MultCant As Integer = 127
        ' This prefix follows the "G" of every item command and marks the line as a debit note
        ' item.
        Dim CEROTX As String = "D+"
        Dim NFila As Integer
        Dim PPrint As String
        Dim ComanVal As String
        Dim EQValCtaR As String
        Dim EQAntProR As Integer
        Dim EQValmCarR As Integer
        Dim EQDesPRAG As String
        Dim EQADesExta As Integer
        Dim flagd12 As String
        Dim Da As Date
        Dim FlagSec As Boolean
        Dim DtaSec As Date
        Dim UFila As String
        Dim Pfila As Integer
        Dim DevPTitle As String
        Dim Linegr As Boolean

        ' This is the same port check as in the credit note: one forced restart after 100 ms, then
        ' an abort if the read status is still set.
        Call BIO_Iniciopts()
        If BIO_GetReadStatus() Then
            PFNerror = True
            System.Threading.Thread.Sleep(100)
            Call BIO_IniciarPuertosInForze()
            If BIO_GetReadStatus() Then
                PFNerror = True
            Else
                PFNerror = False
            End If
        End If
        If PFNerror Then
            Call BIO_CancelTR()
            ACLPP9_LegNotaDebito = False
            Exit Function
        End If
        Call BIO_Checkflagf21()
        System.Threading.Thread.Sleep(20)
        Try

            Dim devlittx As Integer = 48
            Dim NoRifFact As String
            Dim lLinx As Boolean
            Dim TipoIva As Char
            Dim GValPos As Double
            Dim NumbLot As String
            Dim diri1 As String
            Dim NumbLotS As Short = 0
            Dim ComanT As Short = 0
            Dim longitudText As Integer
            Dim TextoFact As String

            If clinti = "" Then
                clinti = "No Aplica"
            End If
            If cii = "" Then
                cii = "No Aplica"
            End If


            ' As in the credit note, only the name and ID commands abort immediately. The iF, iI
            ' and iD failures below are collected in PFNerror.
            lLinx = DirectCast(Impr_thfka, TfhkaCommon).SendCmd("iS*" & Microsoft.VisualBasic.Left(clinti, 34)) ' Nombre del Cliente Max 34 caracteres

            If Not lLinx Then
                Call BIO_CancelTR()
                ACLPP9_LegNotaDebito = False
                Exit Function
            End If

            lLinx = DirectCast(Impr_thfka, TfhkaCommon).SendCmd("iR*" & Microsoft.VisualBasic.Left(cii, 30))

            If Not lLinx Then
                Call BIO_CancelTR()
                ACLPP9_LegNotaDebito = False
                Exit Function
            End If

            If Serialprt1 = "" Then
                Serialprt1 = "No Aplica"
            End If

            lLinx = DirectCast(Impr_thfka, TfhkaCommon).SendCmd("iF*" & Microsoft.VisualBasic.Left(nota1, 15))
            If Not lLinx Then PFNerror = True
            lLinx = DirectCast(Impr_thfka, TfhkaCommon).SendCmd("iI*" & Microsoft.VisualBasic.Left(Serialprt1, 32))
            If Not lLinx Then PFNerror = True
            ' The nota2 value is again its first 6 characters plus its last 2, so a 10-character
            ' value loses characters 7 and 8.
            lLinx = DirectCast(Impr_thfka, TfhkaCommon).SendCmd("iD*" & Microsoft.VisualBasic.Left(nota2, 6) & VB.Right(nota2, 2))
            If Not lLinx Then PFNerror = True

            ' Same 48-character split as the credit note. Only lengths above 48 get the second "i"
            ' line.
            If Not diri = vbNullString Then
                ComanT = ComanT + 1
                lLinx = DirectCast(Impr_thfka, TfhkaCommon).SendCmd("i" & Format(ComanT, "00") & Microsoft.VisualBasic.Left(diri, devlittx)) 'analisis


                If diri.Length > devlittx Then
                    ComanT = ComanT + 1
                    lLinx = DirectCast(Impr_thfka, TfhkaCommon).SendCmd("i" & Format(ComanT, "00") & Microsoft.VisualBasic.Mid(diri, devlittx + 1, devlittx))
                End If


            End If

            If Not tili = vbNullString Then
                ComanT = ComanT + 1
                lLinx = DirectCast(Impr_thfka, TfhkaCommon).SendCmd("i" & Format(ComanT, "00") & Microsoft.VisualBasic.Left("Tlf: " & tili, devlittx))
            End If

            ' The address and phone send results are not checked, so this abort reflects only the
            ' earlier reference-field failures.
            If PFNerror Then
                Call BIO_CancelTR()
                ACLPP9_LegNotaDebito = False
                Exit Function
            End If
            Dim Cta, xLin As Integer
            For xLin = 0 To DataGridC.Rows.Count - 1
                ' Tax codes 0 to 3 come from matching column 5 against DevTaxNameSTR, and
                ' unmatched text falls back to "0".
                If (DataGridC.Item(5, xLin).Value = DevTaxNameSTR(0)) Then
                    TipoIva = "0"c
                ElseIf (DataGridC.Item(5, xLin).Value = DevTaxNameSTR(1)) Then
                    TipoIva = "1"c
                ElseIf (DataGridC.Item(5, xLin).Value = DevTaxNameSTR(2)) Then
                    TipoIva = "2"c
                ElseIf (DataGridC.Item(5, xLin).Value = DevTaxNameSTR(3)) Then
                    TipoIva = "3"c
                Else
                    TipoIva = "0"c
                End If
                ' As in the credit note, a non-numeric column 16 gets 0.
                If IsNumeric(DataGridC.Item(16, xLin).Value) Then
                    GValPos = CType(DataGridC.Item(16, xLin).Value, Double)
                Else
                    GValPos = 0
                End If
                ' The row total is kept only for TotalWorkBs in case the item command fails.
                MontoUnit = CType(DataGridC.Item(3, xLin).Value, Double)
                MontCargo = CType((MontoUnit * CType(DataGridC.Item(0, xLin).Value, Double)), Double)


                Dim NomProd As String = DataGridC.Item(2, xLin).Value 'analisis

                If Fis1 Then 'analisis
                    NomProd = "|" & DataGridC.Item(1, xLin).Value.ToString & "|" & DataGridC.Item(2, xLin).Value
                End If
                NomProd = NomProd


                'analisis
                If CType(DataGridC.Item(0, xLin).Value, Double) <= 0 Then
                    ' A row with zero or negative quantity prints its name as a text line cut to
                    ' 127 characters instead of selling an item.
                    lLinx = DirectCast(Impr_thfka, TfhkaCommon).SendCmd("@" & Microsoft.VisualBasic.Left(NomProd, MultCant))
                Else
                    '_____ Envio de Articulos con sus Montos Unit y Cant
                    Dim pMontUn As String = Format(MontoUnit, "0.00")
                    Dim pCant As String = Format(CType(DataGridC.Item(0, xLin).Value, Double), "0.000")
                    ' Example item command: tax code "2", unit price 8 and quantity 1.5 give
                    ' "GD+28.00||1.500||" followed by the ReemP result of the name.
                    ComanVal = "G" & CEROTX & CStr(TipoIva) & pMontUn & "||" & pCant & "||" & Microsoft.VisualBasic.Left(ReemP(NomProd), MultCant)
                    Dim xConta As Integer = 0
                    Dim CmdSP9 As Boolean
                    lLinx = DirectCast(Impr_thfka, TfhkaCommon).SendCmd(ComanVal)
                    ' This is the same wait as in the credit note: one 60 ms pause after a
                    ' successful send, or 15 pauses before aborting after a failed one.
                    Do
                        System.Threading.Thread.Sleep(60)
                        xConta = xConta + 1
                    Loop Until lLinx Or xConta = 15

                    ' The total of the failed row is left in TotalWorkBs before the transaction is
                    ' cancelled.
                    If (xConta = 15) And (Not lLinx) Then
                        TotalWorkBs = MontCargo
                        CmdSP9 = BIO_GetReadStatus()
                        Call BIO_CancelTR()
                        ACLPP9_LegNotaDebito = False
                        Exit Function
                    End If
                End If

                If GValPos > 0 Then
                    Dim MontGp As String = Format(GValPos, "0.00")
                    lLinx = DirectCast(Impr_thfka, TfhkaCommon).SendCmd("GP-*" & MontGp)
                    System.Threading.Thread.Sleep(50)
                    If Not lLinx Then
                        Call BIO_CancelTR()
                        ACLPP9_LegNotaDebito = False
                        Exit Function
                    End If
                End If

                ' Only characters 128 to 254 of a long name are added as a continuation line, and
                ' only when Fis3 is set.
                If Fis3 And NomProd.Length > MultCant Then
                    lLinx = DirectCast(Impr_thfka, TfhkaCommon).SendCmd("@" & VB.Mid(NomProd, MultCant + 1, MultCant))
                End If

                If CStr(DataGridC.Item(18, xLin).Value) <> "" And CStr(DataGridC.Item(19, xLin).Value) <> "" Then
                    Dim NumLoteE As String = "Lote # " & DataGridC.Item(18, xLin).Value & "-" & DataGridC.Item(19, xLin).Value
                    lLinx = DirectCast(Impr_thfka, TfhkaCommon).SendCmd("@" & Microsoft.VisualBasic.Left(NumLoteE, MultCant))
                End If

                If Fis2 And (DataGridC.Item(7, xLin).Value <> Nothing) Then
                    lLinx = DirectCast(Impr_thfka, TfhkaCommon).SendCmd("@ Garantia: " & Microsoft.VisualBasic.Left(CType(DataGridC.Item(7, xLin).Value, String), MultCant))
                End If

                If (Trim((DataGridC.Item(10, xLin).Value)) <> vbNullString) And (PREPARAsERIAL = False) Then

                    Dim seriali As String() = Split(DataGridC.Item(10, xLin).Value, "#")
                    Dim tsxr As Integer
                    ' As in the credit note, the piece after the final "#" is never printed, so
                    ' each serial needs a trailing "#".
                    For tsxr = LBound(seriali) To UBound(seriali) - 1
                        lLinx = DirectCast(Impr_thfka, TfhkaCommon).SendCmd("@" & Microsoft.VisualBasic.Left("S/N: " & seriali(tsxr), MultCant))
                        System.Threading.Thread.Sleep(20)
                    Next

                End If

            Next xLin


            ' "3" follows the last row. Its failure aborts before the barcode, adjustments and
            ' payment.
            lLinx = DirectCast(Impr_thfka, TfhkaCommon).SendCmd("3")
            System.Threading.Thread.Sleep(50)


            ' *********************** Envio del codigo de barras a la impresora fiscal
            If Not lLinx Then
                Call BIO_CancelTR()
                ACLPP9_LegNotaDebito = False
                Exit Function
            End If
            If Fis5 Then
                If SIcodigobarra Then
                    Dim cmd As String = BIO_CodigoBarra(CStr(PedNum), "y")  'analisis
                    If cmd <> "" Then
                        lLinx = DirectCast(Impr_thfka, TfhkaCommon).SendCmd(cmd)
                    End If
                End If
            End If

            ' The prdes and prRec amounts go out as "GP-*" and "GP+*" with two decimals. Either
            ' failure cancels the note.
            If prdes > 0 Then
                Dim MontDes As String = Format(prdes, "0.00")
                lLinx = DirectCast(Impr_thfka, TfhkaCommon).SendCmd("GP-*" & MontDes)
                System.Threading.Thread.Sleep(50)
                If Not lLinx Then
                    Call BIO_CancelTR()
                    ACLPP9_LegNotaDebito = False
                    Exit Function
                End If
            End If

            'RECARGO POSITIVOS
            If prRec > 0 Then
                ' The surcharge is sent only when prRec is positive. A zero or negative value
                ' sends nothing.
                Dim MontDesin As String = Format(prRec, "0.00")
                lLinx = DirectCast(Impr_thfka, TfhkaCommon).SendCmd("GP+*" & MontDesin)
                System.Threading.Thread.Sleep(50)
                If Not lLinx Then
                    Call BIO_CancelTR()
                    ACLPP9_LegNotaDebito = False
                    Exit Function
                End If
            End If

            ' Only messages longer than 2 characters are printed, cut to 48. A Nothing message
            ' throws and ends in the Catch block.
            If mensajeNuevo.Length > 2 Then
                ComanTt = ComanTt + 1
                lLinx = DirectCast(Impr_thfka, TfhkaCommon).SendCmd("i" & Format(ComanTt, "00") & Microsoft.VisualBasic.Left(mensajeNuevo, devlittx))
            End If


            ' The payment branches match the credit note: "109" for Cond_pago without IGTF, and
            ' BIO_MediosdePagos for every other case.
            If Cond_pago Then
                If NmontoIGTF > 0 Then
                    lLinx = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, NmontoIGTF) 'analisis
                    System.Threading.Thread.Sleep(50)
                Else
                    lLinx = DirectCast(Impr_thfka, TfhkaCommon).SendCmd("109")
                    System.Threading.Thread.Sleep(50)
                End If
            Else
                lLinx = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, NmontoIGTF) 'analisis
                System.Threading.Thread.Sleep(50)
            End If
            ' A payment failure sets PFNerror without cancelling immediately. The "199" send that
            ' follows does not change the result.
            If Not lLinx Then PFNerror = True
            If VlFlag50 = 1 Then
                lLinx = DirectCast(Impr_thfka, TfhkaCommon).SendCmd("199")
            End If

            If Not PFNerror Then
                ACLPP9_LegNotaDebito = True
            Else
                ' The transaction is cancelled on failure only when BIO_GetReadStatus reports
                ' True.
                If BIO_GetReadStatus() Then Call BIO_CancelTR()
                ACLPP9_LegNotaDebito = False
            End If
        Catch nn As Exception
            ' Any exception inside the Try block cancels the transaction, sets PFNerror and
            ' returns False after showing this message.
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", vbCritical, "Error al facturar")
            Call BIO_CancelTR()
            PFNerror = True
            ACLPP9_LegNotaDebito = False
            Exit Function
        End Try
    End Function

End Class
