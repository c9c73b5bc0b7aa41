' Builds and sends a complete fiscal document to a printer through Impr_thfka.SendCmd from the
' TfhkaNet library, one command at a time, taking the item lines from a DataGridView. Both
' functions follow the same order. They check the port and reopen it if needed, then send the
' client and reference header fields and the address and phone lines. Next come each grid row with
' its extra text lines, the command "3", an optional barcode, the global discount and surcharge,
' the trailer lines and finally the payment step. They share the class field PFNerror, setting it
' on failure and reading it before returning, and call BIO_CancelTR on each abort path they
' detect. The two functions differ in the item prefix ("C+" or "D+"), the item text width (120 or
' 127) and some parameters.
Imports System.Threading
Imports TfhkaNet.IF.VE
Imports System.IO.Ports
Imports System.Web.Script.Serialization
Partial Public Class FiscalPrinters_TheFactory
    ''' <summary>
    ''' Returns True only when the whole sequence ends with PFNerror still False; each detected
    ''' failure cancels with BIO_CancelTR and returns False. Obji must hold a DataGridView, since it
    ''' is assigned to dg directly. Grid cells are read by index only: columns 0, 1, 2, 3, 5, 7, 10,
    ''' 16, 18 and 19.
    ''' </summary>
    Friend Function BIO_LegNotaCr(ByVal det_Pago As String, ByVal Obji As Object, ByVal MontoApagar As Double,
ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double,
ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String,
ByVal diri As String, ByVal tili As String,
ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String,
ByVal cartaAval As String, ByVal cartafecha As String, ByVal ciipaciente As String, ByVal cpaciente As String, ByVal chistoria As String, ByVal cintervencion As String, ByVal MontosPagados() As Double, ByVal MontosPagadosDet() As String, ByVal Mipago1 As Double, ByVal mensajeNuevo As String, ByVal PedNum As Integer, ByVal nota1 As String, ByVal nota2 As String, ByVal Serialprt1 As String, ByVal NmontoIGTF As Double) As Boolean

        Dim Vendedoresf As String
        Dim direc, telef As String
        Dim dg As DataGridView
        Dim NombArt As String
        Dim MontoSumaMasIva, detaTaxa As Double
        Dim i As Double
        Dim POr1, as4 As Short
        Dim tasifi As Double
        Dim Porcdes As Double
        Dim vporc As Double
        Dim o As Double
        Dim LineLen As Integer
        Dim Fletras As String
        POr1 = 0
        dg = Obji
        ' Item text width here; longer names are cut to it, or continued on a second comment line
        ' when Fis3 is set.
        LineLen = 120
        ' Inserted after "G" in every item command, so with tax digit 1 an item starts "GC+1".
        Fletras = "C+"
        BIO_Iniciopts()
        ' A True result from BIO_GetReadStatus is handled as a fault: after a 100 ms pause (1000 *
        ' 0.1) the port is reopened once with BIO_IniciarPuertosInForze and read again, and only a
        ' second True keeps PFNerror set.
        If BIO_GetReadStatus() Then
            PFNerror = True
            Thread.Sleep(1000 * 0.1)
            BIO_IniciarPuertosInForze()
            If BIO_GetReadStatus() Then
                PFNerror = True
            Else
                PFNerror = False
            End If
        End If
        ' PFNerror is written only inside the block above, so when the first status read is False
        ' the value left in the field by an earlier call decides here.
        If PFNerror Then
            BIO_CancelTR()
            BIO_LegNotaCr = False
            Exit Function
        End If
        ' From here the result stays False until the final check after the payment step.
        BIO_LegNotaCr = False
        BIO_Checkflagf21()
        Thread.Sleep(1000 * 0.02)
        Dim marcafinimpr As Boolean
        Dim textolong As Integer
        Dim extralong As Integer
        textolong = 48
        Try
            ' Empty client and ID values become "No Aplica", so these two header commands never go
            ' out blank; the sends then cut them to 34 and 30 characters.
            If clinti = "" Then clinti = "No Aplica"
            If cii = "" Then cii = "No Aplica"
            marcafinimpr = Impr_thfka.SendCmd("iS*" & Left$(clinti, 34))
            ' A failed client or ID send aborts at once, while the three reference sends that
            ' follow only mark PFNerror, which is checked after the address and phone lines.
            If Not marcafinimpr Then
                BIO_CancelTR()
                BIO_LegNotaCr = False
                Exit Function
            End If
            marcafinimpr = Impr_thfka.SendCmd("iR*" & Left$(cii, 30))
            If Not marcafinimpr Then
                BIO_CancelTR()
                BIO_LegNotaCr = False
                Exit Function
            End If
            ' Serialprt1 gets the same "No Aplica" substitution; nota1 and nota2 are sent as
            ' given.
            If Serialprt1 = "" Then Serialprt1 = "No Aplica"
            marcafinimpr = Impr_thfka.SendCmd("iF*" & Left$(nota1, 15))
            If Not marcafinimpr Then PFNerror = True
            marcafinimpr = Impr_thfka.SendCmd("iI*" & Left$(Serialprt1, 32))
            If Not marcafinimpr Then PFNerror = True
            ' Sends the first six and last two characters of nota2, e.g. "1234567890" becomes
            ' "12345690".
            marcafinimpr = Impr_thfka.SendCmd("iD*" & Left$(nota2, 6) & Right$(nota2, 2))
            If Not marcafinimpr Then PFNerror = True
            ' The address fills up to two numbered 48-character lines, starting at "i01". The
            ' second line is sent only when the address is longer than 48 characters. The phone
            ' line takes the next number.
            If diri <> Nothing Then
                POr1 += 1
                marcafinimpr = Impr_thfka.SendCmd("i" & Format(POr1, "00") & Left$(diri, textolong))
                If diri.Length > textolong Then
                    POr1 += 1
                    ' Characters past position 96 are not sent: a 110-character address prints
                    ' characters 1-48 and 49-96 and drops the last 14.
                    marcafinimpr = Impr_thfka.SendCmd("i" & Format(POr1, "00") & Mid$(diri, textolong + 1, textolong))
                End If
            End If
            ' A String compared with Nothing in VB is equal when empty, so an empty address or
            ' phone adds no line and does not advance POr1.
            If tili <> Nothing Then
                POr1 += 1
                marcafinimpr = Impr_thfka.SendCmd("i" & Format(POr1, "00") & Left$("Tlf: " & tili, textolong))
            End If
            ' The address and phone send results are not looked at; PFNerror here reflects only
            ' the nota1, serial and nota2 sends.
            If PFNerror Then
                BIO_CancelTR()
                BIO_LegNotaCr = False
                Exit Function
            End If
            Dim Cpart As Char
            ' One item command per grid row, followed by that row's optional extra lines; a failed
            ' item or per-item value send cancels the whole document.
            For i8 = 0 To dg.Rows.Count - 1
                ' The tax digit is the position of column 5's text in DevTaxNameSTR(0..3);
                ' unmatched text falls back to '0', the same digit as the first entry.
                If dg(5, i8).Value = DevTaxNameSTR(0) Then
                    Cpart = "0"c
                ElseIf dg(5, i8).Value = DevTaxNameSTR(1) Then
                    Cpart = "1"c
                ElseIf dg(5, i8).Value = DevTaxNameSTR(2) Then
                    Cpart = "2"c
                ElseIf dg(5, i8).Value = DevTaxNameSTR(3) Then
                    Cpart = "3"c
                Else
                    Cpart = "0"c
                End If
                tasifi = 0
                ' Non-numeric or empty column 16 leaves tasifi at 0, so no per-item "GP-*" command
                ' follows.
                If IsNumeric(dg(16, i8).Value) Then
                    tasifi = dg(16, i8).Value
                End If
                detaTaxa = dg(3, i8).Value
                ' MontoSumaMasIva is only read to fill TotalWorkBs when an item send fails.
                MontoSumaMasIva = detaTaxa * CDbl(dg(0, i8).Value)
                NombArt = dg(2, i8).Value
                ' With Fis1 the name becomes "|col1|col2", e.g. "|A100|Tornillo".
                If Fis1 Then NombArt = "|" & dg(1, i8).Value.ToString & "|" & dg(2, i8).Value
                NombArt = NombArt
                ' Rows whose column 0 is zero or negative are printed as plain "@" text lines
                ' instead of item commands.
                If CDbl(dg(0, i8).Value) <= 0 Then
                    marcafinimpr = Impr_thfka.SendCmd("@" & Left$(NombArt, LineLen))
                Else
                    Dim cnt11 As String = Format(detaTaxa, "0.00")
                    Dim cnt12 As String = Format(CDbl(dg(0, i8).Value), "0.000")
                    ' Example: column 3 = 10.5, column 0 = 2, tax digit 1 and a name ReemP leaves
                    ' unchanged, "Tornillo", give "GC+110.50||2.000||Tornillo".
                    Dim cnt13 As String = "G" & Fletras & Cpart & cnt11 & "||" & cnt12 & "||" & Left$(ReemP(NombArt), LineLen)
                    Dim secu1 As Integer = 0
                    marcafinimpr = Impr_thfka.SendCmd(cnt13)
                    ' marcafinimpr is not changed inside the loop, so it pauses 60 ms once when
                    ' the send succeeded and 15 times (about 0.9 s) when it failed, after which
                    ' the branch below aborts.
                    Do
                        Thread.Sleep(1000 * 0.06)
                        secu1 += 1
                    Loop While Not (marcafinimpr Or secu1 = 15)
                    If secu1 = 15 And marcafinimpr = False Then
                        ' Column 3 times column 0 is left in TotalWorkBs and the status is read
                        ' before cancelling.
                        TotalWorkBs = MontoSumaMasIva
                        BIO_GetReadStatus()
                        BIO_CancelTR()
                        BIO_LegNotaCr = False
                        Exit Function
                    End If
                End If
                ' Column 16's value follows its item at two decimals, e.g. 5 gives "GP-*5.00"; a
                ' failure here aborts, unlike the comment lines below.
                If tasifi > 0 Then
                    Dim prod3 As String = Format(tasifi, "0.00")
                    marcafinimpr = Impr_thfka.SendCmd("GP-*" & prod3)
                    Thread.Sleep(1000 * 0.05)
                    If Not marcafinimpr Then
                        BIO_CancelTR()
                        BIO_LegNotaCr = False
                        Exit Function
                    End If
                End If
                ' The part of the name beyond LineLen becomes a second "@" line of up to LineLen
                ' more characters; the length test uses the name before ReemP.
                If Fis3 And NombArt.Length > LineLen Then marcafinimpr = Impr_thfka.SendCmd("@" & Mid$(NombArt, LineLen + 1, LineLen))
                ' The lot line is sent only when both column 18 and column 19 hold text, e.g.
                ' "Lote # L7-A".
                If CStr(dg(18, i8).Value) <> "" And CStr(dg(19, i8).Value) <> "" Then
                    Dim prod4 As String = "Lote # " & dg(18, i8).Value & "-" & dg(19, i8).Value
                    marcafinimpr = Impr_thfka.SendCmd("@" & Left$(prod4, LineLen))
                End If
                ' Compared with Nothing, an empty column 7 is skipped as well.
                If Fis2 And dg(7, i8).Value <> Nothing Then marcafinimpr = Impr_thfka.SendCmd("@ Garantia: " & Left$(CStr(dg(7, i8).Value), LineLen))
                ' Serials print only while PREPARAsERIAL is False. The loop stops one short of the
                ' last "#" piece, so each serial must end with "#": "A1#B2#" prints "S/N: A1" and
                ' "S/N: B2", while "A1#B2" prints only A1.
                If Trim$(CStr(dg(10, i8).Value)) <> Nothing And PREPARAsERIAL = False Then
                    Dim arr7() As String
                    arr7 = Split(CStr(dg(10, i8).Value), "#")
                    Dim ij As Integer
                    For ij = LBound(arr7) To UBound(arr7) - 1
                        marcafinimpr = Impr_thfka.SendCmd("@" & Left$("S/N: " & arr7(ij), LineLen))
                        Thread.Sleep(1000 * 0.02)
                    Next ij
                End If
            Next i8
            ' Sent after the last row; its failure aborts before any discount, surcharge or
            ' payment step.
            marcafinimpr = Impr_thfka.SendCmd("3")
            Thread.Sleep(1000 * 0.05)
            If Not marcafinimpr Then
                BIO_CancelTR()
                BIO_LegNotaCr = False
                Exit Function
            End If
            ' The barcode needs both Fis5 and SIcodigobarra. BIO_CodigoBarra returns the full
            ' command, and an empty result or a failed send does not stop the document.
            If Fis5 Then
                If SIcodigobarra Then
                    Dim nrofac As String
                    nrofac = BIO_CodigoBarra(PedNum, "y")
                    If nrofac <> "" Then
                        marcafinimpr = Impr_thfka.SendCmd(nrofac)
                    End If
                End If
            End If
            ' The document discount and surcharge use the same "GP-*" and "GP+*" forms as the
            ' per-item value, each at two decimals and each aborting on failure; zero or negative
            ' values send nothing.
            If prdes > 0 Then
                Dim prod3 As String = Format(prdes, "0.00")
                marcafinimpr = Impr_thfka.SendCmd("GP-*" & prod3)
                Thread.Sleep(1000 * 0.05)
                If Not marcafinimpr Then
                    BIO_CancelTR()
                    BIO_LegNotaCr = False
                    Exit Function
                End If
            End If
            If prRec > 0 Then
                Dim prod3 As String = Format(prRec, "0.00")
                marcafinimpr = Impr_thfka.SendCmd("GP+*" & prod3)
                Thread.Sleep(1000 * 0.05)
                If Not marcafinimpr Then
                    BIO_CancelTR()
                    BIO_LegNotaCr = False
                    Exit Function
                End If
            End If
            ' Trailer lines count from as4, which starts at 0, so the first one is "i01" again
            ' however many lines POr1 used. mensajeNuevo of two characters or fewer is skipped.
            If mensajeNuevo.Length > 2 Then
                as4 += 1
                marcafinimpr = Impr_thfka.SendCmd("i" & Format(as4, "00") & Left$(mensajeNuevo, textolong))
            End If
            If Fis8 Then
                as4 += 1
                ' With Fis8, text from ColetillaTasaCambioFiscal for MontoApagar follows, cut to
                ' 48 characters: "i02" after a message, otherwise "i01".
                marcafinimpr = Impr_thfka.SendCmd("i" & Format(as4, "00") & Left$(ColetillaTasaCambioFiscal(MontoApagar, 0), textolong))
            End If
            ' With Cond_pago set and no IGTF amount, the fixed command "109" replaces the detailed
            ' payment. A positive NmontoIGTF, or Cond_pago False, goes through BIO_MediosdePagos
            ' with all the amounts.
            If Cond_pago Then
                If NmontoIGTF > 0 Then
                    marcafinimpr = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, NmontoIGTF)

                Else
                    marcafinimpr = Impr_thfka.SendCmd("109")
                End If
                Thread.Sleep(1000 * 0.05)
            Else
                marcafinimpr = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, NmontoIGTF)
                Thread.Sleep(1000 * 0.05)
            End If
            ' Only the payment step's result can set PFNerror at this stage; the trailer and
            ' barcode results are overwritten.
            If Not marcafinimpr Then PFNerror = True
            ' "199" is sent when VlFlag50 is 1 and its result is not used.
            If VlFlag50 = 1 Then
                marcafinimpr = Impr_thfka.SendCmd("199")
            End If
            If Not PFNerror Then
                BIO_LegNotaCr = True
            Else
                ' On failure the document is cancelled only when the status read returns True;
                ' otherwise the function just returns False.
                If BIO_GetReadStatus() Then
                    BIO_CancelTR()
                End If
                BIO_LegNotaCr = False
            End If
        Catch ex As Exception
            ' Any exception inside the block, including a failed conversion of a grid cell, shows
            ' this message, cancels and leaves PFNerror True for the caller.
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", MsgBoxStyle.Critical, "Error al facturar")
            BIO_CancelTR()
            PFNerror = True
            BIO_LegNotaCr = False
        End Try
    End Function
    ''' <summary>
    ''' Sends the same command sequence as BIO_LegNotaCr with item prefix "D+" and a 127-character
    ''' item width. Transporte and CajasBul take the place of the carta and patient parameters. The
    ''' result, PFNerror and cancellation follow the same rules.
    ''' </summary>
    Friend Function BIO_LegNotaDebito(ByVal det_Pago As String, ByVal Obji As Object, ByVal MontoApagar As Double,
ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double,
ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String,
ByVal diri As String, ByVal tili As String,
ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String,
ByVal Transporte As String, ByVal CajasBul As String, ByVal MontosPagados() As Double, ByVal MontosPagadosDet() As String, ByVal Mipago1 As Double, ByVal mensajeNuevo As String, ByVal PedNum As Integer, ByVal nota1 As String, ByVal nota2 As String, ByVal Serialprt1 As String, ByVal NmontoIGTF As Double) As Boolean

        Dim Vendedoresf As String
        Dim direc, telef As String
        Dim dg As DataGridView
        Dim NombArt As String
        Dim MontoSumaMasIva, detaTaxa As Double
        Dim i As Double
        Dim POr1, as4 As Short
        Dim tasifi As Double
        Dim Porcdes As Double
        Dim vporc As Double
        Dim o As Double
        Dim LineLen As Integer
        Dim Fletras As String
        POr1 = 0
        dg = Obji
        ' Wider than the 120 used by BIO_LegNotaCr, so names are cut and continued at 127 here.
        LineLen = 127
        ' Items here start "GD+" plus the tax digit, e.g. "GD+110.50||2.000||Tornillo".
        Fletras = "D+"
        BIO_Iniciopts()
        ' Same two-read status check: True counts as a fault, and a port reopen gets one more
        ' read.
        If BIO_GetReadStatus() Then
            PFNerror = True
            Thread.Sleep(1000 * 0.1)
            BIO_IniciarPuertosInForze()
            If BIO_GetReadStatus() Then
                PFNerror = True
            Else
                PFNerror = False
            End If
        End If
        If PFNerror Then
            BIO_CancelTR()
            BIO_LegNotaDebito = False
            Exit Function
        End If
        BIO_LegNotaDebito = False
        BIO_Checkflagf21()
        Thread.Sleep(1000 * 0.02)
        Dim marcafinimpr As Boolean
        Dim textolong As Integer
        Dim extralong As Integer
        textolong = 48
        Try
            If clinti = "" Then clinti = "No Aplica"
            If cii = "" Then cii = "No Aplica"
            ' Client and ID failures abort immediately; the reference sends below only set
            ' PFNerror.
            marcafinimpr = Impr_thfka.SendCmd("iS*" & Left$(clinti, 34))
            If Not marcafinimpr Then
                BIO_CancelTR()
                BIO_LegNotaDebito = False
                Exit Function
            End If
            marcafinimpr = Impr_thfka.SendCmd("iR*" & Left$(cii, 30))
            If Not marcafinimpr Then
                BIO_CancelTR()
                BIO_LegNotaDebito = False
                Exit Function
            End If
            If Serialprt1 = "" Then Serialprt1 = "No Aplica"
            marcafinimpr = Impr_thfka.SendCmd("iF*" & Left$(nota1, 15))
            If Not marcafinimpr Then PFNerror = True
            marcafinimpr = Impr_thfka.SendCmd("iI*" & Left$(Serialprt1, 32))
            If Not marcafinimpr Then PFNerror = True
            ' First six plus last two characters of nota2.
            marcafinimpr = Impr_thfka.SendCmd("iD*" & Left$(nota2, 6) & Right$(nota2, 2))
            If Not marcafinimpr Then PFNerror = True
            ' Address and phone use the same numbering as BIO_LegNotaCr, and addresses beyond 96
            ' characters are cut.
            If diri <> Nothing Then
                POr1 += 1
                marcafinimpr = Impr_thfka.SendCmd("i" & Format(POr1, "00") & Left$(diri, textolong))
                If diri.Length > textolong Then
                    POr1 += 1
                    marcafinimpr = Impr_thfka.SendCmd("i" & Format(POr1, "00") & Mid$(diri, textolong + 1, textolong))
                End If
            End If
            If tili <> Nothing Then
                POr1 += 1
                marcafinimpr = Impr_thfka.SendCmd("i" & Format(POr1, "00") & Left$("Tlf: " & tili, textolong))
            End If
            ' Checked once after the header; the address and phone results are not part of it.
            If PFNerror Then
                BIO_CancelTR()
                BIO_LegNotaDebito = False
                Exit Function
            End If
            Dim Cpart As Char
            For i8 = 0 To dg.Rows.Count - 1
                ' Tax digit from column 5's text against DevTaxNameSTR; unmatched text uses '0'.
                If dg(5, i8).Value = DevTaxNameSTR(0) Then
                    Cpart = "0"c
                ElseIf dg(5, i8).Value = DevTaxNameSTR(1) Then
                    Cpart = "1"c
                ElseIf dg(5, i8).Value = DevTaxNameSTR(2) Then
                    Cpart = "2"c
                ElseIf dg(5, i8).Value = DevTaxNameSTR(3) Then
                    Cpart = "3"c
                Else
                    Cpart = "0"c
                End If
                tasifi = 0
                If IsNumeric(dg(16, i8).Value) Then
                    tasifi = dg(16, i8).Value
                End If
                detaTaxa = dg(3, i8).Value
                MontoSumaMasIva = detaTaxa * CDbl(dg(0, i8).Value)
                NombArt = dg(2, i8).Value
                If Fis1 Then NombArt = "|" & dg(1, i8).Value.ToString & "|" & dg(2, i8).Value
                NombArt = NombArt
                ' Rows with a non-positive column 0 become "@" text lines.
                If CDbl(dg(0, i8).Value) <= 0 Then
                    marcafinimpr = Impr_thfka.SendCmd("@" & Left$(NombArt, LineLen))
                Else
                    Dim cnt11 As String = Format(detaTaxa, "0.00")
                    Dim cnt12 As String = Format(CDbl(dg(0, i8).Value), "0.000")
                    Dim cnt13 As String = "G" & Fletras & Cpart & cnt11 & "||" & cnt12 & "||" & Left$(ReemP(NombArt), LineLen)
                    Dim secu1 As Integer = 0
                    marcafinimpr = Impr_thfka.SendCmd(cnt13)
                    ' Pauses once on success and 15 times (about 0.9 s) on failure before aborting
                    ' below.
                    Do
                        Thread.Sleep(1000 * 0.06)
                        secu1 += 1
                    Loop While Not (marcafinimpr Or secu1 = 15)
                    If secu1 = 15 And marcafinimpr = False Then
                        TotalWorkBs = MontoSumaMasIva
                        BIO_GetReadStatus()
                        BIO_CancelTR()
                        BIO_LegNotaDebito = False
                        Exit Function
                    End If
                End If
                ' Per-item value from column 16 at two decimals; its failure aborts the document.
                If tasifi > 0 Then
                    Dim prod3 As String = Format(tasifi, "0.00")
                    marcafinimpr = Impr_thfka.SendCmd("GP-*" & prod3)
                    Thread.Sleep(1000 * 0.05)
                    If Not marcafinimpr Then
                        BIO_CancelTR()
                        BIO_LegNotaDebito = False
                        Exit Function
                    End If
                End If
                If Fis3 And NombArt.Length > LineLen Then marcafinimpr = Impr_thfka.SendCmd("@" & Mid$(NombArt, LineLen + 1, LineLen))
                If CStr(dg(18, i8).Value) <> "" And CStr(dg(19, i8).Value) <> "" Then
                    Dim prod4 As String = "Lote # " & dg(18, i8).Value & "-" & dg(19, i8).Value
                    marcafinimpr = Impr_thfka.SendCmd("@" & Left$(prod4, LineLen))
                End If
                If Fis2 And dg(7, i8).Value <> Nothing Then marcafinimpr = Impr_thfka.SendCmd("@ Garantia: " & Left$(CStr(dg(7, i8).Value), LineLen))
                ' Each serial needs a trailing "#", because the last split piece is never printed.
                If Trim$(CStr(dg(10, i8).Value)) <> Nothing And PREPARAsERIAL = False Then
                    Dim arr7() As String
                    arr7 = Split(CStr(dg(10, i8).Value), "#")
                    Dim ij As Integer
                    For ij = LBound(arr7) To UBound(arr7) - 1
                        marcafinimpr = Impr_thfka.SendCmd("@" & Left$("S/N: " & arr7(ij), LineLen))
                        Thread.Sleep(1000 * 0.02)
                    Next ij
                End If
            Next i8
            ' Sent after the last row; failure aborts before totals and payment.
            marcafinimpr = Impr_thfka.SendCmd("3")
            Thread.Sleep(1000 * 0.05)
            If Not marcafinimpr Then
                BIO_CancelTR()
                BIO_LegNotaDebito = False
                Exit Function
            End If
            If Fis5 Then
                If SIcodigobarra Then
                    Dim nrofac As String
                    nrofac = BIO_CodigoBarra(PedNum, "y")
                    If nrofac <> "" Then
                        marcafinimpr = Impr_thfka.SendCmd(nrofac)
                    End If
                End If
            End If
            ' Discount and surcharge are sent only when positive, and each aborts on failure.
            If prdes > 0 Then
                Dim prod3 As String = Format(prdes, "0.00")
                marcafinimpr = Impr_thfka.SendCmd("GP-*" & prod3)
                Thread.Sleep(1000 * 0.05)
                If Not marcafinimpr Then
                    BIO_CancelTR()
                    BIO_LegNotaDebito = False
                    Exit Function
                End If
            End If
            If prRec > 0 Then
                Dim prod3 As String = Format(prRec, "0.00")
                marcafinimpr = Impr_thfka.SendCmd("GP+*" & prod3)
                Thread.Sleep(1000 * 0.05)
                If Not marcafinimpr Then
                    BIO_CancelTR()
                    BIO_LegNotaDebito = False
                    Exit Function
                End If
            End If
            ' as4 restarts trailer numbering at "i01", independent of POr1.
            If mensajeNuevo.Length > 2 Then
                as4 += 1
                marcafinimpr = Impr_thfka.SendCmd("i" & Format(as4, "00") & Left$(mensajeNuevo, textolong))
            End If
            If Fis8 Then
                as4 += 1
                marcafinimpr = Impr_thfka.SendCmd("i" & Format(as4, "00") & Left$(ColetillaTasaCambioFiscal(MontoApagar, 0), textolong))
            End If
            ' "109" only for Cond_pago with no IGTF amount; everything else goes through
            ' BIO_MediosdePagos.
            If Cond_pago Then
                If NmontoIGTF > 0 Then
                    marcafinimpr = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, NmontoIGTF)

                Else
                    marcafinimpr = Impr_thfka.SendCmd("109")
                End If
                Thread.Sleep(1000 * 0.05)
            Else
                marcafinimpr = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, NmontoIGTF)
                Thread.Sleep(1000 * 0.05)
            End If
            ' The payment result is the last one that feeds PFNerror before the return value is
            ' chosen.
            If Not marcafinimpr Then PFNerror = True
            If VlFlag50 = 1 Then
                marcafinimpr = Impr_thfka.SendCmd("199")
            End If
            If Not PFNerror Then
                BIO_LegNotaDebito = True
            Else
                If BIO_GetReadStatus() Then
                    BIO_CancelTR()
                End If
                BIO_LegNotaDebito = False
            End If
        Catch ex As Exception
            ' Any exception in the block cancels and leaves PFNerror True for the caller.
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", MsgBoxStyle.Critical, "Error al facturar")
            BIO_CancelTR()
            PFNerror = True
            BIO_LegNotaDebito = False
        End Try
    End Function
End Class
