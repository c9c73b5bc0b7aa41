' Prints a credit note or a debit note on the fiscal printer from the rows of a DataGridView. Each
' method runs one fixed sequence: it prepares the printer, sends the header and the
' affected-document block, then each grid row with an optional per-item adjustment and an optional
' extra line. After the rows come a subtotal adjustment, the payments, an optional footer and
' barcode, and finally the close. Each device call returns a Boolean, and a False result cancels
' the transaction and returns False. The shared PFNerror flag lets callers see header, close and
' exception failures.
Imports System.Math

Partial Public Class FiscalPrinters_Lannerel
    Inherits Fiscal_Printers_Generic
#Region "Facturacion"

    ''' <summary>
    ''' Returns True only when the closing call succeeds. Obji must be a DataGridView, and row data
    ''' is read from fixed column indexes (0, 1, 2, 3, 5, 7, 10, 16, 18, 19). The affected-document
    ''' data comes from nota1, nota2, serialprt1, cii and the client parameters.
    ''' </summary>
    Friend Function LANNEREL_LegNotaCr(ByVal det_Pago As String, ByVal Obji As Object, ByVal MontoApagar As Double, ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String, ByVal diri As String, ByVal tili As String, ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String, ByVal Transporte As String, ByVal CajasBul As String, ByVal MontosPagados() As Double, ByVal MontosPagadosDet() As String, ByVal Mipago1 As Double, ByVal mensajeNuevo As String, ByVal PedNum As Integer, ByVal nota1 As String, ByVal nota2 As String, serialprt1 As String, ByVal NmontoIGTF As Double) As Boolean
        ' The conversion happens before the Try, so an object that is not a grid raises its
        ' exception to the caller rather than showing the message box.
        Dim Grid As DataGridView = Obji
        Dim mipreciov As Double
        Dim mipreciod As Double
        ' Cap used for the lot text and for the warranty value in the extra line.
        Dim LenPalG As Integer = 48
        Dim Mtotal As Double
        Dim detrecar As Double
        Dim tipimp As Byte
        Dim Existe As Boolean
        Dim i As Integer
        ' Called before the Try, so an exception here also goes to the caller.
        LANNEREL_Iniciopts()
        Try
            ' PFNerror is reset so a previous document's failure does not carry over. In this
            ' method it becomes True only on a header failure, a close failure or an exception.
            PFNerror = False
            '======================================================================================================================
            '                                                      ENCABEZADO/HEADER
            '======================================================================================================================
            If PFNerror = False Then Existe = Fis_Ncd_Header()
            If Not Existe Then PFNerror = True
            If PFNerror = True Then
                LANNEREL_CancelTR()
                Return False
            End If
            ' "Pedido: " has 8 characters, which leaves 11 for the number. That fits any Integer,
            ' even "-2147483648", so the cut never drops digits; 1234 gives "Pedido: 1234".
            Dim pedidoDep As String = Left("Pedido: " & PedNum, 19)
            '============================================================================================================================
            '                                                      CABECERAS DE DOCUMENTOS AFECTADO
            '=============================================================================================================================
            Dim afectedDoc As Byte = 1
            ' The five affected-document calls go in this order: nota1, nota2, the printer serial,
            ' cii, then the client block. Any failure reads the printer status before cancelling.
            Existe = Fis_DocAfected(afectedDoc, nota1)
            If Not Existe Then
                LANNEREL_GetReadStatus()
                LANNEREL_CancelTR()
                Return False
            End If
            Existe = Fis_DateDocAfected(afectedDoc, nota2)
            If Not Existe Then
                LANNEREL_GetReadStatus()
                LANNEREL_CancelTR()
                Return False
            End If
            Existe = Fis_DocSerialPrinterAfected(afectedDoc, serialprt1)
            If Not Existe Then
                LANNEREL_GetReadStatus()
                LANNEREL_CancelTR()
                Return False
            End If
            Existe = Fis_RifDocAfected(afectedDoc, cii)
            If Not Existe Then
                LANNEREL_GetReadStatus()
                LANNEREL_CancelTR()
                Return False
            End If
            ' The client block also carries the shift operator and the order text built above.
            Existe = Fis_RazSocialDocAfected(afectedDoc, clinti, diri, tili, vendedor, OperadorDiariodeTurno, pedidoDep)
            If Not Existe Then
                LANNEREL_GetReadStatus()
                LANNEREL_CancelTR()
                Return False
            End If
            '============================================================================================================================
            '                                                          DETALLE / BODY
            '=============================================================================================================================
            '============================================================================================================================
            '                                                          ITEMS A FACTURAR
            '=============================================================================================================================
            For i = 0 To Grid.Rows.Count - 1
                ' Tax code from column 5: DevTaxNameSTR(1) gives 2, (2) gives 3, (3) gives 4, (5)
                ' gives 5, and any other value stays 1. For example, a row whose column 5 equals
                ' DevTaxNameSTR(2) is sent with code 3.
                tipimp = 1
                If Grid.Item(5, i).Value = DevTaxNameSTR(1) Then
                    tipimp = 2
                ElseIf Grid.Item(5, i).Value = DevTaxNameSTR(2) Then
                    tipimp = 3
                ElseIf Grid.Item(5, i).Value = DevTaxNameSTR(3) Then
                    tipimp = 4
                ElseIf Grid.Item(5, i).Value = DevTaxNameSTR(5) Then
                    tipimp = 5
                End If

                mipreciov = Grid.Item(0, i).Value

                ' Column 16 is used only when it is numeric. Blank or text gives 0, and then no
                ' per-item adjustment is sent.
                If IsNumeric(Grid.Item(16, i).Value) Then detrecar = Grid.Item(16, i).Value Else detrecar = 0

                mipreciod = Grid.Item(3, i).Value

                Mtotal = mipreciod * mipreciov

                Dim NombreA As String = Grid.Item(2, i).Value
                ' With Fis1 the column 1 value goes in front, separated by a space: "A01" and
                ' "Widget" become "A01 Widget". Column 1 must not be Nothing here, because
                ' ToString is called on it.
                If Fis1 Then NombreA = Grid.Item(1, i).Value.ToString & " " & Grid.Item(2, i).Value

                ' Every exact, case-sensitive "FACTURA" becomes "F*CTUR*" and every "TOTAL"
                ' becomes "T*TAL" before the item is sent, so "TOTAL FACTURA X" is sent as "T*TAL
                ' F*CTUR* X". The numbers go as column 3, then column 0.
                Existe = Fis_Ncd_SendItem(NombreA.Replace("FACTURA", "F*CTUR*").Replace("TOTAL", "T*TAL"), tipimp, mipreciod, mipreciov)
                If Not Existe Then
                    LANNEREL_GetReadStatus()
                    LANNEREL_CancelTR()
                    Return False
                End If

                '==============================================================================
                '                DESCUENTO/RECARGO por item
                '================================================================================
                If detrecar > 0 Then
                    ' The adjustment follows its own item directly, with fixed arguments 0 and
                    ' False and the column 16 amount. On failure it cancels without reading the
                    ' printer status.
                    Existe = Fis_Ncd_DescRecByItem(0, False, detrecar)
                    If Not Existe Then
                        LANNEREL_CancelTR()
                        Return False
                    End If
                End If
                ' Lot, warranty and serial text are joined here with no separator between them and
                ' sent as one extra line after the item.
                Dim nexlinea As String = ""
                'VALIDA QUE EXISTAN LOS DATOS DEL LOTE
                If Fis7 And CStr(Grid.Item(18, i).Value) <> "" And CStr(Grid.Item(19, i).Value) <> "" Then
                    Dim elaborapro As String = "Lote Nro. " & Grid.Item(18, i).Value & "-" & Grid.Item(19, i).Value
                    nexlinea = nexlinea & Left(elaborapro, LenPalG)
                End If
                If Fis2 And Grid.Item(7, i).Value <> "" Then
                    ' Only the warranty value is cut to 48 characters, so with its prefix this
                    ' part can reach 58.
                    nexlinea = nexlinea & "Garantia: " & Left(Grid.Item(7, i).Value, LenPalG)
                End If

                '=============================================================================================================
                '                             NUMERO DE SERIAL
                '============================================================================================================
                If Trim(Grid.Item(10, i).Value) <> Nothing And PREPARAsERIAL = False Then
                    Dim serialc() As String
                    Dim s As Integer
                    Dim mserial As Object = "S/N: "
                    ' The loop stops at UBound - 1, so the text after the last "#" is not printed.
                    ' "A1#B2#" gives "S/N: A1 B2 ", while a value with no "#" gives just "S/N: ".
                    serialc = Split(Grid.Item(10, i).Value, "#")
                    For s = LBound(serialc) To UBound(serialc) - 1
                        mserial = mserial & (serialc(s) & " ")
                    Next
                    nexlinea = nexlinea & mserial
                End If
                ' A row with no lot, warranty or serial sends no extra line.
                If Not nexlinea.Equals("") Then
                    Fis_Ncd_SendExtraItem(nexlinea)
                End If
            Next

            ' tdes 0 means no adjustment, 1 takes prdes and 2 takes prRec. If both are positive
            ' the surcharge wins: prdes 5 and prRec 3 give tdes 2 and tdev 3. The call is made
            ' even with 0 and 0.
            Dim tdes As Byte = 0
            Dim tdev As Double = 0
            If prdes > 0 Then
                tdes = 1
                tdev = prdes
            End If
            If prRec > 0 Then
                tdes = 2
                tdev = prRec
            End If
            Existe = Fis_Ncd_SubTotalDctoRec(tdes, tdev)
            If Not Existe Then
                LANNEREL_GetReadStatus()
                LANNEREL_CancelTR()
                Return False
            End If
            ' Payments are sent with kind 1, the payment condition, the total, the paid amounts
            ' and the IGTF amount.
            Existe = Fis_MediosdePagos(1, Cond_pago, MontoApagar, MontosPagados, NmontoIGTF)
            If Not Existe Then
                LANNEREL_GetReadStatus()
                LANNEREL_CancelTR()
                Return False
            End If
            '========================================================================================================
            '                                                 PIE
            '========================================================================================================
            Dim m1 As String = ""
            Dim Mcolet As String = ""
            Dim M3 As String = ""
            ' Texts of two characters or fewer are dropped: "OK" is skipped and "Hola" is kept.
            ' The dynamic message is cut to 40 characters, and the footer call is made only when
            ' at least one of the three texts is non-empty.
            If mensajeNuevo.Length > 2 Then m1 = mensajeNuevo.ToString
            If Fis8 Then Mcolet = ColetillaTasaCambioFiscal(MontoApagar, 0)
            If FisMsgDynamic.Length > 2 Then M3 = Left(FisMsgDynamic.ToString, 40)
            If m1 <> "" Or Mcolet <> "" Or M3 <> "" Then Existe = Fis_Fct_SendFooterInvoice(m1, Mcolet, M3)
            If Fis5 Then
                ' The barcode needs both Fis5 and SIcodigobarra, and it encodes the order number
                ' as text.
                If SIcodigobarra Then Fis_CodeBarras(3, CStr(PedNum), 3)
            End If
            ' The close result decides the return value, and a failure also sets PFNerror and
            ' cancels.
            Existe = Fis_Ncd_CloseDoc()
            If Not Existe Then PFNerror = True
            Dim EsValido As Boolean = True
            If PFNerror = True Then
                LANNEREL_CancelTR()
                EsValido = False
            End If
            ' The port is closed on this path whether the close succeeded or not.
            LANNEREL_Closeport()
            Return EsValido
        Catch ex As Exception
            ' Any exception raised inside the Try shows this message, cancels the transaction,
            ' sets PFNerror and returns False.
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", MsgBoxStyle.Critical, "Error al facturar")
            LANNEREL_CancelTR()
            PFNerror = True
            Return False
        End Try
    End Function

    'NOTA DEBITO
    Friend Function LANNEREL_LegNotaDebito(ByVal det_Pago As String, ByVal Obji As Object, ByVal MontoApagar As Double, ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String, ByVal diri As String, ByVal tili As String, ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String, ByVal Transporte As String, ByVal CajasBul As String, ByVal MontosPagados() As Double, ByVal MontosPagadosDet() As String, ByVal Mipago1 As Double, ByVal mensajeNuevo As String, ByVal PedNum As Integer, ByVal nota1 As String, ByVal nota2 As String, serialprt1 As String, ByVal NmontoIGTF As Double) As Boolean
        ' Debit-note version of LANNEREL_LegNotaCr. It runs the same steps and rules, but uses the Ndb
        ' calls and kind 2 for the affected document and the payments.
        Dim Grid As DataGridView = Obji
        Dim mipreciov As Double
        Dim mipreciod As Double
        Dim LenPalG As Integer = 48
        Dim Mtotal As Double
        Dim detrecar As Double
        Dim tipimp As Byte
        Dim Existe As Boolean
        Dim i As Integer
        LANNEREL_Iniciopts()
        Try
            PFNerror = False
            '======================================================================================================================
            '                                                      ENCABEZADO/HEADER
            '======================================================================================================================
            If PFNerror = False Then Existe = Fis_Ndb_Header()
            If Not Existe Then PFNerror = True
            If PFNerror = True Then
                LANNEREL_CancelTR()
                Return False
            End If
            Dim pedidoDep As String = Left("Pedido: " & PedNum, 19)
            '============================================================================================================================
            '                                                      CABECERAS DE DOCUMENTOS AFECTADO
            '=============================================================================================================================
            Dim afectedDoc As Byte = 2
            Existe = Fis_DocAfected(afectedDoc, nota1)
            If Not Existe Then
                LANNEREL_GetReadStatus()
                LANNEREL_CancelTR()
                Return False
            End If
            Existe = Fis_DateDocAfected(afectedDoc, nota2)
            If Not Existe Then
                LANNEREL_GetReadStatus()
                LANNEREL_CancelTR()
                Return False
            End If
            Existe = Fis_DocSerialPrinterAfected(afectedDoc, serialprt1)
            If Not Existe Then
                LANNEREL_GetReadStatus()
                LANNEREL_CancelTR()
                Return False
            End If
            Existe = Fis_RifDocAfected(afectedDoc, cii)
            If Not Existe Then
                LANNEREL_GetReadStatus()
                LANNEREL_CancelTR()
                Return False
            End If
            Existe = Fis_RazSocialDocAfected(afectedDoc, clinti, diri, tili, vendedor, OperadorDiariodeTurno, pedidoDep)
            If Not Existe Then
                LANNEREL_GetReadStatus()
                LANNEREL_CancelTR()
                Return False
            End If
            '============================================================================================================================
            '                                                          DETALLE / BODY
            '=============================================================================================================================
            '============================================================================================================================
            '                                                          ITEMS A FACTURAR
            '=============================================================================================================================
            For i = 0 To Grid.Rows.Count - 1
                tipimp = 1
                If Grid.Item(5, i).Value = DevTaxNameSTR(1) Then
                    tipimp = 2
                ElseIf Grid.Item(5, i).Value = DevTaxNameSTR(2) Then
                    tipimp = 3
                ElseIf Grid.Item(5, i).Value = DevTaxNameSTR(3) Then
                    tipimp = 4
                ElseIf Grid.Item(5, i).Value = DevTaxNameSTR(5) Then
                    tipimp = 5
                End If

                mipreciov = Grid.Item(0, i).Value

                If IsNumeric(Grid.Item(16, i).Value) Then detrecar = Grid.Item(16, i).Value Else detrecar = 0

                mipreciod = Grid.Item(3, i).Value

                Mtotal = mipreciod * mipreciov

                Dim NombreA As String = Grid.Item(2, i).Value
                If Fis1 Then NombreA = Grid.Item(1, i).Value.ToString & " " & Grid.Item(2, i).Value

                ' Same name rewriting and value order as the credit note, but sent through the
                ' debit-note item call.
                Existe = Fis_Ndb_SendItem(NombreA.Replace("FACTURA", "F*CTUR*").Replace("TOTAL", "T*TAL"), tipimp, mipreciod, mipreciov)
                If Not Existe Then
                    LANNEREL_GetReadStatus()
                    LANNEREL_CancelTR()
                    Return False
                End If

                '==============================================================================
                '                DESCUENTO/RECARGO por item
                '================================================================================
                If detrecar > 0 Then
                    ' As in the credit note, a failed per-item adjustment cancels without reading
                    ' the printer status.
                    Existe = Fis_Ndb_DescRecByItem(0, False, detrecar)
                    If Not Existe Then
                        LANNEREL_CancelTR()
                        Return False
                    End If
                End If
                Dim nexlinea As String = ""
                'VALIDA QUE EXISTAN LOS DATOS DEL LOTE
                If Fis7 And CStr(Grid.Item(18, i).Value) <> "" And CStr(Grid.Item(19, i).Value) <> "" Then
                    Dim elaborapro As String = "Lote Nro. " & Grid.Item(18, i).Value & "-" & Grid.Item(19, i).Value
                    nexlinea = nexlinea & Left(elaborapro, LenPalG)
                End If
                If Fis2 And Grid.Item(7, i).Value <> "" Then
                    nexlinea = nexlinea & "Garantia: " & Left(Grid.Item(7, i).Value, LenPalG)
                End If

                '=============================================================================================================
                '                             NUMERO DE SERIAL
                '============================================================================================================
                If Trim(Grid.Item(10, i).Value) <> Nothing And PREPARAsERIAL = False Then
                    Dim serialc() As String
                    Dim s As Integer
                    Dim mserial As Object = "S/N: "
                    serialc = Split(Grid.Item(10, i).Value, "#")
                    For s = LBound(serialc) To UBound(serialc) - 1
                        mserial = mserial & (serialc(s) & " ")
                    Next
                    nexlinea = nexlinea & mserial
                End If
                If Not nexlinea.Equals("") Then
                    Fis_Ndb_SendExtraItem(nexlinea)
                End If
            Next

            Dim tdes As Byte = 0
            Dim tdev As Double = 0
            If prdes > 0 Then
                tdes = 1
                tdev = prdes
            End If
            If prRec > 0 Then
                tdes = 2
                tdev = prRec
            End If
            ' The surcharge still overrides the discount when both are positive.
            Existe = Fis_Ndb_SubTotalDctoRec(tdes, tdev)
            If Not Existe Then
                LANNEREL_GetReadStatus()
                LANNEREL_CancelTR()
                Return False
            End If
            ' Payments use kind 2 for the debit note.
            Existe = Fis_MediosdePagos(2, Cond_pago, MontoApagar, MontosPagados, NmontoIGTF)
            If Not Existe Then
                LANNEREL_GetReadStatus()
                LANNEREL_CancelTR()
                Return False
            End If
            '========================================================================================================
            '                                                 PIE
            '========================================================================================================
            Dim m1 As String = ""
            Dim Mcolet As String = ""
            Dim M3 As String = ""
            If mensajeNuevo.Length > 2 Then m1 = mensajeNuevo.ToString
            If Fis8 Then Mcolet = ColetillaTasaCambioFiscal(MontoApagar, 0)
            If FisMsgDynamic.Length > 2 Then M3 = Left(FisMsgDynamic.ToString, 40)
            ' The footer goes through the same Fct call that the credit note uses.
            If m1 <> "" Or Mcolet <> "" Or M3 <> "" Then Existe = Fis_Fct_SendFooterInvoice(m1, Mcolet, M3)
            If Fis5 Then
                If SIcodigobarra Then Fis_CodeBarras(3, CStr(PedNum), 3)
            End If
            ' Only a failure of this close marks PFNerror; the port is then closed either way.
            Existe = Fis_Ndb_CloseDoc()
            If Not Existe Then PFNerror = True
            Dim EsValido As Boolean = True
            If PFNerror = True Then
                LANNEREL_CancelTR()
                EsValido = False
            End If
            LANNEREL_Closeport()
            Return EsValido
        Catch ex As Exception
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", MsgBoxStyle.Critical, "Error al facturar")
            LANNEREL_CancelTR()
            PFNerror = True
            Return False
        End Try
    End Function

#End Region
End Class
