' Prints a credit note on a fiscal printer through the DTPDfiscal object, using the rows of a
' DataGridView as the returned items. The steps run in a fixed order: open the port and check
' status, open the document, print header comments, then print each item with its discount and
' detail lines. After the items come the global discount or surcharge, the subtotal with the IGTF
' amount, closing messages and payments, and finally the close call. A positive return code from a
' checked printer call goes to QUO_StatusErroRCMD, and when that reports an error the document is
' cancelled with QUO_CancelTR. The shared PFNerror flag carries the failure state between these
' steps.
Imports System.Threading
Imports System.Web
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports DTPDFiscalCOM.Bematech_DTPDfis
Imports Ini
Imports Microsoft.VisualBasic
Imports System.Math
Imports TfhkaNet.IF.VE
Imports ZXing

Partial Public Class FiscalPrinters_IICorpEcrs

    ''' <summary>
    ''' Returns True only when CerrarCF succeeds and PFNerror is still False, and only that path
    ''' closes the port. Each failing path cancels the document and returns False.
    ''' </summary>
    Friend Function QUOLegNotaCr(det_Pago As String,
                               ByVal Obji As Object,
                               ByVal MontoApagar As Double,
                               ByVal prdes As Double,
                               ByVal Tot_Desc As Double,
                               ByVal prRec As Double,
                               ByVal Tot_Recargo As Double,
                               ByVal Cond_pago As Boolean,
                               ByVal clinti As String,
                               ByVal cii As String,
                               ByVal diri As String,
                               ByVal tili As String,
                               ByVal FechaEmite As String,
                               ByVal FechaVence As String,
                               ByVal vendedor As String,
                               ByVal Transporte As String,
                               ByVal CajasBul As String,
                               ByVal MontosPagados() As Double,
                               ByVal MontosPagadosDet() As String,
                               ByVal Mipago1 As Double,
                               ByVal mensajeNuevo As String, ByVal PedNum As Integer,
                               nota1 As String, nota2 As String, ByVal serialprt1 As String, ByVal NmontoIGTF As Double) As Boolean
        'Legal 
        Dim pres As Double

        ' The cast is outside the Try, so an Obji that is not a DataGridView throws to the caller
        ' instead of reaching the Catch below.
        Dim e As DataGridView = DirectCast(Obji, DataGridView)

        Dim cant As Double
        Dim prec As Double
        Dim TipoRet As UShort
        Dim mret As Int32
        Dim tloop As New Int32

        ' Caps item descriptions and per-item comment lines at 100 characters.
        Dim lenNombre As Integer = 100
        'ASIGNAMOS PUERTO 
        QUO_Iniciopts()

        ' This method only sets PFNerror, never clears it, so a True left by earlier code also
        ' stops this call at the check below.
        If QUO_GetReadStatus() Then
            PFNerror = True
        End If

        System.Threading.Thread.Sleep(10)

        If PFNerror = True Then
            QUO_CancelTR()
            Return False
        End If
        Try
            Dim lenLineaComentario As Integer = 100

            ' Empty client name, ID or serial are replaced with defaults so the open call gets
            ' non-empty text.
            If clinti = "" Then clinti = "No Aplica"
            If cii = "" Then cii = "No Aplica"
            If serialprt1 = "" Then serialprt1 = "XX00000000"
            Dim LineaText As String

            ' The client ID is cut to 12 characters and nota1 goes through CInt, so non-numeric
            ' text throws and lands in the Catch. Slashes and dashes are removed from nota2, so
            ' "12/34-5" becomes "12345".
            mret = DTPDfiscal.AbrirCF(1, Strings.Left(ReemP(clinti), lenLineaComentario), Strings.Left(ReemP(cii), 12), CInt(nota1), Replace(Replace(nota2, "/", ""), "-", ""), serialprt1, False, "")

            ' A return code of 0 skips the check, and a positive code cancels only when
            ' QUO_StatusErroRCMD returns True. The same pattern follows every checked call below.
            If mret > 0 Then
                If QUO_StatusErroRCMD(mret) Then
                    QUO_CancelTR()
                    Return False
                End If
            End If

            ' Document number reported by the printer in the result of the open call.
            Dim NumeroFactura As UInt32 = DTPDfiscal.RetornoAbrirCF.iNumeroDocumento
            'Imprimimos Dir y Tlf Cliente
            If diri <> Nothing Then
                mret = DTPDfiscal.LineaComentarioCF(Strings.Left(diri, lenLineaComentario), 0, 0, 0)
                If diri.Length > lenLineaComentario Then
                    mret = DTPDfiscal.LineaComentarioCF(Strings.Mid(diri, lenLineaComentario + 1, lenLineaComentario), 0, 0, 0)
                End If
            End If
            LineaText = ""
            If tili <> Nothing Then LineaText += "Tlf: " & tili & " "
            If OperadorDiariodeTurno <> "" Then LineaText += "Operador: " & OperadorDiariodeTurno

            If LineaText <> "" Then
                mret = DTPDfiscal.LineaComentarioCF(Strings.Left(LineaText, lenLineaComentario), 0, 0, 0)
            End If
            LineaText = ""
            ' The order number is cut to 19 characters plus two spaces, leaving 81 for the seller,
            ' who is added only for names longer than 2 characters.
            LineaText = Strings.Left("Pedido: " & PedNum, 19) & "  "
            If vendedor.Length > 2 Then
                LineaText += Strings.Left("Vend: " & vendedor, lenLineaComentario - 19)
            End If
            mret = DTPDfiscal.LineaComentarioCF(Strings.Left(LineaText, lenLineaComentario), 0, 0, 0)
            'Imprimimos bultos/transporte/dias cred
            'Bultos, Transporte
            LineaText = ""
            ' Packages take 15 characters plus a space, leaving 84 for transport so the line fits
            ' in 100.
            If CajasBul <> Nothing Then
                LineaText = Strings.Left("Bultos: " & CajasBul, 15) & " "
            End If
            If Transporte <> "" Then
                LineaText += Strings.Left("Transp: " & Transporte, lenLineaComentario - 16)
            End If
            If LineaText.Length > 1 Then
                mret = DTPDfiscal.LineaComentarioCF(Strings.Left(LineaText, lenLineaComentario), 0, 0, 0)
            End If
            If Cond_pago = True Then
                mret = DTPDfiscal.LineaComentarioCF(Strings.Left("VENTA A CREDITO, Vence: " & FechaVence, lenLineaComentario), 0, 0, 0)
            Else
                mret = DTPDfiscal.LineaComentarioCF(Strings.Left("VENTA DE CONTADO", lenLineaComentario), 0, 0, 0)
            End If
            mret = DTPDfiscal.LineaComentarioCF(Strings.Left(StrDup(lenLineaComentario, "="), lenLineaComentario), 0, 0, 0)
            System.Threading.Thread.Sleep(1)
            If PFNerror = True Then
                QUO_CancelTR()
                Return False
            End If
            ' Row columns used here: 0 quantity, 1 item code, 2 description, 3 unit price, 5 tax
            ' name, 6 unit format, 7 warranty, 10 serials, 16 discount percent, 18 and 19 lot
            ' data.
            For tloop = 0 To e.Rows.Count - 1 ' Cantidad de items por factura
                'TIPO IVA item
                If e.Item(5, tloop).Value = DevTaxNameSTR(0) Then
                    TipoRet = 0
                ElseIf e.Item(5, tloop).Value = DevTaxNameSTR(1) Then 'Exento
                    TipoRet = 1
                ElseIf e.Item(5, tloop).Value = DevTaxNameSTR(2) Then 'Adicional 1
                    TipoRet = 2
                ElseIf e.Item(5, tloop).Value = DevTaxNameSTR(3) Then 'Reducido
                    TipoRet = 3
                ElseIf e.Item(5, tloop).Value = DevTaxNameSTR(5) Then
                    TipoRet = 4
                Else
                    TipoRet = 5
                End If

                ' A non-numeric discount cell counts as 0, so no discount line is printed for that
                ' row.
                If IsNumeric(e.Item(16, tloop).Value) = True Then pres = e.Item(16, tloop).Value Else pres = 0
                prec = e.Item(3, tloop).Value
                cant = CDbl(prec * CDbl(e.Item(0, tloop).Value))
                Dim tmpPresenta As String = e.Item(2, tloop).Value
                Dim cantItem As Double = e.Item(0, tloop).Value
                Dim DevDecMon As Integer = DevFormatoUnidadINT(e.Item(6, tloop).Value)
                ' A row with zero or negative quantity is printed as a plain comment with no item
                ' sent, but the discount block below still runs when column 16 is positive.
                If cantItem <= 0 Then 'COMENTARIO LIMPIO
                    mret = DTPDfiscal.LineaComentarioCF(Strings.Left(ReemP(tmpPresenta), lenNombre), 0, 0, 0)
                Else
                    Dim montoN As Double = e.Item(3, tloop).Value
                    Dim precioAcalculo As Double = montoN
                    If pres > 0 Then
                        Dim porcSegunUnid As Double
                        Dim MontoPor As Double
                        porcSegunUnid = e.Item(16, tloop).Value
                        ' Worked example: a price of 100 with 10 in column 16 gives MontoPor 10,
                        ' so precioAcalculo is 90; the item is sent at 100 and the discount line takes off 10.
                        MontoPor = CDbl(My_Formati(montoN * porcSegunUnid / 100, decTot, 0))
                        Dim montoDesc As Double = CDbl(My_Formati(montoN - MontoPor, decTot, 0))
                        precioAcalculo = montoDesc
                    End If

                    tmpPresenta = ReemP(tmpPresenta)
                    Dim tmpDevdecUnid As String = My_Formati(cantItem, DevDecMon, 0)
                    Dim tmpDevDecMont As String = My_Formati(montoN, decTot, 0)
                    ' Separators are stripped so the printer receives whole numbers whose scale is
                    ' given by decTot and DevDecMon in the same call, so "1,250.00" becomes
                    ' 125000.
                    tmpDevdecUnid = Replace(Replace(tmpDevdecUnid, ",", ""), ".", "")
                    tmpDevDecMont = Replace(Replace(tmpDevDecMont, ",", ""), ".", "")
                    ' Type 0 is used for item lines and type 2 for the discount lines below.
                    mret = DTPDfiscal.ItemCF(0, Strings.Left(ReemP(tmpPresenta), lenNombre), e.Item(1, tloop).Value, CLng(tmpDevdecUnid), "", CLng(tmpDevDecMont), TipoRet, decTot, DevDecMon)
                    If mret > 0 Then
                        If QUO_StatusErroRCMD(mret) Then
                            QUO_CancelTR()
                            Return False
                        End If
                    End If
                End If
                ' Per-unit discount is price times percent over 100, multiplied by quantity and
                ' sent with quantity 1. For example, price 100 at 10% over 3 units gives one line
                ' of 30.
                If pres > 0 Then
                    Dim porce As String = Format(CDbl(pres), "0.00")
                    Dim desct As Double = CDbl(My_Formati(prec * CDbl(porce) / 100, decTot, 0))
                    Dim mont As String = Replace(My_Formati((desct * cantItem), decTot, 0), ",", "")
                    mret = DTPDfiscal.ItemCF(2, Strings.Left(ReemP("***DESCUENTO X PRODUCTO***"), lenNombre), e.Item(1, tloop).Value, 1L, "", CLng(mont), TipoRet, decTot, DevDecMon)
                    If mret > 0 Then
                        If QUO_StatusErroRCMD(mret) Then
                            QUO_CancelTR()
                            Return False
                        End If
                    End If

                End If
                'DESCRIPCION ITEM DE CARACTERISTICAS
                If Fis7 = True And CStr(e.Item(18, tloop).Value) <> "" And CStr(e.Item(19, tloop).Value) <> "" Then
                    Dim strParaFis As String = "Lote # " & e.Item(18, tloop).Value & "-" & e.Item(19, tloop).Value
                    mret = DTPDfiscal.LineaComentarioCF("@" & Strings.Left(strParaFis, lenNombre), 0, 0, 0)
                End If
                'DESCRIPCION DE GARANTIA
                If Fis2 And e.Item(7, tloop).Value <> Nothing Then
                    mret = DTPDfiscal.LineaComentarioCF("@ Garantia: " & Strings.Left(e.Item(7, tloop).Value, lenNombre), 0, 0, 0)
                End If

                'DESCRIPCION ITEM SERIAL
                If Trim(e.Item(10, tloop).Value) <> Nothing And PREPARAsERIAL = False Then
                    Dim serialesSplit() As String = Split(e.Item(10, tloop).Value, "#")
                    For iibi As Integer = LBound(serialesSplit) To UBound(serialesSplit) - 1
                        mret = DTPDfiscal.LineaComentarioCF("@" & Strings.Left("S/N: " & serialesSplit(iibi), lenNombre), 0, 0, 0)
                        System.Threading.Thread.Sleep(20)
                    Next iibi
                End If
                'CODIGO BARRA
                If SIcodigobarra Then
                    ' The per-item barcode also needs Fis6 and a positive CodPartfis, and an empty
                    ' barcode string prints nothing.
                    If Fis6 = True And CodPartfis > 0 Then

                        Dim CB As String = QUO_CodigoBarra(PrepareCodeClic(e.Item(1, tloop).Value, e.Item(0, tloop).Value, CStr(PedNum), tloop), "Y")

                        If CB <> "" Then
                            mret = DTPDfiscal.LineaComentarioCF(CB, 0, 0, 0)
                        End If
                    End If
                End If
            Next tloop
            'Descuento global
            If prdes > 0 Then
                ' The percentage is sent with two implied decimals, whichever decimal separator the
                ' culture uses. For example, 5.5 becomes "05,50" or "05.50", then 550.
                Dim montodes As String = Replace(Replace(Format((prdes), "00.00"), ",", ""), ".", "")
                ' Type 0 applies the percentage as a global discount, and the surcharge below uses
                ' type 2 with the same encoding.
                mret = DTPDfiscal.ModificacionGlobalCF(0, "Descuento Gral", CInt(montodes))
                If mret > 0 Then
                    If QUO_StatusErroRCMD(mret) Then
                        QUO_CancelTR()
                        Return False
                    End If
                End If
            End If
            'RECARGO GLOBAL
            If prRec > 0 Then
                Dim montodes As String = Replace(Replace(Format(prRec, "00.00"), ",", ""), ".", "")
                mret = DTPDfiscal.ModificacionGlobalCF(2, "Recargo Gral", CInt(montodes))
                If mret > 0 Then
                    If QUO_StatusErroRCMD(mret) Then
                        QUO_CancelTR()
                        Return False
                    End If
                End If
            End If

            'DEVOLVER IGTF
            If NmontoIGTF > 0 Then
                Dim IGTFmontodes As String = Replace(My_Formati(NmontoIGTF, decTot, 0), ",", "")

                'linea subtoal igtf
                mret = DTPDfiscal.SubtotalCF(1, CLng(IGTFmontodes))
            Else
                mret = DTPDfiscal.SubtotalCF(1, 0L)
            End If

            If mret > 0 Then
                If QUO_StatusErroRCMD(mret) Then
                    QUO_CancelTR()
                    Return False
                End If
            End If

            'codigoBarra
            If Fis5 Then
                If SIcodigobarra Then
                    Dim CB As String = QUO_CodigoBarra(CStr(PedNum), "y")
                    If CB <> "" Then
                        mret = DTPDfiscal.LineaComentarioCF(CB, 0, 0, 0)
                    End If
                End If
            End If
            If mensajeNuevo.Length > 2 Then
                mret = DTPDfiscal.LineaComentarioCF(Strings.Left(mensajeNuevo, lenLineaComentario), 0, 0, 0)
            End If
            ' The dynamic message spans at most two 100-character lines.
            If FisMsgDynamic.Length > 2 Then
                mret = DTPDfiscal.LineaComentarioCF(Strings.Left(FisMsgDynamic.ToString, lenLineaComentario), 0, 0, 0)
                If FisMsgDynamic.Length > lenLineaComentario Then
                    mret = DTPDfiscal.LineaComentarioCF(Strings.Mid(FisMsgDynamic.ToString, lenLineaComentario + 1, lenLineaComentario), 0, 0, 0)
                End If
            End If

            If Fis8 = True Then
                mret = DTPDfiscal.LineaComentarioCF(ColetillaTasaCambioFiscal(MontoApagar, 0), 0, 0, 0)
            End If

            'MEDIOS DE PAGOS
            mret = QUO_MediosdePagos(det_Pago, MontosPagados, MontosPagadosDet, Mipago1, MontoApagar, Cond_pago)
            If mret > 0 Then
                If QUO_StatusErroRCMD(mret) Then
                    QUO_CancelTR()
                    Return False
                End If
            End If
            ' A close error does not return at once; it cancels, sets PFNerror and falls through
            ' to the check below, so the port stays open on that path.
            mret = DTPDfiscal.CerrarCF("")
            If mret > 0 Then
                If QUO_StatusErroRCMD(mret) Then
                    QUO_CancelTR()
                    PFNerror = True
                End If
            End If
            If PFNerror = False Then
                QUO_CerrarPuerto()
                Return True
            Else
                ' Before returning False, the status is read again and the document is cancelled
                ' again if it reports a problem.
                If QUO_GetReadStatus() Then
                    QUO_CancelTR()
                End If
                Return False
            End If
        Catch ex As Exception
            ' Any exception shows the message, cancels the document and sets PFNerror, leaving the
            ' port open.
            MsgBox("Ocurrió un Error durante la facturación, ¡Se cancelará la Impresión!", MsgBoxStyle.Critical, "Error al facturar")
            QUO_CancelTR()
            PFNerror = True
            Return False
        End Try


    End Function


End Class 'fin class 
