' Prints a fiscal invoice by sending text commands through Impr_thfka.SendCmd, taking the item
' rows from a DataGridView. Control runs in a fixed order: a status check, then numbered header
' lines starting with "i" for customer, order, patient and payment condition. Next comes one item
' command per grid row, each followed by optional tax, lot, guarantee and serial lines. After the
' items the code sends "3", an optional barcode, global discount and surcharge percentages and a
' trailing message, then ends with either the credit closing command or the payment routine. The
' shared PFNerror flag is read before and after printing and is set on exceptions, and each
' checked send that fails calls BIO_CancelTR and returns False.
Imports System.Threading
Imports System.IO.Ports
Imports System.Data.SqlClient

Partial Public Class FiscalPrinters_TheFactory
    ''' <summary>
    ''' Sends one invoice to the fiscal printer. It returns True only when PFNerror is still clear
    ''' at the end and the payment or closing command was accepted. Early failures cancel the
    ''' invoice and return False.
    ''' </summary>
    Friend Function BIO_350_Legal(ByVal det_Pago As String, ByVal Obji As Object, ByVal MontoApagar As Double, ByVal prdes As Double,
                                ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double,
                                ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String, ByVal diri As String, ByVal tili As String,
                                ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String,
                                ByVal cartaAval As String, ByVal cartafecha As String, ByVal ciipaciente As String,
                                ByVal cpaciente As String, ByVal chistoria As String, ByVal cintervencion As String,
                                ByVal MontosPagados() As Double, ByVal MontosPagadosDet() As String, ByVal Mipago1 As Double,
                                ByVal mensajeNuevo As String, ByVal PedNum As Integer, Optional ByVal nota1 As String = "",
                                Optional ByVal nota2 As String = "") As Boolean
        ' Obji must be a DataGridView. Per row, column 0 is the quantity, 2 the code (1 is its
        ' prefix when Fis1 is set), 3 the price, 5 the tax name, 7 the guarantee, 10 the serials,
        ' 16 the percentage and 18/19 the lot.
        Dim Grilla As Windows.Forms.DataGridView = Obji
        Dim lfila, iva, codi, pr, pr1, D1, D2, H1, H2, Tot As Double
        Dim cl As Char
        Dim estadorespuesta, estadoDB1 As Boolean
        Dim N As Integer
        Dim Filari As String
        Dim cad As String
        Dim gar As String
        Dim CantidadLineasDescargoDeInventario As Integer
        Dim lstr As String
        Dim Descripcion As String
        Dim Renglon As Short
        Dim Renglon_Med As Short
        Dim MaxCaracter As Integer
        Dim MaxCaracterItem As Integer = 37
        Dim itax As String
        Dim PrValor As String
        Dim precio As Double
        Dim Opcion As Integer
        Dim LofiscalNum As Integer
        Dim tax, PREC, Codigo As String
        Dim Tcodigo, Tdescripcion, TPrecio, Tcantidad As String
        Dim FormatoFactura As Integer
        Dim msg As MsgBoxResult
        Dim mensajeSeguimientoRecarga As String
        Dim cantidad As Double

        ' A True status read counts as an error before anything is printed, so the check at 53
        ' cancels at once.
        If BIO_GetReadStatus() = True Then PFNerror = True

        BIO_Checkflagf21()
        Thread.Sleep(100)

        If PFNerror Then
            BIO_CancelTR()
            Return False
        End If

        Try
            Renglon = 0
            Renglon_Med = 0
            ' This is the width of header lines. Item text uses the narrower MaxCaracterItem of
            ' 37.
            MaxCaracter = 56


            'Emisión del cliente
            If clinti <> Nothing And cii <> Nothing Then
                Renglon = Renglon + 1
                ' Header lines are "i" plus a two-digit line number, so the first one starts
                ' "i01".
                estadorespuesta = Impr_thfka.SendCmd("i" & Format(Renglon, "00") & Left(IDpais.ToString() + " " + cii, 30))
                If Not estadorespuesta Then
                    BIO_CancelTR()
                    Return False
                End If
                Renglon = Renglon + 1
                ' "CLIENTE: " is 9 characters, so 47 characters of the upper-cased name fit in the
                ' 56-character line.
                estadorespuesta = Impr_thfka.SendCmd("i" & Format(Renglon, "00") & Left("CLIENTE: " & Left(UCase(clinti), MaxCaracter - 9), MaxCaracter))
                If Not estadorespuesta Then
                    BIO_CancelTR()
                    Return False
                End If

                ' A name longer than 47 characters continues on another line with characters 48 to
                ' 103. Anything after that is dropped.
                If clinti.Length > MaxCaracter - 9 Then
                    Renglon = Renglon + 1
                    estadorespuesta = Impr_thfka.SendCmd("i" & Format(Renglon, "00") & Mid(UCase(clinti), MaxCaracter - 9 + 1, MaxCaracter))
                End If

                ' The address is split the same way at 56 characters, into at most two lines.
                If diri <> Nothing Then
                    Renglon = Renglon + 1
                    estadorespuesta = Impr_thfka.SendCmd("i" & Format(Renglon, "00") & Left(diri, MaxCaracter))
                    If diri.Length > MaxCaracter Then
                        Renglon = Renglon + 1
                        estadorespuesta = Impr_thfka.SendCmd("i" & Format(Renglon, "00") & Mid(diri, MaxCaracter + 1, MaxCaracter))
                    End If
                End If
                If tili <> Nothing Then
                    Renglon = Renglon + 1
                    estadorespuesta = Impr_thfka.SendCmd("i" & Format(Renglon, "00") & Left("Tlf: " & tili, MaxCaracter))
                End If
            End If
            Dim lineafechavendedor As String = ""

            ' The order part is cut to 19 characters and padded with two spaces. The seller part
            ' adds up to 37 more, and the whole line is then cut to 56 at 105.
            lineafechavendedor = Left("Pedido: " + CStr(PedNum), 19) + "  "

            If vendedor.Length > 2 Then
                lineafechavendedor += Left("Vend: " + vendedor, MaxCaracter - 19)
            End If
            Renglon = Renglon + 1
            estadorespuesta = Impr_thfka.SendCmd("i" & Format(Renglon, "00") & Left(lineafechavendedor, MaxCaracter))
            If cartaAval <> Nothing Then
                Renglon = Renglon + 1
                estadorespuesta = Impr_thfka.SendCmd("i" & Format(Renglon, "00") & Left("Carta Aval #: " + cartaAval.ToUpper() + " De Fecha: " + cartafecha, MaxCaracter))
            End If

            If cpaciente <> Nothing Then
                Renglon = Renglon + 1
                estadorespuesta = Impr_thfka.SendCmd("i" & Format(Renglon, "00") & Left("Paciente: " + cpaciente + " " + IDpais.ToString() + " " + ciipaciente, MaxCaracter))
            End If
            If ciipaciente <> Nothing Then
                Renglon = Renglon + 1
                estadorespuesta = Impr_thfka.SendCmd("i" & Format(Renglon, "00") & Left("Intervencion: " + cintervencion + " Historia: " + chistoria, MaxCaracter))
            End If
            ' These lines are sent only while the header has fewer than 9 lines.
            If Renglon < 9 Then
                Renglon = Renglon + 1
                estadorespuesta = Impr_thfka.SendCmd("i" & Format(Renglon, "00") & Left(lineafechavendedor, MaxCaracter))

                If Cond_pago Then
                    estadorespuesta = Impr_thfka.SendCmd("i" & Format(Renglon, "00") & Left("VENTA A CREDITO, Vence: " & FechaVence, MaxCaracter))
                Else
                    estadorespuesta = Impr_thfka.SendCmd("i" & Format(Renglon, "00") & Left("VENTA DE CONTADO", MaxCaracter))
                End If
            End If
            If PFNerror = True Then
                Call BIO_CancelTR()
                Return False
            End If

            For N = 0 To Grilla.Rows.Count - 1

                ' The tax name in column 5 picks the tax marker that leads the item command. A
                ' name that matches none of the four entries gets a space, the same marker as
                ' entry 0.
                If Grilla.Item(5, N).Value = DevTaxNameSTR(0) Then
                    cl = " "
                ElseIf Grilla.Item(5, N).Value = DevTaxNameSTR(1) Then
                    cl = "!"
                ElseIf Grilla.Item(5, N).Value = DevTaxNameSTR(2) Then
                    cl = """"
                ElseIf Grilla.Item(5, N).Value = DevTaxNameSTR(3) Then
                    cl = "#"
                Else
                    cl = " "
                End If
                ' A non-numeric cell sets iva to 0 for this row.
                If IsNumeric(Grilla.Item(16, N).Value) Then iva = Grilla.Item(16, N).Value Else iva = 0

                pr = Grilla.Item(3, N).Value
                ' Tot is only used when an item send fails, where it is stored in TotalWorkBs.
                Tot = pr * CDbl(Grilla.Item(0, N).Value)

                Codigo = Grilla.Item(2, N).Value

                If Fis1 Then
                    Codigo = Grilla.Item(1, N).Value.ToString + "-" & Grilla.Item(2, N).Value
                End If
                ' A zero or negative quantity is printed as an "@" text line holding the code, not
                ' as a sold item.
                If CDbl(Grilla.Item(0, N).Value) <= 0 Then
                    estadorespuesta = Impr_thfka.SendCmd("@" & Left(Codigo, MaxCaracterItem))

                Else
                    Dim linprecio As String

                    ' The price is formatted with IdBsFormat, and then every comma and dot is
                    ' removed so that only digits remain.
                    linprecio = Replace(Replace(Format(CDbl(pr), IdBsFormat), ",", "", 1, -1, CompareMethod.Binary), ".", "", 1, -1, CompareMethod.Binary)
                    Dim can As String
                    ' A quantity of 2.5 formats as "00002.500" and is sent as "00002500".
                    can = Replace(Replace(Format(CDbl(Grilla.Item(0, N).Value), "00000.000"), ",", "", 1, -1, CompareMethod.Binary), ".", "", 1, -1, CompareMethod.Binary)
                    Dim ncod As String
                    ncod = ReemP(Codigo)
                    ' The item command is the tax marker, then the price digits, then the quantity
                    ' digits, then the code after ReemP, cut to 37 characters.
                    Dim linproducto As String = cl & linprecio & can & Left(ncod, MaxCaracterItem)
                    Dim intenta As Integer = 0

                    estadorespuesta = Impr_thfka.SendCmd(linproducto)
                    ' The send is not repeated here. A successful send waits one 60 ms step, and a
                    ' failed one waits 15 steps (900 ms) before the check at 178.
                    Do
                        Thread.Sleep(60)
                        intenta += 1
                    Loop Until estadorespuesta = True Or intenta = 15

                    If intenta = 15 And estadorespuesta = False Then

                        TotalWorkBs = Tot
                        BIO_GetReadStatus()
                        BIO_CancelTR()
                        Return False

                    End If

                End If


                ' The decimal separator is removed. 12.5 becomes "12,50" or "12.50" and is sent
                ' as "p-1250".
                If iva > 0 Then
                    itax = Format(iva, "00.00")
                    estadorespuesta = Impr_thfka.SendCmd("p-" & Replace(Replace(itax, ",", "", 1, -1, CompareMethod.Binary), ".", "", 1, -1, CompareMethod.Binary))
                    Thread.Sleep(50)
                    If Not estadorespuesta Then
                        BIO_CancelTR()
                        Return False

                    End If

                End If
                ' With Fis3 set, characters 38 to 74 of a long code are printed as an extra "@"
                ' line.
                If Fis3 And Codigo.Length > MaxCaracterItem Then
                    estadorespuesta = Impr_thfka.SendCmd("@" & Mid(Codigo, MaxCaracterItem + 1, MaxCaracterItem))
                End If
                lstr = ""
                ' The lot line is built only when both column 18 and column 19 are non-empty.
                If CStr(Grilla.Item(18, N).Value) <> "" And CStr(Grilla.Item(19, N).Value) <> "" Then
                    lstr = " Lote # " & Grilla.Item(18, N).Value & "-" & Grilla.Item(19, N).Value
                End If
                If Val(Grilla.Item(20, N).Value) <> 0 And Val(Grilla.Item(21, N).Value) <> 0 Then
                End If

                If lstr.Length > 3 Then
                    estadorespuesta = Impr_thfka.SendCmd("@" & Left(lstr, MaxCaracterItem))
                End If

                ' The guarantee line depends on the Fis2 setting and on a value in column 7.
                If Fis2 And Grilla.Item(7, N).Value <> Nothing Then
                    estadorespuesta = Impr_thfka.SendCmd("@ Garantia: " & Left(Grilla.Item(7, N).Value, MaxCaracterItem))
                End If

                ' Serials in column 10 are separated by "#". The loop stops one element before the
                ' last, so "A1#B2#" prints A1 and B2, while "A1#B2" prints only A1.
                If Trim(Grilla.Item(10, N).Value) <> Nothing And PREPARAsERIAL = False Then
                    Dim separa() As String = Split(Grilla.Item(10, N).Value, "#")
                    Dim nn As Integer
                    For nn = LBound(separa) To UBound(separa) - 1
                        estadorespuesta = Impr_thfka.SendCmd("@" & Left("S/N: " & separa(nn), MaxCaracterItem))

                    Next
                End If

            Next
            ' "3" is sent once, after every row has been sent. A failure here still cancels the
            ' invoice.
            estadorespuesta = Impr_thfka.SendCmd("3")
            Thread.Sleep(50)
            If Not estadorespuesta Then
                BIO_CancelTR()
                Return False
            End If

            If Fis5 Then
                If SIcodigobarra Then
                    ' An empty string from BIO_CodigoBarra means nothing is sent for the barcode.
                    Dim barra As String = BIO_CodigoBarra(PedNum, "y")
                    If Not barra = "" Then
                        estadorespuesta = Impr_thfka.SendCmd(barra)
                    End If

                End If
            End If
            ' A global discount of 10 formats as "10.00" and is sent as "p-1000". A surcharge uses
            ' "p+" in the same way.
            If prdes > 0 Then
                'Descuento Global Porcentaje
                PrValor = Format(prdes, "00.00")
                estadorespuesta = Impr_thfka.SendCmd("p-" & Replace(Replace(PrValor, ",", "", 1, -1, CompareMethod.Binary), ".", "", 1, -1, CompareMethod.Binary))
                Thread.Sleep(50)

                If Not estadorespuesta Then
                    BIO_CancelTR()
                    Return False
                End If


            End If
            If prRec > 0 Then
                'Recargo Global Porcentaje
                PrValor = Format(prRec, "00.00")
                estadorespuesta = Impr_thfka.SendCmd("p+" & Replace(Replace(PrValor, ",", "", 1, -1, CompareMethod.Binary), ".", "", 1, -1, CompareMethod.Binary))
                Thread.Sleep(50)

                If Not estadorespuesta Then
                    BIO_CancelTR()
                    Return False
                End If

            End If


            ' Renglon_Med is numbered separately from the header lines, so the message is sent as
            ' line "i01".
            If mensajeNuevo.Length > 2 Then
                Renglon_Med = Renglon_Med + 1
                estadorespuesta = Impr_thfka.SendCmd("i" & Format(Renglon_Med, "00") & Left(mensajeNuevo, MaxCaracter))
            End If

            ' A credit sale sends "109". Otherwise BIO_MediosdePagos sends the payments, and its
            ' result decides the return value below.
            If Cond_pago = True Then
                estadorespuesta = Impr_thfka.SendCmd("109")
                Thread.Sleep(50)
            Else
                estadorespuesta = BIO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, 0)
                Thread.Sleep(50)

            End If


            ' The result depends on PFNerror and on the payment or closing command. The invoice is
            ' cancelled only when the status read returns True.
            If PFNerror Or Not estadorespuesta Then
                If BIO_GetReadStatus() Then BIO_CancelTR()
            Else
                Return True
            End If

            ' This line is reached only on the failure path, whether or not the cancel was sent.
            Return False
        Catch ex As Exception

            ' Any exception shows this message, cancels the invoice and sets PFNerror, so the next
            ' call's check at 53 also sees the error.
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", MsgBoxStyle.Critical, "Error al facturar")
            Call BIO_CancelTR()
            PFNerror = True
            Return False
        End Try
    End Function
End Class
