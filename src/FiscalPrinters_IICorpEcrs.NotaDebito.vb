' Prints a debit note on a fiscal printer by driving the DTPDfiscal object through a fixed
' sequence: open the document with customer data, add header comment lines, send each grid row as
' an item with optional discount and annotation lines, apply a global discount or surcharge,
' subtotal, register payments and close. The shared PFNerror flag gates the run: it is set from
' the printer's read status before anything is sent, checked again after the header, and set when
' closing fails or an exception occurs. Each checked step that reports an error cancels the
' transaction through QUO_CancelTR and returns False; QUO_CerrarPuerto runs only on the success
' path.
Imports MySql.Data.MySqlClient
Imports System.Threading
Imports MagicPrint
Imports com.vmacsistemas.Pdv
Partial Public Class FiscalPrinters_IICorpEcrs

    ''' <summary>
    ''' Returns True only when closing succeeds and PFNerror stays clear. Obji is cast to a
    ''' DataGridView whose columns are read by index (0, 1, 2, 3, 5, 6, 7, 10, 16, 18, 19), so the
    ''' grid layout must match those positions.
    ''' </summary>
    Friend Function QUOLegNotaDebito(det_Pago As String, Obji As Object, MontoApagar As Double, prdes As Double, Tot_Desc As Double, prRec As Double, Tot_Recargo As Double, Cond_pago As Boolean, clinti As String, cii As String, diri As String, tili As String,
                                          FechaEmite As String, FechaVence As String, vendedor As String, Transporte As String, CajasBul As String, MontosPagados As Double(), MontosPagadosDet() As String, Mipago1 As Double, mensajeNuevo As String, PedNum As Integer,
                                          nota1 As String, nota2 As String, serialprt1 As String, NmontoIGTF As Double) As Boolean
        Dim prDesItem As Double
        Dim newdataG As DataGridView = Obji
        Dim Mtotal As Double
        Dim Cant As Double
        Dim Tipo_Tax As UInt16
        Dim wVueltoDisponible As Integer, wTotalVueltoIngresado As Integer, wMontoPagadoCliente As Integer
        Dim RetVal As Integer
        Dim Long_desc As Integer = 100

        QUO_Iniciopts()

        ' A pending error from an earlier run, or one seen now, aborts before the document is
        ' opened.
        If QUO_GetReadStatus() Then PFNerror = True
        Thread.Sleep(10)

        If PFNerror Then
            QUO_CancelTR()
            Return False
        End If

        Try
            Dim rifi, si As String, largo_titulos As Integer = 42
            ' Blank name or id are printed as "No Aplica" so the opening call never gets an empty
            ' field.
            If clinti = "" Then clinti = "No Aplica"
            If cii = "" Then cii = "No Aplica"

            If serialprt1 = "" Then
                serialprt1 = "XX00000000"
                End If
            ' The name is cut to 42 characters and the id to 12; nota2 loses slashes and dashes,
            ' so "12/34-56" is sent as "123456".
            RetVal = DTPDfiscal.AbrirCF(2, Left(ReemP(clinti), largo_titulos), Left(ReemP(cii), 12), nota1, Replace(Replace(nota2, "/", ""), "-", ""), serialprt1, False, "")

            ' Each checked call follows this pattern: a positive code that QUO_StatusErroRCMD
            ' confirms as an error cancels the open document and aborts.
            If RetVal > 0 AndAlso QUO_StatusErroRCMD(RetVal) Then
                    QUO_CancelTR()
                    Return False
                End If

            Dim NumdocF As UInteger = DTPDfiscal.RetornoAbrirCF.iNumeroDocumento
            ' Addresses wrap onto at most two 42-character lines; a 90-character address prints
            ' characters 1-42 and 43-84, and the last 6 are dropped.
            If diri <> Nothing Then
                RetVal = DTPDfiscal.LineaComentarioCF(Left(diri, largo_titulos), 0, 0, 0)
                If diri.Length > largo_titulos Then
                    RetVal = DTPDfiscal.LineaComentarioCF(Mid(diri, largo_titulos + 1, largo_titulos), 0, 0, 0)
                End If
            End If
            Dim lala As String = ""
            If tili <> Nothing Then lala = lala & "Tlf: " & tili & " "
            If OperadorDiariodeTurno <> "" Then
                lala = lala & "Operador: " & OperadorDiariodeTurno
            End If
            If lala <> "" Then RetVal = DTPDfiscal.LineaComentarioCF(Left(lala, largo_titulos), 0, 0, 0)

            Dim lala1 As String = ""
            ' The order part is capped at 19 characters plus two spaces, leaving 21 for the
            ' seller; a seller name of 2 characters or fewer is omitted.
            lala1 = Left("Pedido: " & PedNum, 19) & "  "
            If vendedor.Length > 2 Then lala1 = lala1 & Left("Vend: " & vendedor, largo_titulos - 19)
            RetVal = DTPDfiscal.LineaComentarioCF(Left(lala1, largo_titulos), 0, 0, 0)

            lala1 = ""
            ' Bultos takes up to 15 characters plus a space, leaving 26 for transport so the pair
            ' fits 42.
            If CajasBul <> Nothing Then lala1 = Left("Bultos: " & CajasBul, 15) & " "
            If Transporte <> "" Then lala1 = lala1 & Left("Transp: " & Transporte, largo_titulos - 16)
            If lala1.Length > 1 Then RetVal = DTPDfiscal.LineaComentarioCF(Left(lala1, largo_titulos), 0, 0, 0)

            If Cond_pago Then
                RetVal = DTPDfiscal.LineaComentarioCF(Left("VENTA A CREDITO, Vence: " & FechaVence, largo_titulos), 0, 0, 0)
            Else
                RetVal = DTPDfiscal.LineaComentarioCF(Left("VENTA DE CONTADO", largo_titulos), 0, 0, 0)
            End If
            ' A line of 42 "=" closes the header block.
            RetVal = DTPDfiscal.LineaComentarioCF(Left(StrDup(largo_titulos, "="), largo_titulos), 0, 0, 0)

            Thread.Sleep(1)
            ' PFNerror is re-read here because header comment calls are not checked individually.
            If PFNerror Then
                QUO_CancelTR()
                Return False
            End If

            For i As Integer = 0 To newdataG.Rows.Count - 1 Step 1
                ' Column 5 holds the tax name; names at indexes 0-3 map to codes 0-3, index 5 maps
                ' to code 4, and anything else yields 5.
                If newdataG.Item(5, i).Value = DevTaxNameSTR(0) Then
                    Tipo_Tax = 0
                ElseIf newdataG.Item(5, i).Value = DevTaxNameSTR(1) Then
                    Tipo_Tax = 1
                ElseIf newdataG.Item(5, i).Value = DevTaxNameSTR(2) Then
                    Tipo_Tax = 2
                ElseIf newdataG.Item(5, i).Value = DevTaxNameSTR(3) Then
                    Tipo_Tax = 3
                ElseIf newdataG.Item(5, i).Value = DevTaxNameSTR(5) Then
                    Tipo_Tax = 4
                Else
                    Tipo_Tax = 5
                End If

                ' A non-numeric discount cell counts as no discount, which also skips the discount
                ' line below.
                If IsNumeric(newdataG.Item(16, i).Value) Then
                    prDesItem = newdataG.Item(16, i).Value
                Else
                    prDesItem = 0
                End If

                Cant = newdataG.Item(3, i).Value
                Mtotal = Cant * newdataG.Item(0, i).Value
                Dim desc As String = newdataG.Item(2, i).Value
                Dim prD As Double = 0
                Dim cant0 As Double = newdataG.Item(0, i).Value
                Dim wDFormatoU As Integer = DevFormatoUnidadINT(newdataG.Item(6, i).Value)
                ' A row whose column 0 value is zero or negative is printed only as a comment
                ' line, not as an item.
                If cant0 <= 0 Then
                    RetVal = DTPDfiscal.LineaComentarioCF(Left(ReemP(desc), Long_desc), 0, 0, 0)
                Else
                    Dim wPreUnit, wPreUnit_lesGdesc As Double
                    wPreUnit = newdataG.Item(3, i).Value
                    wPreUnit_lesGdesc = wPreUnit
                    If prDesItem > 0 Then
                        Dim newdcto As Double = newdataG.Item(16, i).Value
                        ' This is the discounted unit price: 100.00 at 10 percent gives a 10.00
                        ' discount and 90.00; the full price is sent and the discount goes on its own line.
                        Dim newdcto2 As Double = My_Formati((wPreUnit * newdcto) / 100, decTot, 0)
                        Dim newdcto3 As Double = My_Formati(wPreUnit - newdcto2, decTot, 0)
                        wPreUnit_lesGdesc = newdcto3
                    End If
                    desc = ReemP(desc)
                    ' Amounts are sent as digit strings with separators stripped, so 12.50
                    ' formatted to two places becomes "1250" and the decimal count goes as a
                    ' separate argument.
                    Dim Precio As String = Replace(Replace(My_Formati(cant0, wDFormatoU, 0), ",", ""), ".", "")
                    Dim wPreUnit_pto As String = Replace(Replace(My_Formati(wPreUnit, decTot, 0), ",", ""), ".", "")
                    ' The full unit price from column 3 is sent here; the discount is applied
                    ' afterwards as its own line.
                    RetVal = DTPDfiscal.ItemCF(0, Left(ReemP(desc), Long_desc), newdataG.Item(1, i).Value, Precio, "", wPreUnit_pto, Tipo_Tax, decTot, wDFormatoU)
                    If RetVal > 0 AndAlso QUO_StatusErroRCMD(RetVal) Then
                            QUO_CancelTR()
                            Return False
                        End If
                End If

                'clic Descuento
                If prDesItem > 0 Then

                    ' Per-item discount total: with column 3 at 100, a 10 percent discount and
                    ' column 0 at 2, the amount is 100 * 10 / 100 = 10, times 2 = 20, sent without
                    ' separators.
                    Dim wdto As String = Format(prDesItem, "0.00")
                    Dim Wpredcto As Double = My_Formati(((Cant * wdto) / 100), decTot, 0)
                    Dim dtop As String = Replace(Replace((My_Formati(Wpredcto * cant0, decTot, 0)), ",", ""), ".", "")
                    RetVal = DTPDfiscal.ItemCF(2, Left(ReemP("***DESCUENTO X PRODUCTO***"), Long_desc), newdataG.Item(1, i).Value, 1, "", dtop, Tipo_Tax, decTot, wDFormatoU)
                    If RetVal > 0 AndAlso QUO_StatusErroRCMD(RetVal) Then
                            QUO_CancelTR()
                            Return False
                        End If
                End If

                ' The lot line needs the Fis7 flag and both lot cells non-empty; the "@" prefix is
                ' kept on every annotation line.
                If Fis7 And CStr(newdataG.Item(18, i).Value) <> "" And CStr(newdataG.Item(19, i).Value) <> "" Then
                    Dim lala2 As String = "Lote # " & newdataG.Item(18, i).Value & "-" & newdataG.Item(19, i).Value

                    RetVal = DTPDfiscal.LineaComentarioCF("@" & Left(lala2, Long_desc), 0, 0, 0)
                End If

                If Fis2 And newdataG.Item(7, i).Value <> Nothing Then
                    RetVal = DTPDfiscal.LineaComentarioCF("@ Garantia: " & Left(newdataG.Item(7, i).Value, Long_desc), 0, 0, 0)
                End If
                'SERIAL EN FACTURA
                If Trim(newdataG.Item(10, i).Value) <> Nothing And PREPARAsERIAL = False Then
                    ' Serials are split on "#" and the last segment is never printed, so "A#B#"
                    ' prints A and B while "A#B" prints only A. Each line is followed by a 20 ms
                    ' pause.
                    Dim seriai() As String = Split(newdataG.Item(10, i).Value, "#")

                    For index As Integer = LBound(seriai) To UBound(seriai) - 1
                        RetVal = DTPDfiscal.LineaComentarioCF("@" & Left("S/N: " & seriai(index), Long_desc), 0, 0, 0)
                        Thread.Sleep(20)
                    Next
                End If

                If SIcodigobarra Then
                    If Fis6 And CodPartfis > 0 Then
                        ' The per-item barcode is built from code, column 0, order number and row
                        ' index, and printed only when non-empty.
                        Dim wccbb As String = QUO_CodigoBarra(PrepareCodeClic(newdataG.Item(1, i).Value, newdataG.Item(0, i).Value, PedNum, i), "Y")
                        If wccbb <> "" Then
                            RetVal = DTPDfiscal.LineaComentarioCF(wccbb, 0, 0, 0)
                        End If
                    End If
                End If
            Next

            If prdes > 0 Then
                ' Only commas are stripped, so under a comma-decimal culture 5 becomes "0500",
                ' while a period separator stays in the string.
                Dim dprd As String = Replace(Format(prdes, "00.00"), ",", "")
                RetVal = DTPDfiscal.ModificacionGlobalCF(0, "Descuento Gral", dprd)
                If RetVal > 0 AndAlso QUO_StatusErroRCMD(RetVal) Then
                        QUO_CancelTR()
                        Return False
                    End If
            End If

            If prRec > 0 Then
                Dim wprRec As String = Replace(Format(prRec, "00.00"), ",", "")
                RetVal = DTPDfiscal.ModificacionGlobalCF(2, "Recargo Gral", wprRec)
                If RetVal > 0 AndAlso QUO_StatusErroRCMD(RetVal) Then
                        QUO_CancelTR()
                        Return False
                    End If
            End If

            Dim wSubTot As String
            ' A positive IGTF amount is passed to the subtotal call; otherwise 0 is sent.
            If NmontoIGTF > 0 Then
                wSubTot = Replace(My_Formati(NmontoIGTF, decTot, 0), ",", "")
                RetVal = DTPDfiscal.SubtotalCF(1, wSubTot)
            Else
                RetVal = DTPDfiscal.SubtotalCF(1, 0)
            End If
            If RetVal > 0 AndAlso QUO_StatusErroRCMD(RetVal) Then
                    QUO_CancelTR()
                    Return False
                End If

            If Fis5 Then
                If SIcodigobarra Then
                    Dim wbbAl As String = QUO_CodigoBarra(PedNum, "y")
                    If wbbAl <> "" Then
                        RetVal = DTPDfiscal.LineaComentarioCF(wbbAl, 0, 0, 0)
                    End If
                End If
            End If

            If mensajeNuevo.Length > 2 Then
                RetVal = DTPDfiscal.LineaComentarioCF(Left(mensajeNuevo, largo_titulos), 0, 0, 0)
            End If
            ' The dynamic message wraps onto a second 42-character line when longer, and anything
            ' past 84 characters is dropped.
            If FisMsgDynamic.Length > 2 Then
                RetVal = DTPDfiscal.LineaComentarioCF(Left(FisMsgDynamic.ToString, largo_titulos), 0, 0, 0)
                If FisMsgDynamic.Length > largo_titulos Then RetVal = DTPDfiscal.LineaComentarioCF(Mid(FisMsgDynamic.ToString, largo_titulos + 1, largo_titulos), 0, 0, 0)
            End If

            'Cerrando el documento
            RetVal = QUO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, Cond_pago)
            ' Payments are registered from the detail strings and amounts before closing, and
            ' their result is checked like a printer call.
            If RetVal > 0 AndAlso QUO_StatusErroRCMD(RetVal) Then
                    QUO_CancelTR()
                    Return False
                End If

            RetVal = DTPDfiscal.CerrarCF("")

            ' A close failure cancels and sets PFNerror instead of returning, so the final branch
            ' reports it.
            If RetVal > 0 AndAlso QUO_StatusErroRCMD(RetVal) Then
                    QUO_CancelTR()
                    PFNerror = True
                End If

            If Not PFNerror Then
                QUO_CerrarPuerto()
                Return True
            Else
                ' On failure the status is re-read and the transaction cancelled again if the
                ' printer still reports an error; the port is left open.
                If QUO_GetReadStatus() Then QUO_CancelTR()
                Return False
            End If

        Catch ex As Exception
            ' Any exception while building the document shows the message, cancels the transaction
            ' and marks PFNerror so the next run aborts early.
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", MsgBoxStyle.Critical, "Error al facturar")
            QUO_CancelTR()
            PFNerror = True
            Return False

        End Try

    End Function

End Class
