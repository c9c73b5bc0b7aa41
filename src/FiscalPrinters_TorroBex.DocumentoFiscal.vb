' Builds command frames for a fiscal printer, sends each one on PuertoFiscalPrinter and turns the
' printer's reply into a pipe-delimited result string. Every method follows the same path. It
' converts its text arguments with DevolverTextoFormateado, then fills a byte buffer with STX, a
' second header byte, the command letter's character code, fields separated by SEP, and ETX. It
' appends four bytes from GettheBcc, writes the frame and reads one reply with RecibirComando.
' Each write is followed at once by its read, so a reply always belongs to the frame just sent.
' Replies are split on Chr(28), and element 3 goes to ValidarRespuestas, which picks "OK||" or
' "ER|…|…".
Partial Public Class FiscalPrinters_TorroBex
    ''' <summary>
    ''' The values are strings that become bytes when stored in a Byte array, so "002" is written as
    ''' 2. STX and ETX are the ASCII start and end of text codes, and SEP (28) is the same character
    ''' as the Chr(28) used to split replies. SEC (32) fills header byte 1 in most frames, while
    ''' SubTotal and both closing methods put 55 there.
    ''' </summary>
    Private Const STX As String = "002", ETX As String = "003", SEC As String = "032", SEP As String = "028"

#Region "Decoradores de Comandos "

#Region "VENTA"
    ''' <summary>
    ''' Sends one sale line with the command letter "B". The fields are name, quantity, price, one
    ''' tax character and a fixed "M", in that order. It returns "OK||" or "ER|" followed by the two
    ''' fields ValidarRespuestas gives after its status.
    ''' </summary>
    Private Function ItemFiscaL(ByVal NnombreItem As String, ByVal Ncantidad As String, ByVal Nprecio As String, ByVal Ntax As String) As String
        ' These conversions run before the Try block. An exception raised inside
        ' DevolverTextoFormateado reaches the caller rather than becoming the "ER|Error del lado
        ' de desarrollo|" result.
        Dim BytesItem() As Byte = DevolverTextoFormateado(NnombreItem)
        Dim BytesCant() As Byte = DevolverTextoFormateado(Ncantidad)
        Dim BytesPrecio() As Byte = DevolverTextoFormateado(Nprecio)
        Try
            ' Asc("B") is 66, and Convert.ToDecimal then String assignment give "66", which
            ' becomes byte 66 when stored at index 2. The other methods build their command byte
            ' the same way.
            Dim CMD As String = Convert.ToDecimal(Asc("B")), I As Integer, TamCMD As Integer
            ' UBound is the last index, one less than the length. The copy loops below stop at
            ' UBound - 1, so each formatted array contributes every byte except its last.
            TamCMD = UBound(BytesItem)
            Dim TamCant As Integer = UBound(BytesCant)
            Dim TamPR As Integer = UBound(BytesPrecio)
            ' Worked example: name 5 bytes (UBound 4), quantity 3 (UBound 2), price 4 (UBound 3)
            ' gives ComandoItem(23), 24 bytes. That is 4 header bytes, 9 data bytes, 4 separators,
            ' tax, "M", ETX and 4 checksum bytes. A zero-length array gives UBound -1 and a buffer
            ' one byte short, so a later store fails and the generic error is returned.
            Dim ComandoItem(14 + TamCMD + TamCant + TamPR) As Byte
            ComandoItem(0) = STX
            ComandoItem(1) = SEC
            ComandoItem(2) = CMD
            'Separador
            ComandoItem(3) = SEP
            Dim Y As Integer = 4
            For I = 0 To TamCMD - 1
                ComandoItem(Y) = BytesItem(I)
                Y = Y + 1
            Next
            'Separador
            ComandoItem(Y) = SEP
            Y = Y + 1
            For I = 0 To TamCant - 1
                ComandoItem(Y) = BytesCant(I)
                Y = Y + 1
            Next
            'Separador
            ComandoItem(Y) = SEP
            Y = Y + 1
            For I = 0 To TamPR - 1
                ComandoItem(Y) = BytesPrecio(I)
                Y = Y + 1
            Next
            'SEPARADOR
            ComandoItem(Y) = SEP
            Y = Y + 1
            ' Asc takes only the first character of Ntax. An empty Ntax throws, which the Catch
            ' turns into the generic error.
            ComandoItem(Y) = Asc(Ntax)
            Y = Y + 1
            'SEPARADOR
            ComandoItem(Y) = SEP
            Y = Y + 1
            ComandoItem(Y) = Asc("M")
            Y = Y + 1
            ComandoItem(Y) = ETX
            ' GettheBcc receives the whole buffer after ETX is written, while the four trailing
            ' checksum slots still hold zero.
            Dim CaBecc() As Byte = GettheBcc(ComandoItem)

            Y = Y + 1
            ComandoItem(Y) = CaBecc(0)
            Y = Y + 1
            ComandoItem(Y) = CaBecc(1)
            Y = Y + 1
            ComandoItem(Y) = CaBecc(2)
            Y = Y + 1
            ComandoItem(Y) = CaBecc(3)
            ' The frame is written in one call, and RecibirComando then blocks for this frame's
            ' reply.
            PuertoFiscalPrinter.Write(ComandoItem, 0, ComandoItem.Length)
            Dim R As String = RecibirComando()
            ' Unlike the other methods, no Chr(28) is appended before splitting here. The reply
            ' therefore needs at least three separators for FinalStr(3) to exist; otherwise the
            ' index error ends in the generic error.
            Dim FinalStr() As String = Split(R, Chr(28))
            ' ValidarRespuestas must return at least three pipe fields when the status is not
            ' "OK", because elements 1 and 2 are read in the Else branch.
            Dim FinalReply = Split(ValidarRespuestas(FinalStr(3)), "|")
            Dim Resp As String
            If FinalReply(0) = "OK" Then
                Resp = "OK||"
            Else
                Resp = "ER|" & FinalReply(1) & "|" & FinalReply(2)
            End If
            Return Resp
        Catch ex As Exception
            Return "ER|Error del lado de desarrollo|"
        End Try
    End Function
    ''' <summary>
    ''' Sends command "A" with a single text field and no trailing fields, so the frame is 9 +
    ''' UBound bytes. For example, a 6-byte formatted name gives 14 bytes.
    ''' </summary>
    Private Function ItemExtra(ByVal NnombreItem As String) As String
        Dim BytesItem() As Byte = DevolverTextoFormateado(NnombreItem)
        Try
            Dim CMD As String = Convert.ToDecimal(Asc("A")), I As Integer, TamCMD As Integer
            TamCMD = UBound(BytesItem)

            Dim ComandoItem(8 + TamCMD) As Byte
            ComandoItem(0) = STX
            ComandoItem(1) = SEC
            ComandoItem(2) = CMD
            'Separador
            ComandoItem(3) = SEP
            Dim Y As Integer = 4
            For I = 0 To TamCMD - 1
                ComandoItem(Y) = BytesItem(I)
                Y = Y + 1
            Next
            ComandoItem(Y) = ETX
            Dim CaBecc() As Byte = GettheBcc(ComandoItem)
            Y = Y + 1
            ComandoItem(Y) = CaBecc(0)
            Y = Y + 1
            ComandoItem(Y) = CaBecc(1)
            Y = Y + 1
            ComandoItem(Y) = CaBecc(2)
            Y = Y + 1
            ComandoItem(Y) = CaBecc(3)
            PuertoFiscalPrinter.Write(ComandoItem, 0, ComandoItem.Length)
            Dim R As String = RecibirComando()
            ' Appending Chr(28) adds one empty trailing element. A reply with only two separators
            ' then still has an element 3, an empty string, so it does not throw.
            Dim FinalStr() As String = Split(R & Chr(28), Chr(28))
            Dim FinalReply = Split(ValidarRespuestas(FinalStr(3)), "|")
            Dim Resp As String
            If FinalReply(0) = "OK" Then
                Resp = "OK||"
            Else
                Resp = "ER|" & FinalReply(1) & "|" & FinalReply(2)
            End If
            Return Resp
        Catch ex As Exception
            Return "ER|Error del lado de desarrollo|"
        End Try
    End Function
#End Region


    ''' <summary>
    ''' Sends the fixed 10-byte "C" frame with 55 in header byte 1 and SEC as its single field. On
    ''' success it returns reply elements 3, 4, 5, 8, 11 and 14 joined by pipes after "OK".
    ''' </summary>
    Private Function SubTotal() As String
        Try
            Dim CMD As String = Convert.ToDecimal(Asc("C"))
            Dim ComandoItem(9) As Byte
            ComandoItem(0) = STX
            ComandoItem(1) = "055"
            ComandoItem(2) = CMD
            ComandoItem(3) = SEP
            ComandoItem(4) = SEC

            ComandoItem(3) = SEP
            ComandoItem(4) = SEC
            ComandoItem(5) = ETX
            Dim CaBecc() As Byte = GettheBcc(ComandoItem)
            ComandoItem(6) = CaBecc(0)
            ComandoItem(7) = CaBecc(1)
            ComandoItem(8) = CaBecc(2)
            ComandoItem(9) = CaBecc(3)
            PuertoFiscalPrinter.Write(ComandoItem, 0, ComandoItem.Length)
            Dim R As String = RecibirComando() & Chr(28)
            Dim FinalStr() As String = Split(R, Chr(28))
            Dim FinalReply = Split(ValidarRespuestas(FinalStr(3)), "|")
            Dim Resp As String
            If FinalReply(0) = "OK" Then
                ' The success branch needs at least 15 split elements (0 to 14). A shorter reply
                ' throws here and is reported as the generic error even though the printer
                ' accepted the command. Element 3, the status field, is included as the first
                ' value.
                Resp = "OK|" & FinalStr(3) & "|" & FinalStr(4) & "|" & FinalStr(5) & "|" & FinalStr(8) & "|" & FinalStr(11) & "|" & FinalStr(14)
            Else
                Resp = "ER|" & FinalReply(1) & "|" & FinalReply(2)
            End If
            Return Resp
        Catch ex As Exception
            Return "ER|Error del lado de desarrollo|"
        End Try
    End Function
    ''' <summary>
    ''' Sends command "E" with one data byte, 69. The frame is identical to
    ''' CerrarDocFiscalParcialmente except for that byte (65 there).
    ''' </summary>
    Private Function CerrarDocFiscal() As String
        Try
            Dim CMD As String = Convert.ToDecimal(Asc("E"))
            Dim ComandoItem(9) As Byte
            ComandoItem(0) = STX
            ComandoItem(1) = "055"
            ComandoItem(2) = CMD
            ComandoItem(3) = SEP
            ComandoItem(4) = "069"
            ComandoItem(5) = ETX
            Dim CaBecc() As Byte = GettheBcc(ComandoItem)
            ComandoItem(6) = CaBecc(0)
            ComandoItem(7) = CaBecc(1)
            ComandoItem(8) = CaBecc(2)
            ComandoItem(9) = CaBecc(3)
            PuertoFiscalPrinter.Write(ComandoItem, 0, ComandoItem.Length)
            Dim R As String = RecibirComando() & Chr(28)
            Dim FinalStr() As String = Split(R, Chr(28))
            Dim FinalReply = Split(ValidarRespuestas(FinalStr(3)), "|")
            Dim Resp As String
            If FinalReply(0) = "OK" Then
                Resp = "OK||"
            Else
                Resp = "ER|" & FinalReply(1) & "|" & FinalReply(2)
            End If
            Return Resp
        Catch ex As Exception
            Return "ER|Error del lado de desarrollo|"
        End Try
    End Function
    ''' <summary>
    ''' Same 10-byte "E" frame as CerrarDocFiscal but with data byte 65. The reply is handled the
    ''' same way and yields only "OK||" or an error.
    ''' </summary>
    Private Function CerrarDocFiscalParcialmente() As String
        Try
            Dim CMD As String = Convert.ToDecimal(Asc("E"))
            Dim ComandoItem(9) As Byte
            ComandoItem(0) = STX
            ComandoItem(1) = "055"
            ComandoItem(2) = CMD
            ComandoItem(3) = SEP
            ComandoItem(4) = "065"
            ComandoItem(5) = ETX
            Dim CaBecc() As Byte = GettheBcc(ComandoItem)
            ComandoItem(6) = CaBecc(0)
            ComandoItem(7) = CaBecc(1)
            ComandoItem(8) = CaBecc(2)
            ComandoItem(9) = CaBecc(3)
            PuertoFiscalPrinter.Write(ComandoItem, 0, ComandoItem.Length)
            Dim R As String = RecibirComando() & Chr(28)
            Dim FinalStr() As String = Split(R, Chr(28))
            Dim FinalReply = Split(ValidarRespuestas(FinalStr(3)), "|")
            Dim Resp As String
            If FinalReply(0) = "OK" Then
                Resp = "OK||"
            Else
                Resp = "ER|" & FinalReply(1) & "|" & FinalReply(2)
            End If
            Return Resp
        Catch ex As Exception
            Return "ER|Error del lado de desarrollo|"
        End Try
    End Function
    ''' <summary>
    ''' Uses command letter "D", the same one DescuentoX and ImpuestoIGTF use. Here the first two
    ''' fields are empty (three SEP bytes in a row) and the third field is "C", which gives a fixed
    ''' 12-byte frame.
    ''' </summary>
    Private Function CancelarDoc() As String
        Try
            Dim CMD As String = Convert.ToDecimal(Asc("D"))
            Dim ComandoItem(11) As Byte
            ComandoItem(0) = STX
            ComandoItem(1) = SEC
            ComandoItem(2) = CMD
            ComandoItem(3) = SEP
            ComandoItem(4) = SEP
            ComandoItem(5) = SEP
            ComandoItem(6) = Asc("C")
            ComandoItem(7) = ETX
            Dim CaBecc() As Byte = GettheBcc(ComandoItem)
            ComandoItem(8) = CaBecc(0)
            ComandoItem(9) = CaBecc(1)
            ComandoItem(10) = CaBecc(2)
            ComandoItem(11) = CaBecc(3)
            PuertoFiscalPrinter.Write(ComandoItem, 0, ComandoItem.Length)
            Dim R As String = RecibirComando() & Chr(28)
            Dim FinalStr() As String = Split(R, Chr(28))
            Dim FinalReply = Split(ValidarRespuestas(FinalStr(3)), "|")
            Dim Resp As String
            If FinalReply(0) = "OK" Then
                Resp = "OK||"
            Else
                Resp = "ER|" & FinalReply(1) & "|" & FinalReply(2)
            End If
            Return Resp
        Catch ex As Exception
            Return "ER|Error del lado de desarrollo|"
        End Try
    End Function

    ''' <summary>
    ''' Sends command "D" with an empty first field, the percentage, the flag "P" and the
    ''' description. This is the same letter as CancelarDoc and ImpuestoIGTF, distinguished by the
    ''' flag field.
    ''' </summary>
    Private Function DescuentoX(ByVal Describelt As String, ByVal Nporcentaje As Double) As String
        ' Any commas in My_Formati's output are removed before the text is formatted into bytes.
        ' This happens outside the Try, so a failure here propagates to the caller.
        Dim NporcentajeStr As String = Replace(My_Formati(Nporcentaje, 2, 0), ",", "")
        Dim BytesCant() As Byte = DevolverTextoFormateado(NporcentajeStr)
        Dim BytesDesc() As Byte = DevolverTextoFormateado(Describelt)
        Try
            Dim CMD As String = Convert.ToDecimal(Asc("D")), I As Integer
            Dim TamCant As Integer = UBound(BytesCant)
            Dim TamDesc As Integer = UBound(BytesDesc)

            ' The size is 13 + both UBound values. For example, a 4-byte percentage (UBound 3) and
            ' a 10-byte description (UBound 9) give ComandoItem(24), 25 bytes: 5 header bytes, 3 +
            ' 9 data bytes, 3 more separators, "P", ETX and 4 checksum bytes.
            Dim ComandoItem(12 + TamCant + TamDesc) As Byte
            ComandoItem(0) = STX
            ComandoItem(1) = SEC
            ComandoItem(2) = CMD
            'Separador
            ComandoItem(3) = SEP
            ComandoItem(4) = SEP
            Dim Y As Integer = 5
            For I = 0 To TamCant - 1
                ComandoItem(Y) = BytesCant(I)
                Y = Y + 1
            Next
            ComandoItem(Y) = SEP
            Y = Y + 1
            ComandoItem(Y) = Asc("P")
            Y = Y + 1
            'Separador
            ComandoItem(Y) = SEP
            Y = Y + 1
            For I = 0 To TamDesc - 1
                ComandoItem(Y) = BytesDesc(I)
                Y = Y + 1
            Next
            ComandoItem(Y) = ETX
            Dim CaBecc() As Byte = GettheBcc(ComandoItem)

            Y = Y + 1
            ComandoItem(Y) = CaBecc(0)
            Y = Y + 1
            ComandoItem(Y) = CaBecc(1)
            Y = Y + 1
            ComandoItem(Y) = CaBecc(2)
            Y = Y + 1
            ComandoItem(Y) = CaBecc(3)
            PuertoFiscalPrinter.Write(ComandoItem, 0, ComandoItem.Length)
            Dim R As String = RecibirComando()
            Dim FinalStr() As String = Split(R & Chr(28), Chr(28))
            Dim FinalReply = Split(ValidarRespuestas(FinalStr(3)), "|")
            Dim Resp As String
            If FinalReply(0) = "OK" Then
                Resp = "OK||"
            Else
                Resp = "ER|" & FinalReply(1) & "|" & FinalReply(2)
            End If
            Return Resp
        Catch ex As Exception
            Return "ER|Error del lado de desarrollo|"
        End Try
    End Function
    ''' <summary>
    ''' Sends command "D" with an empty first field, the percentage and then "I" in both of the last
    ''' two fields. The frame is 14 + UBound bytes, so a 5-byte percentage gives 18.
    ''' </summary>
    Private Function ImpuestoIGTF(ByVal Nporcentaje As Double) As String
        Dim NporcentajeStr As String = Replace(My_Formati(Nporcentaje, 2, 0), ",", "")
        Dim BytesCant() As Byte = DevolverTextoFormateado(NporcentajeStr)
        Try
            Dim CMD As String = Convert.ToDecimal(Asc("D")), I As Integer
            Dim TamCant As Integer = UBound(BytesCant)

            Dim ComandoItem(13 + TamCant) As Byte
            ComandoItem(0) = STX
            ComandoItem(1) = SEC
            ComandoItem(2) = CMD
            'Separador
            ComandoItem(3) = SEP
            ComandoItem(4) = SEP
            Dim Y As Integer = 5
            For I = 0 To TamCant - 1
                ComandoItem(Y) = BytesCant(I)
                Y = Y + 1
            Next
            ComandoItem(Y) = SEP
            Y = Y + 1
            ComandoItem(Y) = Asc("I")
            Y = Y + 1
            'Separador
            ComandoItem(Y) = SEP
            Y = Y + 1
            ' The fourth field is the single character "I", where DescuentoX sends the description
            ' text instead.
            ComandoItem(Y) = Asc("I")
            Y = Y + 1
            ComandoItem(Y) = ETX
            Dim CaBecc() As Byte = GettheBcc(ComandoItem)

            Y = Y + 1
            ComandoItem(Y) = CaBecc(0)
            Y = Y + 1
            ComandoItem(Y) = CaBecc(1)
            Y = Y + 1
            ComandoItem(Y) = CaBecc(2)
            Y = Y + 1
            ComandoItem(Y) = CaBecc(3)
            PuertoFiscalPrinter.Write(ComandoItem, 0, ComandoItem.Length)
            'Recibo Respuesta
            Dim R As String = RecibirComando()
            Dim FinalStr() As String = Split(R & Chr(28), Chr(28))
            Dim FinalReply = Split(ValidarRespuestas(FinalStr(3)), "|")
            Dim Resp As String
            If FinalReply(0) = "OK" Then
                Resp = "OK||"
            Else
                Resp = "ER|" & FinalReply(1) & "|" & FinalReply(2)
            End If
            Return Resp
        Catch ex As Exception
            Return "ER|Error del lado de desarrollo|"
        End Try
    End Function
    ''' <summary>
    ''' Sends command "F" with the text field followed by the first character of NombreTipo and of
    ''' UBIcacionEtiqeta. The frame is 13 + UBound bytes.
    ''' </summary>
    Private Function BarraCodePrint(ByVal NnombreItem As String, ByVal NombreTipo As String, ByVal UBIcacionEtiqeta As String) As String
        Dim BytesItem() As Byte = DevolverTextoFormateado(NnombreItem)
        Try
            Dim CMD As String = Convert.ToDecimal(Asc("F")), I As Integer, TamCMD As Integer
            TamCMD = UBound(BytesItem)
            Dim ComandoItem(12 + TamCMD) As Byte
            ComandoItem(0) = STX
            ComandoItem(1) = SEC
            ComandoItem(2) = CMD
            'Separador
            ComandoItem(3) = SEP
            Dim Y As Integer = 4
            For I = 0 To TamCMD - 1
                ComandoItem(Y) = BytesItem(I)
                Y = Y + 1
            Next
            ComandoItem(Y) = SEP
            Y = Y + 1
            ' Asc keeps only the first character. An empty NombreTipo or UBIcacionEtiqeta throws
            ' and becomes the generic error.
            ComandoItem(Y) = Asc(NombreTipo)
            Y = Y + 1
            ComandoItem(Y) = SEP
            Y = Y + 1
            ComandoItem(Y) = Asc(UBIcacionEtiqeta)
            Y = Y + 1
            ComandoItem(Y) = ETX
            Dim CaBecc() As Byte = GettheBcc(ComandoItem)
            Y = Y + 1
            ComandoItem(Y) = CaBecc(0)
            Y = Y + 1
            ComandoItem(Y) = CaBecc(1)
            Y = Y + 1
            ComandoItem(Y) = CaBecc(2)
            Y = Y + 1
            ComandoItem(Y) = CaBecc(3)
            PuertoFiscalPrinter.Write(ComandoItem, 0, ComandoItem.Length)
            Dim R As String = RecibirComando()
            Dim FinalStr() As String = Split(R & Chr(28), Chr(28))
            Dim FinalReply = Split(ValidarRespuestas(FinalStr(3)), "|")
            Dim Resp As String
            If FinalReply(0) = "OK" Then
                Resp = "OK||"
            Else
                Resp = "ER|" & FinalReply(1) & "|" & FinalReply(2)
            End If

            Return Resp
        Catch ex As Exception
            Return "ER|Error del lado de desarrollo|"
        End Try
    End Function

#End Region

#Region "REPORTES"
    ''' <summary>
    ''' Sends command ";" with two range fields and the first character of Ncle. The frame is 12 +
    ''' both UBound values, so two 4-byte numbers give 18 bytes.
    ''' </summary>
    Private Function RepMemoriaFiscalxNumero(ByVal Nnum1 As String, ByVal Nnum2 As String, ByVal Ncle As String) As String
        Dim BytesNum1() As Byte = DevolverTextoFormateado(Nnum1)
        Dim BytesNum2() As Byte = DevolverTextoFormateado(Nnum2)
        Try
            Dim CMD As String = Convert.ToDecimal(Asc(";")), I As Integer, TamNum1 As Integer
            TamNum1 = UBound(BytesNum1)
            Dim TamNum2 As Integer = UBound(BytesNum2)

            Dim ComandoItem(11 + TamNum1 + TamNum2) As Byte
            ComandoItem(0) = STX
            ComandoItem(1) = SEC
            ComandoItem(2) = CMD
            'Separador
            ComandoItem(3) = SEP
            Dim Y As Integer = 4
            For I = 0 To TamNum1 - 1
                ComandoItem(Y) = BytesNum1(I)
                Y = Y + 1
            Next
            'Separador
            ComandoItem(Y) = SEP
            Y = Y + 1
            For I = 0 To TamNum2 - 1
                ComandoItem(Y) = BytesNum2(I)
                Y = Y + 1
            Next
            'Separador
            ComandoItem(Y) = SEP
            Y = Y + 1
            ' Only the first character of Ncle is sent, and an empty Ncle ends in the generic
            ' error.
            ComandoItem(Y) = Asc(Ncle)
            Y = Y + 1
            ComandoItem(Y) = ETX
            Dim CaBecc() As Byte = GettheBcc(ComandoItem)
            Y = Y + 1
            ComandoItem(Y) = CaBecc(0)
            Y = Y + 1
            ComandoItem(Y) = CaBecc(1)
            Y = Y + 1
            ComandoItem(Y) = CaBecc(2)
            Y = Y + 1
            ComandoItem(Y) = CaBecc(3)
            PuertoFiscalPrinter.Write(ComandoItem, 0, ComandoItem.Length)
            Dim R As String = RecibirComando()
            Dim FinalStr() As String = Split(R & Chr(28), Chr(28))
            Dim FinalReply = Split(ValidarRespuestas(FinalStr(3)), "|")
            Dim Resp As String
            If FinalReply(0) = "OK" Then
                Resp = "OK||"
            Else
                Resp = "ER|" & FinalReply(1) & "|" & FinalReply(2)
            End If
            Return Resp
        Catch ex As Exception
            Return "ER|Error del lado de desarrollo|"
        End Try
    End Function
    ''' <summary>
    ''' Same frame layout, size rule and reply handling as RepMemoriaFiscalxNumero, but the command
    ''' byte comes from ":" and the two fields carry the Nfecha arguments.
    ''' </summary>
    Private Function RepMemoriaFiscalxFecha(ByVal Nfecha1 As String, ByVal Nfecha2 As String, ByVal Ncle As String) As String
        Dim BytesNfecha1() As Byte = DevolverTextoFormateado(Nfecha1)
        Dim BytesNfecha2() As Byte = DevolverTextoFormateado(Nfecha2)
        Try
            Dim CMD As String = Convert.ToDecimal(Asc(":")), I As Integer, TamNum1 As Integer
            TamNum1 = UBound(BytesNfecha1)
            Dim TamNum2 As Integer = UBound(BytesNfecha2)

            Dim ComandoItem(11 + TamNum1 + TamNum2) As Byte
            ComandoItem(0) = STX
            ComandoItem(1) = SEC
            ComandoItem(2) = CMD
            'Separador
            ComandoItem(3) = SEP
            Dim Y As Integer = 4
            For I = 0 To TamNum1 - 1
                ComandoItem(Y) = BytesNfecha1(I)
                Y = Y + 1
            Next
            'Separador
            ComandoItem(Y) = SEP
            Y = Y + 1
            For I = 0 To TamNum2 - 1
                ComandoItem(Y) = BytesNfecha2(I)
                Y = Y + 1
            Next
            'Separador
            ComandoItem(Y) = SEP
            Y = Y + 1
            ComandoItem(Y) = Asc(Ncle)
            Y = Y + 1
            ComandoItem(Y) = ETX
            Dim CaBecc() As Byte = GettheBcc(ComandoItem)
            Y = Y + 1
            ComandoItem(Y) = CaBecc(0)
            Y = Y + 1
            ComandoItem(Y) = CaBecc(1)
            Y = Y + 1
            ComandoItem(Y) = CaBecc(2)
            Y = Y + 1
            ComandoItem(Y) = CaBecc(3)
            PuertoFiscalPrinter.Write(ComandoItem, 0, ComandoItem.Length)
            Dim R As String = RecibirComando()
            Dim FinalStr() As String = Split(R & Chr(28), Chr(28))
            Dim FinalReply = Split(ValidarRespuestas(FinalStr(3)), "|")
            Dim Resp As String
            If FinalReply(0) = "OK" Then
                Resp = "OK||"
            Else
                Resp = "ER|" & FinalReply(1) & "|" & FinalReply(2)
            End If
            Return Resp
        Catch ex As Exception
            Return "ER|Error del lado de desarrollo|"
        End Try
    End Function
#End Region
End Class
