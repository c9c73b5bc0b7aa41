' Prints credit notes and debit notes on a fiscal printer by sending a fixed sequence of text
' commands through Impr_thfka.SendCmd, built from a DataGridView of item rows plus header, footer
' and payment values passed in. Each function first checks the port with BIO_GetReadStatus and may
' reinitialize it once. It then sends the customer header, one item command per grid row with
' optional text sub-lines, a closing command, a global discount or surcharge, footer lines and the
' payment. A checked failure calls BIO_CancelTR and returns False, and the shared PFNerror flag
' carries errors across steps and decides the final result. Option Strict Off is what allows
' Object grid cells to be assigned to and compared with strings and doubles without explicit
' casts.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Partial Public Class FiscalPrinters_TheFactory

    ''' <summary>
    ''' Sends one credit note and returns True only when every checked command succeeded and
    ''' PFNerror is still False at the end. By use, grid column 0 is formatted as the quantity, 3 as
    ''' the unit price, 2 as the description, 1 as a prefix code, 5 as the tax name and 16 as a line
    ''' discount, while 7, 10, 18 and 19 feed the extra text lines.
    ''' </summary>
    Friend Function Pantum_LegNotaCr(ByVal det_Pago As String, ByVal Obji As Object, ByVal MontoApagar As Double,
                               ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double,
                               ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String,
                               ByVal diri As String, ByVal tili As String, ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String,
                               ByVal cartaAval As String, ByVal cartafecha As String, ByVal ciipaciente As String, ByVal cpaciente As String,
                               ByVal chistoria As String, ByVal cintervencion As String, ByVal MontosPagados() As Double,
                               ByVal MontosPagadosDet() As String, ByVal Mipago1 As Double, ByVal mensajeNuevo As String, ByVal PedNum As Integer,
                               ByVal nota1 As String, ByVal nota2 As String, ByVal Serialprt1 As String, ByVal NmontoIGTF As Double) As Boolean

        ' The implicit conversion from Object happens before the Try, so a non-grid argument
        ' throws to the caller instead of reaching the Catch block below.
        Dim dvg As DataGridView = Obji
        Dim prID, Total As Double
        Dim prdesLinea As Double
        Dim estado As Char
        Dim LS As Boolean  'estado de las impresiones de lineas que se envían al Fiscal
        Dim codpr As Short
        Dim codigo As Short
        ' Large (127) is the cut length for item descriptions and "@" text lines. largo, set to 40
        ' inside the Try, is the width used for header and footer "i" lines.
        Dim Large As Integer = 127
        ' This prefix is placed right after "G" in every item command, and it is the only value
        ' that differs from Pantum_LegNotaDebito, which uses "D+".
        Dim estadoG As String = "C+"

        Dim largo As Integer


        BIO_Iniciopts()

        ' A True read status is treated as an error. After a 100 ms pause the ports are
        ' reinitialized and the status is checked once more, and only a False result on that
        ' second check clears PFNerror.
        If BIO_GetReadStatus() Then
            PFNerror = True
            Threading.Thread.Sleep(100)
            BIO_IniciarPuertosInForze()
            If BIO_GetReadStatus() Then
                PFNerror = True
            Else : PFNerror = False
            End If
        End If

        ' If the first status check returned False, PFNerror keeps whatever value it already had,
        ' so a True left over from an earlier run also ends the call here.
        If PFNerror Then
            BIO_CancelTR()
            Return False
        End If

        BIO_Checkflagf21()

        Threading.Thread.Sleep(20)
        Try
            'Imprimir el encabezado y pie de la factura
            largo = 40
            ' Empty name or ID values are replaced with "No Aplica", so the commands that follow
            ' always carry text.
            If clinti = "" Then
                clinti = "No Aplica"
            End If
            If cii = "" Then : cii = "No Aplica"

            End If
            ' The ID is cut to 30 characters. A failure on this command or on the name command
            ' cancels the note at once.
            LS = Impr_thfka.SendCmd("iR*" & VB.Left(cii, 30))
            If Not LS Then : BIO_CancelTR() : Return False

            End If
            ' Only the first 27 characters (largo - 13) of the name go here. For example, a
            ' 50-character name sends characters 1–27 here and characters 28–50, upper-cased, on
            ' the "i00" line below.
            LS = Impr_thfka.SendCmd("iS*" & VB.Left(clinti, largo - 13))
            If Not LS Then : BIO_CancelTR() : Return False

            End If
            If clinti.Length > largo - 13 Then
                LS = Impr_thfka.SendCmd("i00" & Strings.Mid(VB.UCase(clinti), largo - 13 + 1, largo))
            End If

            ' An empty serial defaults to "N/A" before it is sent with the "iI*" command.
            If Serialprt1 = "" Then : Serialprt1 = "N/A"
            End If
            ' Failures of this command and the next two only set PFNerror. That flag is checked
            ' once after the address and phone lines, so all header lines are attempted first.
            LS = Impr_thfka.SendCmd("iF*" & VB.Left(nota1, 15))
            If Not LS Then : PFNerror = True
            End If

            ' Sends the first 6 and last 2 characters of nota2. For example, "ABCDEFGHIJ" becomes
            ' "ABCDEFIJ", and a text of 6 characters or fewer has its last 2 characters repeated
            ' ("ABC" becomes "ABCBC").
            LS = Impr_thfka.SendCmd("iD*" & VB.Left(nota2, 6) & Right(nota2, 2))
            If Not LS Then : PFNerror = True
            End If
            LS = Impr_thfka.SendCmd("iI*" & VB.Left(Serialprt1, 32))
            If Not LS Then : PFNerror = True
            End If

            ' In VB a string compared with Nothing equals "", so empty values are skipped. codpr
            ' starts at 0, so the address is "i01" and the phone is "i01" or "i02". Failures of
            ' these two lines are not checked.
            If (diri <> Nothing) Then
                codpr += 1
                LS = Impr_thfka.SendCmd("i" & VB.Format(codpr, "00") & VB.Left(diri, largo))
            End If

            If tili <> Nothing Then

                codpr += 1
                LS = Impr_thfka.SendCmd("i" & VB.Format(codpr, "00") & VB.Left("Tlf: " & tili, largo))
            End If


            If PFNerror Then
                BIO_CancelTR()
                Return False
            End If


            ' ENVÍO DE LA DESCRIPCION DE LAS LINEAS DE PRODUCTOS
            For i As Integer = 0 To dvg.Rows.Count - 1
                ' The tax-name text in column 5 is matched against DevTaxNameSTR(0) through (3) to
                ' get the rate digit "0"–"3". A name that matches none of them falls back to "0".
                If dvg.Item(5, i).Value = DevTaxNameSTR(0) Then
                    estado = "0"
                ElseIf dvg.Item(5, i).Value = DevTaxNameSTR(1) Then
                    estado = "1"
                ElseIf dvg.Item(5, i).Value = DevTaxNameSTR(2) Then
                    estado = "2"

                ElseIf dvg.Item(5, i).Value = DevTaxNameSTR(3) Then
                    estado = "3"
                Else
                    estado = "0"
                End If

                ' A non-numeric or empty discount cell counts as 0, so no discount command is sent
                ' for that row.
                If IsNumeric(dvg.Item(16, i).Value) Then
                    prdesLinea = dvg.Item(16, i).Value
                Else
                    prdesLinea = 0
                End If

                ' Total (price × quantity) is used only to set TotalWorkBs when an item command
                ' fails.
                prID = dvg.Item(3, i).Value
                Total = prID * CDbl(dvg.Item(0, i).Value)

                Dim line2 As String = dvg.Item(2, i).Value

                ' With FIS1 the description is prefixed by the column-1 code, as
                ' "|code|description". This longer text is the one that is cut and, with FIS3,
                ' continued.
                If (FIS1) Then
                    line2 = "|" & dvg.Item(1, i).Value.ToString & "|" & dvg.Item(2, i).Value
                End If

                Dim linea As String = line2

                ' A quantity of zero or less prints the description as a plain "@" text line
                ' instead of a sold item.
                If CDbl(dvg.Item(0, i).Value) <= 0 Then
                    LS = Impr_thfka.SendCmd("@" & VB.Left(linea, Large))
                Else
                    Dim P1s As String = Format(prID, "0.00")

                    Dim Q1s As String = Format(CDbl(dvg.Item(0, i).Value), "0.000")
                    ' Example: estado "1", price 12.5 and quantity 2 give "GC+112.50||2.000||"
                    ' followed by the ReemP result cut to 127 characters.
                    Dim cv1 As String = "G" & estadoG & estado & P1s & "||" & Q1s & "||" & VB.Left(ReemP(linea), Large)


                    ' SendCmd is called once. The loop then waits 60 ms per pass, leaving after
                    ' one pass if LS is True and after 15 passes (about 900 ms) if it is False.
                    Dim j1 As Integer = 0
                    LS = Impr_thfka.SendCmd(cv1)
                    Do
                        Threading.Thread.Sleep(60)
                        j1 += 1
                    Loop Until LS Or j1 = 15
                    ' On a failed item, TotalWorkBs receives that row's total (for example 12.50 ×
                    ' 2 = 25) before the status is read and the note is cancelled.
                    If j1 = 15 And LS = False Then
                        TotalWorkBs = Total
                        BIO_GetReadStatus()
                        BIO_CancelTR()
                        Return False
                    End If

                End If

                ' The row's discount command goes right after its item command, so it applies to
                ' that item. A failure cancels the note.
                If prdesLinea > 0 Then
                    Dim descu1 As String
                    descu1 = Format(prdesLinea, "0.00")
                    LS = Impr_thfka.SendCmd("GP-*" & descu1)
                    Threading.Thread.Sleep(50)
                    If Not LS Then : BIO_CancelTR() : Return False

                    End If
                End If

                ' With FIS3, a description longer than 127 characters gets a second text line with
                ' characters 128–254. Anything beyond that is not printed.
                If FIS3 And linea.Length > Large Then
                    LS = Impr_thfka.SendCmd("@" & Mid(linea, Large + 1, Large))
                End If

                ' A lot line is printed only when both columns 18 and 19 hold text, for example
                ' "Lote # A12-B7".
                If CStr(dvg.Item(18, i).Value) <> "" And CStr(dvg.Item(19, i).Value) <> "" Then
                    Dim lot As String = "Lote # " & dvg.Item(18, i).Value & "-" & dvg.Item(19, i).Value
                    LS = Impr_thfka.SendCmd("@" & VB.Left(lot, Large))
                End If

                If FIS2 And dvg.Item(7, i).Value <> Nothing Then
                    LS = Impr_thfka.SendCmd("@ Garantia: " & Left(dvg.Item(7, i).Value, Large))
                End If

                ' Serials are split on "#", and the loop stops one element short, so the text
                ' after the last "#" is skipped. "A1#B2#" prints A1 and B2, while "A1#B2" prints
                ' only A1. Nothing is printed when PREPARAsERIAL is True.
                If Trim(dvg.Item(10, i).Value) <> Nothing And PREPARAsERIAL = False Then
                    Dim cservs As String() = Split(dvg.Item(10, i).Value, "#")
                    For j As Integer = LBound(cservs) To UBound(cservs) - 1
                        LS = Impr_thfka.SendCmd("@" & VB.Left("S/N: " & cservs(j), Large))
                        Threading.Thread.Sleep(20)
                    Next j
                End If

            Next

            ' This command is sent once after all rows and before the global adjustments, and a
            ' failure cancels the note.
            LS = Impr_thfka.SendCmd("3")
            Threading.Thread.Sleep(50)

            If Not LS Then : BIO_CancelTR() : Return False

            End If

            ' A barcode command is sent only when FIS5 and SIcodigobarra are both set and
            ' BIO_CodigoBarra returns a non-empty string.
            If FIS5 Then
                If SIcodigobarra = True Then
                    Dim cdbarra As String
                    cdbarra = BIO_CodigoBarra(PedNum, "y")
                    If cdbarra <> "" Then
                        LS = Impr_thfka.SendCmd(cdbarra)
                    End If
                End If
            End If

            ' The global discount and surcharge are sent after the "3" command, as percentages
            ' formatted "0.00". Each one is skipped when its value is 0 or less.
            If prdes > 0 Then
                Dim descu1 As String
                descu1 = Format(prdes, "0.00")
                LS = Impr_thfka.SendCmd("GP-*" & descu1)
                Threading.Thread.Sleep(50)
                If Not LS Then : BIO_CancelTR() : Return False
                End If
            End If

            If prRec > 0 Then
                Dim agre1 As String
                agre1 = Format(prRec, "0.00")
                LS = Impr_thfka.SendCmd("GP+*" & agre1)
                Threading.Thread.Sleep(50)
                If Not LS Then : BIO_CancelTR() : Return False
                End If
            End If

            Dim codcoP As String = "CONTADO"
            ' For credit, the due-date text is cut to 40 characters before being joined with the
            ' order number.
            If Cond_pago Then codcoP = VB.Left("CREDITO, Vence: " & FechaVence, largo)

            Dim negloco As String = ""
            ' Example: PedNum 123 in cash gives "Pedido: 123 CONTADO ", which is cut to 40
            ' characters when sent.
            negloco = "Pedido: " & PedNum & " " & codcoP & " "

            ' codigo is a separate counter that also starts at 0, so footer lines are numbered
            ' from "i01", up to "i04" when all optional lines are present.
            codigo += 1
            LS = Impr_thfka.SendCmd("i" & VB.Format(codigo, "00") & VB.Left(negloco, largo))

            ' Vendor names of 2 characters or fewer are skipped. A vendor or message value of
            ' Nothing throws on .Length and ends in the Catch block.
            If vendedor.Length > 2 Then
                codigo += 1
                LS = Impr_thfka.SendCmd("i" & VB.Format(codigo, "00") & VB.Left("Vendedor: " & vendedor, largo))
            End If

            If mensajeNuevo.Length > 2 Then
                codigo += 1
                LS = Impr_thfka.SendCmd("i" & VB.Format(codigo, "00") & VB.Left(mensajeNuevo.ToUpper, largo))
            End If


            ' With FIS8, one more footer line holds the text returned by ColetillaTasaCambioFiscal
            ' for MontoApagar, cut to 40 characters.
            If FIS8 Then
                codigo += 1

                LS = Impr_thfka.SendCmd("i" & VB.Format(codigo, "00") & VB.Left(ColetillaTasaCambioFiscal(MontoApagar, 0), largo))

            End If


            'Formas de pago
            If Cond_pago Then
                ' Credit with no IGTF amount sends the fixed "109" command. Cash, or credit with
                ' an IGTF amount, goes through BIO_MediosdePagos with the payment arrays.
                If NmontoIGTF > 0 Then
                    LS = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, NmontoIGTF)
                    Threading.Thread.Sleep(50)
                Else
                    LS = Impr_thfka.SendCmd("109")
                    Threading.Thread.Sleep(50)
                End If
            Else
                LS = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, NmontoIGTF)
                Threading.Thread.Sleep(50)
            End If
            ' A failed payment step cancels the note.
            If Not LS Then : BIO_CancelTR() : Return False
            End If
            If VlFlag50 = 1 Then
                LS = Impr_thfka.SendCmd("199")
            End If

            ' From here the result depends on PFNerror alone. The LS values from footer commands
            ' are not checked here.
            If PFNerror = False Then
                Return True
            Else
                ' On a flagged error, BIO_CancelTR is called only if the read status reports True.
                ' The function returns False in both cases.
                If BIO_GetReadStatus() Then
                    BIO_CancelTR()
                End If
                Return False
            End If

        Catch ex As Exception
            ' Any runtime error, such as a non-numeric price or quantity cell in CDbl, shows this
            ' message, cancels the note and leaves PFNerror True.
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Error al facturar")
            BIO_CancelTR()
            PFNerror = True
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sends a debit note through the same command sequence and status checks as Pantum_LegNotaCr.
    ''' The only difference is that item commands start with "GD+".
    ''' </summary>
    Friend Function Pantum_LegNotaDebito(ByVal det_Pago As String, ByVal Obji As Object, ByVal MontoApagar As Double,
                               ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double,
                               ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String,
                               ByVal diri As String, ByVal tili As String, ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String,
                               ByVal cartaAval As String, ByVal cartafecha As String, ByVal ciipaciente As String, ByVal cpaciente As String,
                               ByVal chistoria As String, ByVal cintervencion As String, ByVal MontosPagados() As Double,
                               ByVal MontosPagadosDet() As String, ByVal Mipago1 As Double, ByVal mensajeNuevo As String, ByVal PedNum As Integer,
                               ByVal nota1 As String, ByVal nota2 As String, ByVal Serialprt1 As String, ByVal NmontoIGTF As Double) As Boolean

        Dim dvg As DataGridView = Obji
        Dim prID, Total As Double
        Dim prdesLinea As Double
        Dim estado As Char
        Dim LS As Boolean  'estado de las impresiones de lineas que se envían al Fiscal
        Dim codpr As Short
        Dim codigo As Short
        Dim Large As Integer = 127
        ' Differs from the credit note version only in this prefix.
        Dim estadoG As String = "D+"

        Dim largo As Integer


        BIO_Iniciopts()

        ' The port is reinitialized once when the first read status is True, and the outcome is
        ' stored in PFNerror.
        If BIO_GetReadStatus() Then
            PFNerror = True
            Threading.Thread.Sleep(100)
            BIO_IniciarPuertosInForze()
            If BIO_GetReadStatus() Then
                PFNerror = True
            Else : PFNerror = False
            End If
        End If

        If PFNerror Then
            BIO_CancelTR()
            Return False
        End If

        BIO_Checkflagf21()

        Threading.Thread.Sleep(20)
        Try
            'Imprimir el encabezado y pie de la factura
            largo = 40
            If clinti = "" Then
                clinti = "No Aplica"
            End If
            If cii = "" Then : cii = "No Aplica"

            End If
            LS = Impr_thfka.SendCmd("iR*" & VB.Left(cii, 30))
            If Not LS Then : BIO_CancelTR() : Return False

            End If
            ' The name is split at 27 characters: the first part goes here and any rest goes on
            ' the "i00" line.
            LS = Impr_thfka.SendCmd("iS*" & VB.Left(clinti, largo - 13))
            If Not LS Then : BIO_CancelTR() : Return False

            End If
            If clinti.Length > largo - 13 Then
                LS = Impr_thfka.SendCmd("i00" & Strings.Mid(VB.UCase(clinti), largo - 13 + 1, largo))
            End If

            If Serialprt1 = "" Then : Serialprt1 = "N/A"
            End If
            LS = Impr_thfka.SendCmd("iF*" & VB.Left(nota1, 15))
            If Not LS Then : PFNerror = True
            End If

            LS = Impr_thfka.SendCmd("iD*" & VB.Left(nota2, 6) & Right(nota2, 2))
            If Not LS Then : PFNerror = True
            End If
            LS = Impr_thfka.SendCmd("iI*" & VB.Left(Serialprt1, 32))
            If Not LS Then : PFNerror = True
            End If

            If (diri <> Nothing) Then
                codpr += 1
                LS = Impr_thfka.SendCmd("i" & VB.Format(codpr, "00") & VB.Left(diri, largo))
            End If

            If tili <> Nothing Then

                codpr += 1
                LS = Impr_thfka.SendCmd("i" & VB.Format(codpr, "00") & VB.Left("Tlf: " & tili, largo))
            End If


            ' Reached after all header lines; any failed fiscal, document or serial header line
            ' ends the note here.
            If PFNerror Then
                BIO_CancelTR()
                Return False
            End If


            ' ENVÍO DE LA DESCRIPCION DE LAS LINEAS DE PRODUCTOS
            For i As Integer = 0 To dvg.Rows.Count - 1
                If dvg.Item(5, i).Value = DevTaxNameSTR(0) Then
                    estado = "0"
                ElseIf dvg.Item(5, i).Value = DevTaxNameSTR(1) Then
                    estado = "1"
                ElseIf dvg.Item(5, i).Value = DevTaxNameSTR(2) Then
                    estado = "2"

                ElseIf dvg.Item(5, i).Value = DevTaxNameSTR(3) Then
                    estado = "3"
                Else
                    estado = "0"
                End If

                If IsNumeric(dvg.Item(16, i).Value) Then
                    prdesLinea = dvg.Item(16, i).Value
                Else
                    prdesLinea = 0
                End If

                prID = dvg.Item(3, i).Value
                Total = prID * CDbl(dvg.Item(0, i).Value)

                Dim line2 As String = dvg.Item(2, i).Value

                If (FIS1) Then
                    line2 = "|" & dvg.Item(1, i).Value.ToString & "|" & dvg.Item(2, i).Value
                End If

                Dim linea As String = line2

                If CDbl(dvg.Item(0, i).Value) <= 0 Then
                    LS = Impr_thfka.SendCmd("@" & VB.Left(linea, Large))
                Else
                    Dim P1s As String = Format(prID, "0.00")

                    Dim Q1s As String = Format(CDbl(dvg.Item(0, i).Value), "0.000")
                    ' Example: estado "2", price 5 and quantity 1.5 give "GD+25.00||1.500||"
                    ' followed by the description.
                    Dim cv1 As String = "G" & estadoG & estado & P1s & "||" & Q1s & "||" & VB.Left(ReemP(linea), Large)


                    ' The note continues once LS is True. With LS False, the loop waits 15 × 60 ms
                    ' and the note is then cancelled.
                    Dim j1 As Integer = 0
                    LS = Impr_thfka.SendCmd(cv1)
                    Do
                        Threading.Thread.Sleep(60)
                        j1 += 1
                    Loop Until LS Or j1 = 15
                    If j1 = 15 And LS = False Then
                        TotalWorkBs = Total
                        BIO_GetReadStatus()
                        BIO_CancelTR()
                        Return False
                    End If

                End If

                If prdesLinea > 0 Then
                    Dim descu1 As String
                    descu1 = Format(prdesLinea, "0.00")
                    LS = Impr_thfka.SendCmd("GP-*" & descu1)
                    Threading.Thread.Sleep(50)
                    If Not LS Then : BIO_CancelTR() : Return False

                    End If
                End If

                If FIS3 And linea.Length > Large Then
                    LS = Impr_thfka.SendCmd("@" & Mid(linea, Large + 1, Large))
                End If

                If CStr(dvg.Item(18, i).Value) <> "" And CStr(dvg.Item(19, i).Value) <> "" Then
                    Dim lot As String = "Lote # " & dvg.Item(18, i).Value & "-" & dvg.Item(19, i).Value
                    LS = Impr_thfka.SendCmd("@" & VB.Left(lot, Large))
                End If

                If FIS2 And dvg.Item(7, i).Value <> Nothing Then
                    LS = Impr_thfka.SendCmd("@ Garantia: " & Left(dvg.Item(7, i).Value, Large))
                End If

                ' Empty serial text is skipped because Trim of "" compares equal to Nothing.
                If Trim(dvg.Item(10, i).Value) <> Nothing And PREPARAsERIAL = False Then
                    Dim cservs As String() = Split(dvg.Item(10, i).Value, "#")
                    For j As Integer = LBound(cservs) To UBound(cservs) - 1
                        LS = Impr_thfka.SendCmd("@" & VB.Left("S/N: " & cservs(j), Large))
                        Threading.Thread.Sleep(20)
                    Next j
                End If

            Next

            LS = Impr_thfka.SendCmd("3")
            Threading.Thread.Sleep(50)

            If Not LS Then : BIO_CancelTR() : Return False

            End If

            If FIS5 Then
                If SIcodigobarra = True Then
                    Dim cdbarra As String
                    cdbarra = BIO_CodigoBarra(PedNum, "y")
                    If cdbarra <> "" Then
                        LS = Impr_thfka.SendCmd(cdbarra)
                    End If
                End If
            End If

            If prdes > 0 Then
                Dim descu1 As String
                descu1 = Format(prdes, "0.00")
                LS = Impr_thfka.SendCmd("GP-*" & descu1)
                Threading.Thread.Sleep(50)
                If Not LS Then : BIO_CancelTR() : Return False
                End If
            End If

            If prRec > 0 Then
                Dim agre1 As String
                agre1 = Format(prRec, "0.00")
                LS = Impr_thfka.SendCmd("GP+*" & agre1)
                Threading.Thread.Sleep(50)
                If Not LS Then : BIO_CancelTR() : Return False
                End If
            End If

            Dim codcoP As String = "CONTADO"
            If Cond_pago Then codcoP = VB.Left("CREDITO, Vence: " & FechaVence, largo)

            Dim negloco As String = ""
            negloco = "Pedido: " & PedNum & " " & codcoP & " "

            ' Footer numbering uses codigo, which is independent of the header counter codpr.
            codigo += 1
            LS = Impr_thfka.SendCmd("i" & VB.Format(codigo, "00") & VB.Left(negloco, largo))

            If vendedor.Length > 2 Then
                codigo += 1
                LS = Impr_thfka.SendCmd("i" & VB.Format(codigo, "00") & VB.Left("Vendedor: " & vendedor, largo))
            End If

            If mensajeNuevo.Length > 2 Then
                codigo += 1
                LS = Impr_thfka.SendCmd("i" & VB.Format(codigo, "00") & VB.Left(mensajeNuevo.ToUpper, largo))
            End If


            If FIS8 Then
                codigo += 1

                LS = Impr_thfka.SendCmd("i" & VB.Format(codigo, "00") & VB.Left(ColetillaTasaCambioFiscal(MontoApagar, 0), largo))

            End If


            'Formas de pago
            If Cond_pago Then
                ' Only cash, or credit with an IGTF amount, uses the payment breakdown.
                If NmontoIGTF > 0 Then
                    LS = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, NmontoIGTF)
                    Threading.Thread.Sleep(50)
                Else
                    LS = Impr_thfka.SendCmd("109")
                    Threading.Thread.Sleep(50)
                End If
            Else
                LS = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, NmontoIGTF)
                Threading.Thread.Sleep(50)
            End If
            If Not LS Then : BIO_CancelTR() : Return False
            End If
            If VlFlag50 = 1 Then
                LS = Impr_thfka.SendCmd("199")
            End If

            ' The final result depends on the shared PFNerror value, not on the last LS.
            If PFNerror = False Then
                Return True
            Else
                If BIO_GetReadStatus() Then
                    BIO_CancelTR()
                End If
                Return False
            End If

        Catch ex As Exception
            ' Any exception cancels the note, sets PFNerror and returns False after showing the
            ' message.
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Error al facturar")
            BIO_CancelTR()
            PFNerror = True
            Return False
        End Try
    End Function

End Class
