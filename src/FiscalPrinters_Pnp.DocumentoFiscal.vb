Partial Public Class FiscalPrinters_Pnp
    'modelo tanca


    'modelo tanca
    Private Function AbrirNotadeCredito(ByVal Nnombre As String, ByVal Nrif As String, ByVal Ndocfactura As String, ByVal nserialprinter As String, ByVal nfechadoc As String, ByVal nhoradoc As String) As Boolean
        ' AbrirNotadeCredito builds one framed command from six text fields, sends it on
        ' PuertoFiscalPrinter, and returns True only when the reply's status field validates as
        ' OK. These byte conversions run before the Try, so an exception from
        ' DevolverTextoFormateado reaches the caller instead of becoming False.
        Dim nNnombre As Byte()
        nNnombre = DevolverTextoFormateado(Nnombre)

        Dim nNrif As Byte()
        nNrif = DevolverTextoFormateado(Nrif)

        Dim nNnumdoc As Byte()
        nNnumdoc = DevolverTextoFormateado(Ndocfactura)


        Dim nserial As Byte()
        nserial = DevolverTextoFormateado(nserialprinter)

        Dim nfecha As Byte()
        nfecha = DevolverTextoFormateado(nfechadoc)

        Dim nhora As Byte()
        nhora = DevolverTextoFormateado(nhoradoc)

        Try
            Dim Nombres As String = Convert.ToDecimal(&H40)

            ' UBound is the last index, one less than the element count. Each loop below copies
            ' indexes 0 to UBound-1, so the final element of every formatted array is left out.
            ' For a name formatted into 5 elements, TamanonNnombre is 4 and 4 bytes are copied.
            Dim TamanonNnombre As Integer = UBound(nNnombre)
            Dim TamanonNrif As Integer = UBound(nNrif)
            Dim TamanoNnumdoc As Integer = UBound(nNnumdoc)
            Dim TamanoNserial As Integer = UBound(nserial)
            Dim TamanoNfecha As Integer = UBound(nfecha)
            Dim TamanoNhora As Integer = UBound(nhora)

            ' The frame has 20 fixed bytes: four header bytes, eight more SEP, the bytes 68 and
            ' 127, SEC, ETX and four check bytes. Math.Max reserves one byte for each of the first
            ' three fields because an empty one gets a placeholder. For example, sizes 4, 9, 6, 5,
            ' 7 and 5 give a last index of 19+4+9+6+5+7+5 = 55, a 56-byte frame.
            Dim Todo(19 + Math.Max(TamanonNnombre, 1) + Math.Max(TamanonNrif, 1) + Math.Max(TamanoNnumdoc, 1) + TamanoNserial + TamanoNfecha + TamanoNhora) As Byte

            Todo(0) = STX
            Todo(1) = SEC
            Todo(2) = Nombres
            Todo(3) = SEP

            Dim i As Integer = 4
            ' A size of 0 leaves nothing to copy, so the name field is sent as the single byte
            ' 127. The RIF field below does the same, while the document-number field uses SEC
            ' instead.
            If TamanonNnombre = 0 Then
                Todo(i) = 127
                i = i + 1
            Else
                For y = 0 To TamanonNnombre - 1
                    Todo(i) = nNnombre(y)
                    i = i + 1
                Next
            End If
            Todo(i) = SEP
            i = i + 1
            If TamanonNrif = 0 Then
                Todo(i) = 127
                i = i + 1
            Else
                For y = 0 To TamanonNrif - 1
                    Todo(i) = nNrif(y)
                    i = i + 1
                Next
            End If
            Todo(i) = SEP
            i = i + 1
            If TamanoNnumdoc = 0 Then
                Todo(i) = SEC
                i = i + 1
            Else
                For y = 0 To TamanoNnumdoc - 1
                    Todo(i) = nNnumdoc(y)
                    i = i + 1
                Next
            End If
            Todo(i) = SEP
            i = i + 1
            ' Serial, date and time have no placeholder. With a size of 0 the field stays empty
            ' and only its trailing SEP is written, which matches the plain size terms in the
            ' array length.
            If TamanoNserial > 0 Then
                For y = 0 To TamanoNserial - 1
                    Todo(i) = nserial(y)
                    i = i + 1
                Next
            End If
            Todo(i) = SEP
            i = i + 1
            If TamanoNfecha > 0 Then
                For y = 0 To TamanoNfecha - 1
                    Todo(i) = nfecha(y)
                    i = i + 1
                Next
            End If
            Todo(i) = SEP
            i = i + 1
            If TamanoNhora > 0 Then
                For y = 0 To TamanoNhora - 1
                    Todo(i) = nhora(y)
                    i = i + 1
                Next
            End If

            Todo(i) = SEP
            i = i + 1
            ' The strings "068" and "127" convert implicitly to the bytes 68 and 127. These two
            ' fields and the SEC after them are the same for every call.
            Todo(i) = "068"
            i = i + 1
            Todo(i) = SEP
            i = i + 1
            Todo(i) = "127"
            i = i + 1
            Todo(i) = SEP
            i = i + 1
            Todo(i) = SEC
            i = i + 1
            Todo(i) = ETX
            ' GettheBcc runs over the whole array while its last four slots still hold zero. Its
            ' first four result bytes are then written into exactly those slots, so the check has
            ' to be taken after ETX is placed and before any other byte changes.
            Dim bcc As Byte()
            bcc = GettheBcc(Todo)
            i = i + 1
            Todo(i) = bcc(0)
            i = i + 1
            Todo(i) = bcc(1)
            i = i + 1
            Todo(i) = bcc(2)
            i = i + 1
            Todo(i) = bcc(3)

            ' The whole array, check bytes included, goes out in one Write, and the reply is then
            ' read with RecibirComando.
            PuertoFiscalPrinter.Write(Todo, 0, Todo.Length)

            Dim Respuesta As String
            Dim solodatos As String()

            Respuesta = RecibirComando()

            ' Appending "" turns a Nothing reply into an empty string so Split still works. The
            ' status is taken from the fourth field after splitting on character 28.
            solodatos = Split(Respuesta & "", ChrW(28))

            Dim confirmacion As String()
            ' A reply with fewer than four fields makes solodatos(3) throw, and the Catch returns
            ' False, the same result a non-OK validation gives.
            confirmacion = Split(ValidarRespuestas(solodatos(3)), "|")

            If confirmacion(0) = "OK" Then
                AbrirNotadeCredito = True
                Exit Function
            Else
                AbrirNotadeCredito = False
                Exit Function
            End If

        Catch ex As Exception
            ' Any exception, including a failed port write, comes back only as False, with no
            ' error text for the caller.
            AbrirNotadeCredito = False

            Exit Function
        End Try

    End Function

    ''' <summary>
    ''' ItemFiscaL sends command 0x42 with four text fields followed by the fixed byte 77. It
    ''' returns a three-part pipe string: "OK||" on success, otherwise "ER|" plus the second and
    ''' third parts of the ValidarRespuestas result.
    ''' </summary>
    Private Function ItemFiscaL(ByVal NnombreItem As String, ByVal Ncantidad As String, ByVal Nprecio As String, ByVal Ntax As String) As String
        Dim nNnombre As Byte()
        nNnombre = DevolverTextoFormateado(NnombreItem)

        Dim nNcantidad As Byte()
        nNcantidad = DevolverTextoFormateado(Ncantidad)

        Dim nNprecio As Byte()
        nNprecio = DevolverTextoFormateado(Nprecio)


        Dim nNtax As Byte()
        nNtax = DevolverTextoFormateado(Ntax)

        Try
            Dim comandoItem As String = Convert.ToDecimal(&H42)

            Dim TamanoNnombre As Integer = UBound(nNnombre)
            Dim TamanoNcantidad As Integer = UBound(nNcantidad)

            Dim TamanoNprecio As Integer = UBound(nNprecio)

            Dim TamanoNtax As Integer = UBound(nNtax)

            ' There are 14 fixed bytes: four header bytes, four SEP, the byte 77, ETX and four
            ' check bytes. With sizes 10, 3, 6 and 2 the last index is 13+21 = 34, a 35-byte
            ' frame.
            Dim Todo(13 + TamanoNnombre + TamanoNcantidad + TamanoNprecio + TamanoNtax) As Byte

            Todo(0) = STX
            Todo(1) = SEC
            Todo(2) = comandoItem
            Todo(3) = SEP

            Dim i As Integer = 4


            ' Fields are copied with no placeholder for empty values, so a size of 0 leaves two
            ' SEP bytes next to each other.
            For Y = 0 To TamanoNnombre - 1
                Todo(i) = nNnombre(Y)
                i = i + 1
            Next

            Todo(i) = SEP
            i = i + 1

            For Y = 0 To TamanoNcantidad - 1
                Todo(i) = nNcantidad(Y)
                i = i + 1
            Next


            Todo(i) = SEP
            i = i + 1
            For Y = 0 To TamanoNprecio - 1
                Todo(i) = nNprecio(Y)
                i = i + 1
            Next
            Todo(i) = SEP
            i = i + 1
            For Y = 0 To TamanoNtax - 1
                Todo(i) = nNtax(Y)
                i = i + 1
            Next

            Todo(i) = SEP
            i = i + 1
            Todo(i) = 77 'PARA EL MODELO DE LA PNP iva --ES UN ESTATICO 
            i = i + 1


            Todo(i) = ETX
            Dim bcc As Byte()
            bcc = GettheBcc(Todo)
            i = i + 1
            Todo(i) = bcc(0)
            i = i + 1
            Todo(i) = bcc(1)
            i = i + 1
            Todo(i) = bcc(2)
            i = i + 1
            Todo(i) = bcc(3)

            PuertoFiscalPrinter.Write(Todo, 0, Todo.Length)

            Dim Respuesta As String
            Dim solodatos As String()
            Respuesta = RecibirComando()
            ' No extra character 28 is appended here, so the reply must already contain four
            ' fields or the Catch returns the development-error string.
            solodatos = Split(Respuesta & "", ChrW(28))

            Dim confirmacion As String()
            confirmacion = Split(ValidarRespuestas(solodatos(3)), "|")

            Dim ok As String
            If confirmacion(0) = "OK" Then

                ok = "OK||"
                ItemFiscaL = ok

                Exit Function
            Else

                ' The error string reads confirmacion(1) and (2). A validation result with fewer
                ' than three pipe parts throws and falls into the Catch.
                ok = "ER|" & confirmacion(1) & "|" & confirmacion(2)
                ItemFiscaL = ok

                Exit Function
            End If

        Catch ex As Exception
            ' Exceptions map to an ER result with an empty third part, which keeps the three-part
            ' shape that callers split on.
            ItemFiscaL = "ER|Error del lado de desarrollo|"
            Exit Function
        End Try
    End Function
    ''' <summary>
    ''' ItemExtra sends command 0x41 with one text field and no SEP before ETX. The frame length is
    ''' 9 plus the field size, so a size of 20 gives a last index of 28 and a 29-byte frame.
    ''' </summary>
    Private Function ItemExtra(ByVal NnombreItem As String) As String
        Dim nNnombre As Byte()
        nNnombre = DevolverTextoFormateado(NnombreItem)

        Try
            Dim itemfiscal As String = Convert.ToDecimal(&H41)

            Dim TamanoNnombre As Integer = UBound(nNnombre)

            Dim Todo(8 + TamanoNnombre) As Byte

            Todo(0) = STX
            Todo(1) = SEC
            Todo(2) = itemfiscal
            Todo(3) = SEP

            Dim i As Integer = 4


            For Y = 0 To TamanoNnombre - 1
                Todo(i) = nNnombre(Y)
                i = i + 1
            Next

            Todo(i) = ETX
            Dim bcc As Byte()
            bcc = GettheBcc(Todo)
            i = i + 1
            Todo(i) = bcc(0)
            i = i + 1
            Todo(i) = bcc(1)
            i = i + 1
            Todo(i) = bcc(2)
            i = i + 1
            Todo(i) = bcc(3)

            PuertoFiscalPrinter.Write(Todo, 0, Todo.Length)

            Dim Respuesta As String
            Dim solodatos As String()

            Respuesta = RecibirComando()

            ' Appending character 28 before splitting adds one empty trailing field. A reply with
            ' exactly three separators then still has an index 3, which is empty, instead of
            ' throwing.
            solodatos = Split(Respuesta & ChrW(28), ChrW(28))

            Dim confirmacion As String()
            confirmacion = Split(ValidarRespuestas(solodatos(3)), "|")

            Dim ok As String
            If confirmacion(0) = "OK" Then

                ok = "OK||"
                ItemExtra = ok

                Exit Function
            Else

                ok = "ER|" & confirmacion(1) & "|" & confirmacion(2)
                ItemExtra = ok

                Exit Function

            End If

        Catch ex As Exception
            ItemExtra = "ER|Error del lado de desarrollo|"
            Exit Function
        End Try
    End Function


    ''' <summary>
    ''' SubTotal sends a fixed 10-byte frame with command 0x43. On success it passes selected reply
    ''' fields back to the caller, not just a status.
    ''' </summary>
    Private Function SubTotal() As String

        Try
            Dim comandoSubtotal As String = Convert.ToDecimal(&H43)
            Dim Todo(9) As Byte

            Todo(0) = STX
            ' This frame and the two fixed close frames below put the byte 55 in the slot where
            ' the other commands use SEC.
            Todo(1) = "055"
            Todo(2) = comandoSubtotal
            Todo(3) = SEP
            Todo(4) = SEC
            Todo(3) = SEP
            Todo(4) = SEC
            Todo(5) = ETX
            Dim bcc As Byte()
            bcc = GettheBcc(Todo)
            Todo(6) = bcc(0)
            Todo(7) = bcc(1)
            Todo(8) = bcc(2)
            Todo(9) = bcc(3)

            PuertoFiscalPrinter.Write(Todo, 0, Todo.Length)

            Dim Respuesta As String
            Dim solodatos As String()

            Respuesta = RecibirComando()

            solodatos = Split(Respuesta & ChrW(28), ChrW(28))

            Dim confirmacion As String()
            confirmacion = Split(ValidarRespuestas(solodatos(3)), "|")

            Dim ok As String
            If confirmacion(0) = "OK" Then
                ' On success the result is "OK" followed by reply fields 3, 4, 5, 8, 11 and 14,
                ' joined by pipes. The split must give at least 15 fields, counting the appended
                ' empty one, or the index throws and the Catch returns the development-error
                ' string.
                ok = "OK|" & solodatos(3) & "|" & solodatos(4) & "|" & solodatos(5) & "|" & solodatos(8) & "|" & solodatos(11) & "|" & solodatos(14)

                SubTotal = ok

                Exit Function
            Else
                ok = "ER|" & confirmacion(1) & "|" & confirmacion(2)
                SubTotal = ok

                Exit Function
            End If

        Catch ex As Exception
            SubTotal = "ER|Error del lado de desarrollo|"
            Exit Function
        End Try
    End Function
    ''' <summary>
    ''' CerrarDocFiscalParcialmente and CerrarDocFiscal send the same fixed 10-byte command 0x45.
    ''' They differ only in the option byte, 65 here and 69 there.
    ''' </summary>
    Private Function CerrarDocFiscalParcialmente() As String

        Try
            Dim subtotal As String = Convert.ToDecimal(&H45)
            Dim Todo(9) As Byte

            Todo(0) = STX
            Todo(1) = "055"
            Todo(2) = subtotal
            Todo(3) = SEP
            Todo(4) = "065"
            Todo(5) = ETX

            Dim bcc As Byte()
            bcc = GettheBcc(Todo)

            Todo(6) = bcc(0)
            Todo(7) = bcc(1)
            Todo(8) = bcc(2)
            Todo(9) = bcc(3)

            PuertoFiscalPrinter.Write(Todo, 0, Todo.Length)

            Dim Respuesta As String
            Dim solodatos As String()

            Respuesta = RecibirComando()
            solodatos = Split(Respuesta & ChrW(28), ChrW(28))

            Dim confirmacion As String()
            confirmacion = Split(ValidarRespuestas(solodatos(3)), "|")

            Dim ok As String
            If confirmacion(0) = "OK" Then

                ok = "OK||"
                CerrarDocFiscalParcialmente = ok

                Exit Function
            Else

                ok = "ER|" & confirmacion(1) & "|" & confirmacion(2)
                CerrarDocFiscalParcialmente = ok
                Exit Function
            End If

        Catch ex As Exception
            CerrarDocFiscalParcialmente = "ER|Error del lado de desarrollo|"
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' The method sends command 0x45 with option byte 66 followed by an amount field.
    ''' CerrarDocFiscalConIGTF does the same with option byte 85.
    ''' </summary>
    Private Function CerrarDocFiscalParcialmenteConIGTF(ByVal Ncual As Double) As String
        ' The amount is the My_Formati text with every comma removed, so a result of "1,250.00"
        ' would become "1250.00". My_Formati and DevolverTextoFormateado run outside the Try, so
        ' their exceptions reach the caller.
        Dim nmontoIgtf_aux As String = Replace(My_Formati(Ncual, 2, 0), ",", "")
        Dim nNmontoIgtf As Byte()
        nNmontoIgtf = DevolverTextoFormateado(nmontoIgtf_aux)

        Try
            Dim subtotal As String = Convert.ToDecimal(&H45)
            Dim tamanoNmonto As Integer = UBound(nNmontoIgtf)

            ' Besides the amount, the frame holds four header bytes, the option byte, one SEP, ETX
            ' and four check bytes. The amount bytes start at index 6.
            Dim Todo(11 + tamanoNmonto) As Byte

            Todo(0) = STX
            Todo(1) = SEC
            Todo(2) = subtotal
            Todo(3) = SEP
            Todo(4) = "066" ' modo monto total
            Todo(5) = SEP
            Dim i As Integer = 6
            For y = 0 To tamanoNmonto - 1
                Todo(i) = nNmontoIgtf(y)
                i = i + 1
            Next
            Todo(i) = ETX

            Dim bcc As Byte()
            bcc = GettheBcc(Todo)
            i = i + 1
            Todo(i) = bcc(0)
            i = i + 1
            Todo(i) = bcc(1)
            i = i + 1
            Todo(i) = bcc(2)
            i = i + 1
            Todo(i) = bcc(3)

            PuertoFiscalPrinter.Write(Todo, 0, Todo.Length)

            Dim Respuesta As String
            Dim solodatos As String()

            Respuesta = RecibirComando()
            solodatos = Split(Respuesta & ChrW(28), ChrW(28))

            Dim confirmacion As String()
            confirmacion = Split(ValidarRespuestas(solodatos(3)), "|")

            Dim ok As String
            If confirmacion(0) = "OK" Then

                ok = "OK||"
                CerrarDocFiscalParcialmenteConIGTF = ok

                Exit Function
            Else

                ok = "ER|" & confirmacion(1) & "|" & confirmacion(2)
                CerrarDocFiscalParcialmenteConIGTF = ok
                Exit Function
            End If

        Catch ex As Exception
            CerrarDocFiscalParcialmenteConIGTF = "ER|Error del lado de desarrollo|"
            Exit Function
        End Try
    End Function
    ''' <summary>
    ''' The plain close returns only "OK||" or an ER string. Unlike SubTotal, it passes no reply
    ''' fields back.
    ''' </summary>
    Private Function CerrarDocFiscal() As String

        Try
            Dim subtotal As String = Convert.ToDecimal(&H45)
            Dim Todo(9) As Byte

            Todo(0) = STX
            Todo(1) = "055"
            Todo(2) = subtotal
            Todo(3) = SEP
            Todo(4) = "069"
            Todo(5) = ETX

            Dim bcc As Byte()
            bcc = GettheBcc(Todo)

            Todo(6) = bcc(0)
            Todo(7) = bcc(1)
            Todo(8) = bcc(2)
            Todo(9) = bcc(3)

            PuertoFiscalPrinter.Write(Todo, 0, Todo.Length)

            Dim Respuesta As String
            Dim solodatos As String()

            Respuesta = RecibirComando()
            solodatos = Split(Respuesta & ChrW(28), ChrW(28))

            Dim confirmacion As String()
            confirmacion = Split(ValidarRespuestas(solodatos(3)), "|")

            Dim ok As String
            If confirmacion(0) = "OK" Then

                ok = "OK||"
                CerrarDocFiscal = ok

                Exit Function
            Else

                ok = "ER|" & confirmacion(1) & "|" & confirmacion(2)
                CerrarDocFiscal = ok
                Exit Function
            End If

        Catch ex As Exception
            CerrarDocFiscal = "ER|Error del lado de desarrollo|"
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' The amount is handled the same way as in the partial IGTF close. The comma-free My_Formati
    ''' text is the only variable field, placed after option byte 85 and its SEP.
    ''' </summary>
    Private Function CerrarDocFiscalConIGTF(ByVal Ncual As Double) As String
        Dim nmontoIgtf_aux As String = Replace(My_Formati(Ncual, 2, 0), ",", "")
        Dim nNmontoIgtf As Byte()
        nNmontoIgtf = DevolverTextoFormateado(nmontoIgtf_aux)

        Try
            Dim subtotal As String = Convert.ToDecimal(&H45)
            Dim TamanoNmonto As Integer = UBound(nNmontoIgtf)

            Dim Todo(11 + TamanoNmonto) As Byte

            Todo(0) = STX
            Todo(1) = SEC
            Todo(2) = subtotal
            Todo(3) = SEP
            Todo(4) = "085" ' modo monto
            Todo(5) = SEP
            Dim i As Integer = 6
            For y = 0 To TamanoNmonto - 1
                Todo(i) = nNmontoIgtf(y)
                i = i + 1
            Next
            Todo(i) = ETX

            Dim bcc As Byte()
            bcc = GettheBcc(Todo)

            i = i + 1
            Todo(i) = bcc(0)
            i = i + 1
            Todo(i) = bcc(1)
            i = i + 1
            Todo(i) = bcc(2)
            i = i + 1
            Todo(i) = bcc(3)

            PuertoFiscalPrinter.Write(Todo, 0, Todo.Length)

            Dim Respuesta As String
            Dim solodatos As String()

            Respuesta = RecibirComando()
            solodatos = Split(Respuesta & ChrW(28), ChrW(28))

            Dim confirmacion As String()
            confirmacion = Split(ValidarRespuestas(solodatos(3)), "|")

            Dim ok As String
            If confirmacion(0) = "OK" Then

                ok = "OK||"
                CerrarDocFiscalConIGTF = ok

                Exit Function
            Else

                ok = "ER|" & confirmacion(1) & "|" & confirmacion(2)
                CerrarDocFiscalConIGTF = ok
                Exit Function
            End If

        Catch ex As Exception
            CerrarDocFiscalConIGTF = "ER|Error del lado de desarrollo|"
            Exit Function
        End Try
    End Function
    ''' <summary>
    ''' CancelarDoc sends a fixed 13-byte frame with command 0x44: an empty first field (two SEP in
    ''' a row), the byte 48, a SEP, and the byte 67 before ETX.
    ''' </summary>
    Private Function CancelarDoc() As String

        Try
            Dim subtotal As String = Convert.ToDecimal(&H44)
            Dim Todo(12) As Byte
            Todo(0) = STX
            Todo(1) = SEC
            Todo(2) = subtotal
            Todo(3) = SEP
            Todo(4) = SEP
            Todo(5) = "048"
            Todo(6) = SEP
            ' DescuentoX uses the same command 0x44 but puts the formatted percentage where 48
            ' sits here and 80 in this slot instead of 67.
            Todo(7) = 67
            Todo(8) = ETX

            Dim bcc As Byte()
            bcc = GettheBcc(Todo)

            Todo(9) = bcc(0)
            Todo(10) = bcc(1)
            Todo(11) = bcc(2)
            Todo(12) = bcc(3)

            PuertoFiscalPrinter.Write(Todo, 0, Todo.Length)

            Dim Respuesta As String
            Dim solodatos As String()

            Respuesta = RecibirComando()
            ' As in AbrirNotadeCredito and ItemFiscaL, no extra character 28 is appended, so a
            ' reply with fewer than four fields ends in the Catch.
            solodatos = Split(Respuesta & "", ChrW(28))

            Dim confirmacion As String()
            confirmacion = Split(ValidarRespuestas(solodatos(3)), "|")

            Dim ok As String
            If confirmacion(0) = "OK" Then

                ok = "OK||"
                CancelarDoc = ok

                Exit Function
            Else

                ok = "ER|" & confirmacion(1) & "|" & confirmacion(2)
                CancelarDoc = ok
                Exit Function
            End If

        Catch ex As Exception
            CancelarDoc = "ER|Error del lado de desarrollo|"
            Exit Function
        End Try
    End Function

    ''' <summary>
    ''' DescuentoX sends command 0x44 with an empty first field, the comma-free percentage text, the
    ''' fixed byte 80 and the description. It returns the usual three-part OK or ER string.
    ''' </summary>
    Private Function DescuentoX(ByVal Describelt As String, ByVal Nporcentaje As Double) As String
        Dim test_aux As String = Replace(My_Formati(Nporcentaje, 2, 0), ",", "")

        Dim test As Byte()
        test = DevolverTextoFormateado(test_aux)

        Dim nNDescrito As Byte()
        nNDescrito = DevolverTextoFormateado(Describelt)

        Try
            Dim subtotal As String = Convert.ToDecimal(&H44)

            Dim TamanoTest As Integer = UBound(test)
            Dim TamanoDescrito As Integer = UBound(nNDescrito)

            ' There are 13 fixed bytes: four header bytes, three more SEP, the byte 80, ETX and
            ' four check bytes. With sizes 5 and 12 the last index is 12+17 = 29, a 30-byte frame.
            Dim Todo(12 + TamanoTest + TamanoDescrito) As Byte

            Todo(0) = STX
            Todo(1) = SEC
            Todo(2) = subtotal
            Todo(3) = SEP
            Todo(4) = SEP
            Dim i As Integer = 5

            ' As elsewhere, only indexes 0 to UBound-1 of each formatted array are copied, so a
            ' percentage formatted into 6 elements contributes 5 bytes.
            For y = 0 To TamanoTest - 1
                Todo(i) = test(y)
                i = i + 1
            Next
            Todo(i) = SEP
            i = i + 1

            Todo(i) = 80
            i = i + 1
            Todo(i) = SEP
            i = i + 1

            For y = 0 To TamanoDescrito - 1
                Todo(i) = nNDescrito(y)
                i = i + 1
            Next

            Todo(i) = ETX

            Dim bcc As Byte()
            bcc = GettheBcc(Todo)

            i = i + 1
            Todo(i) = bcc(0)
            i = i + 1
            Todo(i) = bcc(1)
            i = i + 1
            Todo(i) = bcc(2)
            i = i + 1
            Todo(i) = bcc(3)

            PuertoFiscalPrinter.Write(Todo, 0, Todo.Length)

            Dim Respuesta As String
            Dim solodatos As String()

            Respuesta = RecibirComando()
            solodatos = Split(Respuesta & ChrW(28), ChrW(28))

            Dim confirmacion As String()
            confirmacion = Split(ValidarRespuestas(solodatos(3)), "|")

            Dim ok As String
            If confirmacion(0) = "OK" Then

                ok = "OK||"
                DescuentoX = ok

                Exit Function
            Else

                ok = "ER|" & confirmacion(1) & "|" & confirmacion(2)
                DescuentoX = ok
                Exit Function
            End If
        Catch ex As Exception
            DescuentoX = "ER|Error del lado de desarrollo|"
            Exit Function
        End Try
    End Function ''descuento

End Class
