' Prints one invoice on a fiscal printer from a DataGridView and returns whether it completed. It
' first checks the port, then sends numbered header lines for customer, order, guarantee letter
' and patient, then one sale command per grid row. Each sale can be followed by a discount, extra
' description, lot, warranty and serial lines, and after the items come the subtotal, global
' discount or surcharge, footer lines and payment. Every command goes through Impr_thfka.SendCmd,
' and a False result usually calls BIO_CancelTR and returns False. The shared PFNerror flag
' carries the error state between the port checks, the payment step and the final result.
Imports MySql.Data.MySqlClient
Imports System.IO.Ports
Imports System.Threading
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.xml


Partial Public Class FiscalPrinters_TheFactory

#Region "Declaraciones"
#End Region
#Region "Tasacambio"
    '************* TIPOS DE FACURA ***************
    Friend Function Tas1140_Legal(det_Pago As String, Obji As Object, MontoApagar As Double, prdes As Double, Tot_Desc As Double, prRec As Double, Tot_Recargo As Double, Cond_pago As Boolean,
                                  clinti As String, cii As String, diri As String, tili As String, FechaEmite As String, FechaVence As String, vendedor As String, cartaAval As String,
                                  cartafecha As String, ciipaciente As String, cpaciente As String, chistoria As String, cintervencion As String, MontosPagados() As Double, MontosPagadosDet() As String,
                                  Mipago1 As Double, mensajeNuevo As String, PedNum As Integer, nota1 As String, nota2 As String, NmontoIGTF As Double)
        Dim MontoDes As Double
        ' Obji must be a DataGridView; by column, 0 is the unit price, 1 the code, 2 the
        ' description, 3 the quantity, 5 the tax name, 7 the warranty, 10 the serials, 16 the item
        ' discount and 18/19 the lot.
        Dim Grid As DataGridView = Obji
        Dim DXU As Char
        Dim R As Boolean
        Dim i As Short
        Dim PrecioUnitario As Double
        Dim CantidadItem As Double
        Dim Detalle As String
        ' DPU caps the item text in each command at 127 characters; longer text goes onto a second
        ' comment line only when Fis3 is set.
        Dim DPU As Integer = 127
        Dim AD As String = "F+"
        ' npago numbers the header lines i01, i02 and so on; it starts at 0 and goes up before
        ' each line is sent.
        Dim npago As Short
        BIO_Iniciopts()
        ' A True result from BIO_GetReadStatus counts as an error; the ports are reopened once
        ' after 100 ms, and only a second True keeps PFNerror set.
        If BIO_GetReadStatus() Then
            PFNerror = True
            System.Threading.Thread.Sleep(100)
            BIO_IniciarPuertosInForze()
            If BIO_GetReadStatus() Then
                PFNerror = True
            Else
                PFNerror = False
            End If
        End If

        If PFNerror = True Then
            BIO_CancelTR()
            Return False
        End If

        BIO_Checkflagf21()
        System.Threading.Thread.Sleep(20)
        '******************** ENCABEZADOS LEGAL **********************
        Try
            ' Header lines are 40 characters wide. A 55-character name sends characters 1 to 40
            ' with iS* and characters 41 to 55, uppercased, with i00; anything past 80 is dropped.
            Dim imppal As Integer = 40
            ' The customer block is printed only when both name and ID are given, and the ID is
            ' cut to 30 characters.
            If clinti <> Nothing And cii <> Nothing Then
                R = Impr_thfka.SendCmd("iR*" & Microsoft.VisualBasic.Left(cii, 30))
                If R = False Then
                    BIO_CancelTR()
                    Return False
                End If
                R = Impr_thfka.SendCmd("iS*" & Microsoft.VisualBasic.Left(clinti, imppal))
                If R = False Then
                    BIO_CancelTR()
                    Return False
                End If

                If clinti.Length > imppal Then
                    R = Impr_thfka.SendCmd("i00" & Mid(UCase(clinti), imppal + 1, imppal))
                End If

                If diri <> Nothing Then
                    npago = npago + 1
                    R = Impr_thfka.SendCmd("i" & Format(npago, "00") & Microsoft.VisualBasic.Left(diri, imppal))
                    If diri.Length > imppal Then
                        npago = npago + 1
                        R = Impr_thfka.SendCmd("i" & Format(npago, "00") & Mid(diri, imppal + 1, imppal))
                    End If
                End If
                If tili <> Nothing Then
                    npago = npago + 1
                    R = Impr_thfka.SendCmd("i" & Format(npago, "00") & Microsoft.VisualBasic.Left("Tlf: " & tili, imppal))
                End If
            End If
            Dim pedido As String = ""
            ' For PedNum 1234 this gives "Pedido: 1234" plus two spaces; a vendor name longer than
            ' 2 characters is added as "Vend: " plus the name, cut to 21 characters.
            pedido = Microsoft.VisualBasic.Left("Pedido: " & PedNum, 19) & "  "
            If vendedor.Length > 2 Then pedido = pedido & Microsoft.VisualBasic.Left("Vend: " & vendedor, imppal - 19)
            npago = npago + 1
            R = Impr_thfka.SendCmd("i" & Format(npago, "00") & Microsoft.VisualBasic.Left(pedido, imppal))
            If cartaAval <> Nothing Then
                npago = npago + 1
                R = Impr_thfka.SendCmd("i" & Format(npago, "00") & Microsoft.VisualBasic.Left("Carta Aval #: " & cartaAval.ToUpper & " De Fecha: " & cartafecha, imppal))
            End If
            If cpaciente <> Nothing Then
                npago = npago + 1
                R = Impr_thfka.SendCmd("i" & Format(npago, "00") & Microsoft.VisualBasic.Left("Paciente: " & cpaciente & " " & IDpais.ToString & " " & ciipaciente, imppal))
            End If
            If ciipaciente <> Nothing Then
                npago = npago + 1
                R = Impr_thfka.SendCmd("i" & Format(npago, "00") & Microsoft.VisualBasic.Left("Intervencion: " & cintervencion & " Historia: " & chistoria, imppal))
            End If
            ' The order line and the credit or cash line both use the same new line number, and
            ' they are added only when fewer than 9 header lines were written.
            If npago < 9 Then
                npago = npago + 1
                R = Impr_thfka.SendCmd("i" & Format(npago, "00") & Microsoft.VisualBasic.Left(pedido, imppal))
                If Cond_pago = True Then
                    R = Impr_thfka.SendCmd("i" & Format(npago, "00") & Microsoft.VisualBasic.Left("VENTA A CREDITO, Vence: " & FechaVence, imppal))
                Else
                    R = Impr_thfka.SendCmd("i" & Format(npago, "00") & Microsoft.VisualBasic.Left("VENTA DE CONTADO", imppal))
                End If

            End If
            If PFNerror = True Then
                BIO_CancelTR()
                Return False
            End If
            Dim i1 As Integer
            For i1 = 0 To Grid.Rows.Count - 1
                ' The tax name in column 5 is matched against DevTaxNameSTR(0) to (3) to get the
                ' tax digit; a name that matches none of them falls back to "0".
                If Grid.Item(5, i1).Value = DevTaxNameSTR(0) Then
                    DXU = "0"
                ElseIf Grid.Item(5, i1).Value = DevTaxNameSTR(1) Then
                    DXU = "1"
                ElseIf Grid.Item(5, i1).Value = DevTaxNameSTR(2) Then
                    DXU = "2"
                ElseIf Grid.Item(5, i1).Value = DevTaxNameSTR(3) Then
                    DXU = "3"
                Else
                    DXU = "0"
                End If

                ' A blank or non-numeric discount cell counts as no discount.
                If IsNumeric(Grid.Item(16, i1).Value) Then
                    MontoDes = Grid.Item(16, i1).Value
                Else
                    MontoDes = 0
                End If
                CantidadItem = CDbl(Grid.Item(3, i1).Value)
                ' PrecioUnitario holds quantity times unit price, the line total, and is used only
                ' to set TotalWorkBs when a sale times out.
                PrecioUnitario = CantidadItem * Grid.Item(0, i1).Value

                Detalle = Grid.Item(2, i1).Value
                ' With Fis1 the item code is put in front of the description between pipes, as
                ' "|code|description".
                If Fis1 Then
                    Detalle = "|" & Grid.Item(1, i1).Value.ToString & "|" & Grid.Item(2, i1).Value
                End If
                Detalle = Detalle

                ' A row with a price of zero or less prints only as a comment line, with no
                ' amount.
                If Grid.Item(0, i1).Value <= 0 Then
                    R = Impr_thfka.SendCmd("@" & Microsoft.VisualBasic.Left(Detalle, DPU))
                Else
                    Dim PU As String = Format(CantidadItem, "0.00")
                    Dim PUI As String = Format(CDbl(Grid.Item(0, i1).Value), "0.000")
                    ' For quantity 2, price 15.5 and tax digit 1, the command is
                    ' "GF+12.00||15.500||" followed by the description, which passes through ReemP
                    ' and is cut to 127 characters.
                    Dim venta As String = "G" & AD & DXU & PU & "||" & PUI & "||" & Microsoft.VisualBasic.Left(ReemP(Detalle), DPU)
                    Dim z5 As Integer = 0
                    R = Impr_thfka.SendCmd(venta)
                    ' The loop waits up to 15 × 60 ms = 900 ms while R is False; SendCmd is not
                    ' called again inside it.
                    Do
                        System.Threading.Thread.Sleep(60)
                        z5 = z5 + 1
                    Loop Until R = True Or z5 = 15
                    ' After a timeout the transaction is cancelled and the invoice fails.
                    If z5 = 15 And R = False Then
                        TotalWorkBs = PrecioUnitario
                        BIO_GetReadStatus()
                        BIO_CancelTR()
                        Return False
                    End If

                End If

                ' The item discount is sent right after its item as "GP-*" with two decimals, and
                ' a rejected discount cancels the whole invoice.
                If MontoDes > 0 Then
                    Dim dd As String
                    dd = Format(MontoDes, "0.00")
                    R = Impr_thfka.SendCmd("GP-*" & dd)
                    System.Threading.Thread.Sleep(50)
                    If R = False Then
                        BIO_CancelTR()
                        Return False
                    End If
                End If
                If Fis3 And Detalle.Length > DPU Then
                    R = Impr_thfka.SendCmd("@" & Microsoft.VisualBasic.Mid(Detalle, DPU + 1, DPU))
                End If
                ' The lot line needs both column 18 and column 19 to be non-empty.
                If CStr(Grid.Item(18, i1).Value) <> "" And CStr(Grid.Item(19, i1).Value) <> "" Then
                    Dim LOTE As String = "Lote # " & Grid.Item(18, i1).Value & "-" & Grid.Item(19, i1).Value
                    R = Impr_thfka.SendCmd("@" & Microsoft.VisualBasic.Left(LOTE, DPU))
                End If

                If Fis2 And Grid.Item(7, i1).Value <> Nothing Then R = Impr_thfka.SendCmd("@ Garantia: " & Microsoft.VisualBasic.Left(CStr(Grid.Item(7, i1).Value), DPU))
                If Trim(Grid.Item(10, i1).Value) <> Nothing And PREPARAsERIAL = False Then
                    ' Serials are split on "#", and the loop stops one short of the last piece, so
                    ' "A1#B2#" prints S/N lines for A1 and B2 only.
                    Dim seriales() As String = Split(Grid.Item(10, i1).Value, "#")
                    For iseeriales As Integer = LBound(seriales) To UBound(seriales) - 1
                        R = Impr_thfka.SendCmd("@" & Microsoft.VisualBasic.Left("S/N: " & seriales(iseeriales), DPU))
                        System.Threading.Thread.Sleep(20)
                    Next
                End If
            Next
            ' "3" is sent once after all items and before the invoice-level adjustments; if it
            ' fails, the transaction is cancelled.
            R = Impr_thfka.SendCmd("3")
            System.Threading.Thread.Sleep(50)
            If R = False Then
                BIO_CancelTR()
                Return False
            End If
            '**************FINAL TOTALES DE LA FACTURA LINEA XFXAXXXXXX************************
            If Fis5 = True Then
                ' A barcode line is printed only when Fis5 and SIcodigobarra are both set and
                ' BIO_CodigoBarra returns non-empty text.
                If SIcodigobarra Then
                    Dim cb As String = BIO_CodigoBarra(PedNum, "y")
                    If cb <> "" Then R = Impr_thfka.SendCmd(cb)
                End If
            End If
            ' The invoice-level discount (GP-*) and surcharge (GP+*) use the same two-decimal
            ' format as item discounts, and each one cancels on failure.
            If prdes > 0 Then
                Dim dd As String
                dd = Format(prdes, "0.00")
                R = Impr_thfka.SendCmd("GP-*" & dd)
                System.Threading.Thread.Sleep(50)
                If R = False Then
                    BIO_CancelTR()
                    Return False
                End If
            End If
            If prRec > 0 Then
                Dim dd As String
                dd = Format(prRec, "0.00")
                R = Impr_thfka.SendCmd("GP+*" & dd)
                System.Threading.Thread.Sleep(50)
                If R = False Then
                    BIO_CancelTR()
                    Return False
                End If
            End If
            ' Footer lines are numbered with i, which starts at 0 and is separate from the header
            ' counter npago.
            If mensajeNuevo.Length > 2 Then
                i = i + 1
                R = Impr_thfka.SendCmd("i" & Format(i, "00") & Microsoft.VisualBasic.Left(mensajeNuevo, imppal))
            End If
            If Fis8 Then
                i = i + 1
                ' With Fis8 a footer line carries the text that ColetillaTasaCambioFiscal builds
                ' for MontoApagar, cut to 40 characters.
                R = Impr_thfka.SendCmd("i" & Format(i, "00") & Microsoft.VisualBasic.Left(ColetillaTasaCambioFiscal(MontoApagar, 0), imppal))
            End If
            ' A credit sale with no IGTF amount sends "109" and no payment lines; a credit sale
            ' with IGTF, and every cash sale, sends its payments through BIO_MediosdePagos.
            If Cond_pago = True Then
                If NmontoIGTF > 0 Then
                    R = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, NmontoIGTF)
                    System.Threading.Thread.Sleep(50)
                Else
                    R = Impr_thfka.SendCmd("109")
                    System.Threading.Thread.Sleep(50)
                End If

            Else
                R = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, NmontoIGTF)
                System.Threading.Thread.Sleep(50)
            End If
            ' A payment failure only sets PFNerror instead of returning, so "199" is still sent
            ' when VlFlag50 is 1.
            If R = False Then PFNerror = True

            If VlFlag50 = 1 Then
                R = Impr_thfka.SendCmd("199")
            End If

            ' The result follows PFNerror; on error, the transaction is cancelled only when
            ' BIO_GetReadStatus again reports True.
            If PFNerror = False Then
                Return True
            Else
                If BIO_GetReadStatus() Then BIO_CancelTR()
                Return False
            End If
        Catch ex As Exception
            ' Any exception in the printing steps shows a message, cancels the transaction and
            ' leaves PFNerror set for the caller.
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", vbCritical + vbOKOnly, "Error al facturar")
            BIO_CancelTR()
            PFNerror = True
            Return False
        End Try
    End Function
#End Region

End Class
