' Issues or reprints billing documents (invoices, credit notes, debit notes, delivery orders and
' dispatch guides) through one of three back ends, chosen from the start of the print-model text:
' a fiscal printer driven through Fiscales, a digital invoice service through FctDigital, or
' locally produced formats through Facturacion. The entry functions use module-wide state: the
' printer serial and error flag, the document numbers the digital path leaves in shared variables,
' and the currency slots Mone and Monex1 to Monex5 with their type codes and exchange rates. An
' nrft of "0" means a new document, and any other value is the number of a document to reprint.
' Only new documents get trace and audit entries. The currency helpers map between slot numbers,
' names, type codes and rates so that combo boxes and amounts agree on the same slot.
Imports MySql.Data.MySqlClient
Imports System.Management
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Decimal
Imports System.Security
Imports System.Security.Cryptography
Imports System.Text
Imports System.Drawing.Printing
Imports System.IO.Ports
Imports System.IO.File
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Net.Mail
Imports System.Net.Security
Imports System.Security.Principal
Imports Microsoft.Win32
Imports System.Web
Imports System.Net.Dns
Imports System.Web.Script.Serialization
Imports Spire.Xls
Imports Spire.Xpt
Imports Spire.DataExport
Imports System.Reflection
Imports System.Data.OleDb.OleDbDataAdapter
Imports System.Xml.Serialization
Imports ZXing
Imports System.Web.UI
Imports System.Math
Imports iTextSharp.text.pdf

Partial Module ModMain

#Region "Cobros"
    ''' <summary>
    ''' Issues or reprints a document of kind Etipol (0 invoice, 1 credit note, 2 debit note, as the
    ''' case comments say) and returns True only when a back end reports success. Most parameters
    ''' are passed on unchanged. The method itself adds the pipe-joined patient string, the choice
    ''' of back end, and the audit and trace entries around the work.
    ''' </summary>
    Friend Function StarInvoiceService(ByVal Etipol As Integer, ByVal hojaSeriales As Boolean, ByVal ModelodeImpresionDoc As String, ByVal nrft As String,
                                        ByVal ImpresoraAsignada As String, ByVal det_Pago As String, ByVal Nserie As String, ByVal Obji As Object,
                                        ByVal ElSubTotal As Double, ByVal MontoTotalPropio As Double, ByVal MontoTotalThirds As Double,
                                        ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean,
                                        ByVal clinti As String, ByVal cii As String, ByVal diri As String, ByVal tili As String, ByVal icorreo As String, ByVal codigoCliente As Integer,
                                        ByVal clintiTerceros As String, ByVal ciiTerceros As String, ByVal itipocon As String, ByVal iTipoPer As String, ByVal iIdentifica As String,
                                        ByVal DatosExtraCustomer As String,
                                        ByVal FechaEmite As String, ByVal FechaVence As String, ByVal HoraEmite As String,
                                        ByVal Elvendedor As String,
                                        ByVal DatosdepacientesCompile() As String,
                                        ByVal LaCajasBul As String, ByVal MontosPagados() As Double, ByVal MontosPagadosDet() As String,
                                        ByVal TotalPagado As Double, ByVal ElmensajeExtra As String, ByVal PedNum As Integer,
                                        ByVal BasesImpo() As Double, ByVal TaxAmount() As Double,
                                        ByVal BasesImpoThrids() As Double, ByVal TaxAmountThirds() As Double,
                                        ByVal MoneD As String, ByVal MoneTCambio As Double,
                                        ByVal retencionIva As Double, ByVal retencionislr As Double,
                                        ByVal CuponDesc As String, ByVal NroCtrlDev As String, ByVal Coduuid As String,
                                        ByVal NdocAfecta As String, ByVal NfechaAfecta As String, ByVal ElSerialprt As String, ByVal Elmotivo As String, ByVal Modeagrup As Boolean,
                                        ByVal Nmontofctadevolver As Double, ByVal NmontoIGTF As Double, ByVal nqtyPiezas As Double, ByVal VeroImprimir As Boolean) As Boolean


        ' DatosdepacientesCompile must hold at least six entries, or the indexing below throws
        ' before anything is logged. The first six are joined with pipes, so
        ' {"a","b","c","d","e","f"} becomes "a|b|c|d|e|f". The digital service receives this
        ' joined form, while the other back ends receive the six pieces separately.
        Dim ClienteFiscalInv As String
        Dim Valida As Boolean = False
        ClienteFiscalInv = DatosdepacientesCompile(0) + "|" + DatosdepacientesCompile(1) + "|" + DatosdepacientesCompile(2) + "|" + DatosdepacientesCompile(3) + "|" + DatosdepacientesCompile(4) + "|" + DatosdepacientesCompile(5)

        ' Only a new document (nrft "0") gets the opening trace; reprints pass without one. The
        ' total is formatted through My_Formati with decTot decimals.
        If nrft = "0" Then
            TrazasLogs("Inicio de Proceso " & Etipol & "|Pedido " & PedNum & "|" & ModelodeImpresionDoc & " " & ImpresoraAsignada & " x " & My_Formati(MontoTotalPropio, decTot, 1))
        End If

        ' Tfiscal selects the back end: 1 is the fiscal printer, 2 the digital service, 0 a local
        ' format. Left returns the whole string when it is shorter than the prefix, so a short
        ' model name simply fails the comparison and falls to 0.
        Dim Tfiscal As Integer = 0
        If Microsoft.VisualBasic.Left(ModelodeImpresionDoc, 16) = "Impresora Fiscal" Then
            Tfiscal = 1
        Else
            ' A digital model with a nonzero nrft is a reprint. The digital service is not called
            ' then, and the document goes to Facturacion with its existing number.
            If Microsoft.VisualBasic.Left(ModelodeImpresionDoc, 15) = "Factura Digital" Then
                If nrft = "0" Then
                    Tfiscal = 2
                Else 'No es factura digital, sino otro formato
                    Tfiscal = 0
                End If
            Else
                Tfiscal = 0
            End If
        End If

        ' The opening audit row is written after the back end is chosen but before any device is
        ' contacted, so a failed printer check still leaves this row behind.
        If nrft = "0" Then
            AuditoriadeFacturacionredactar("Inicio Proceso", Etipol, PedNum, True)
        End If
        ' Each case repeats the same pattern of printer, digital and local branches, each calling
        ' its own Fiscales, FctDigital or Facturacion method for the document kind.
        Select Case Etipol
            Case 0 'FISCAL

                If Tfiscal = 1 Then 'Factura (Impresora o Computadora Fiscal)
                    Dim f As New Fiscales

                    ' PFNerror is cleared before the probe. The code judges the probe only by
                    ' whether the shared SerialMaquinaN is still empty afterwards; an empty serial
                    ' after one retry counts as lost communication.
                    PFNerror = False
                    f.Get_FuncionesPF(ModelodeImpresionDoc, 0)
                    If SerialMaquinaN.ToString = "" Then
                        f.Get_FuncionesPF(ModelodeImpresionDoc, 0)
                        If SerialMaquinaN.ToString = "" Then
                            PFNerror = True
                        End If
                    End If

                    ' Returning here skips the closing audit and trace, so the audit holds an
                    ' opening row with no matching end row for this attempt.
                    If PFNerror = True Then
                        MsgBox("No hay comunicación con la Impresora", vbCritical, "Impresora Fiscal")
                        Return False
                    End If

                    If nrft = "0" Then
                        ' The new fiscal invoice call passes no tax base arrays, unlike the
                        ' reprint below. It takes the own-account total, discount and surcharge
                        ' figures, the payment arrays and the IGTF amount.
                        If f.Set_FacturarPF(ModelodeImpresionDoc, det_Pago, Obji, MontoTotalPropio,
                            prdes, Tot_Desc, prRec,
                            Tot_Recargo, Cond_pago, clinti, cii, diri, tili,
                            FechaEmite, FechaVence,
                            Elvendedor, DatosdepacientesCompile(0), DatosdepacientesCompile(1), DatosdepacientesCompile(2), DatosdepacientesCompile(3), DatosdepacientesCompile(4), DatosdepacientesCompile(5),
                            MontosPagados, MontosPagadosDet,
                            TotalPagado, ElmensajeExtra, PedNum, NmontoIGTF) Then
                            Valida = True
                        End If
                    Else
                        ' The reprint passes nrft, five tax bases and three tax amounts by index.
                        ' BasesImpo therefore needs at least five entries and TaxAmount at least
                        ' three, or IndexOutOfRangeException is thrown.
                        If f.Set_Reimprimefactura(nrft, ModelodeImpresionDoc, det_Pago, Obji,
                            ElSubTotal, MontoTotalPropio,
                            prdes, Tot_Desc, prRec,
                            Tot_Recargo, Cond_pago, clinti, cii, diri, tili,
                            FechaEmite, FechaVence,
                            Elvendedor, DatosdepacientesCompile(0), DatosdepacientesCompile(1), DatosdepacientesCompile(2), DatosdepacientesCompile(3), DatosdepacientesCompile(4), DatosdepacientesCompile(5),
                            MontosPagados, MontosPagadosDet,
                            TotalPagado, ElmensajeExtra, PedNum, BasesImpo(0), BasesImpo(1), BasesImpo(2), BasesImpo(3), BasesImpo(4), TaxAmount(0), TaxAmount(1), TaxAmount(2), NmontoIGTF) Then
                            Valida = True
                        End If
                    End If

                Else 'Factura de Computadora o Factura Digital
                    ' ModFact0 and crearFactF0 let the digital branch pass on a different model
                    ' name and decide whether a local format is still produced.
                    Dim ModFact0 As String = ModelodeImpresionDoc
                    Dim crearFactF0 As Boolean = True

                    ' On the digital path the service call comes first. A local format follows
                    ' only when MyCodeCountry is 170. If the digital call fails, nothing local is
                    ' produced and Valida stays False.
                    If Tfiscal = 2 Then 'si es factura digital local
                        crearFactF0 = False
                        If nrft = "0" Then
                            Dim fd As New FctDigital
                            ' The call uses kind Etipol, no affected document and 0 as the last
                            ' argument, and passes the pipe-joined patient string in place of the
                            ' six separate fields.
                            If fd.FacturarcDig(ModelodeImpresionDoc, Etipol, nrft, "",
                                            det_Pago, Nserie, Obji,
                                            ElSubTotal, MontoTotalPropio, MontoTotalThirds,
                                            prdes, Tot_Desc, prRec, Tot_Recargo,
                                            Cond_pago, clinti, cii, diri, tili, icorreo, codigoCliente,
                                            clintiTerceros, ciiTerceros,
                                            itipocon, iTipoPer, iIdentifica, DatosExtraCustomer,
                                            FechaEmite, FechaVence, Elvendedor, ClienteFiscalInv, "",
                                            MontosPagados, MontosPagadosDet,
                                            TotalPagado, ElmensajeExtra, PedNum, BasesImpo, TaxAmount,
                                            BasesImpoThrids, TaxAmountThirds, MoneD, retencionIva, retencionislr,
                                            Coduuid, "", "", NroCtrlDev, NmontoIGTF, MoneTCambio, 0) Then
                                If MyCodeCountry = 170 Then crearFactF0 = True

                                ' After success, the shared NFacturaGeneral becomes nrft and
                                ' LTipoFactuRemoto becomes the model, so the local format for code
                                ' 170 uses the number and layout left by the digital side. Unless
                                ' that number is "0", the closing audit and trace at the end of
                                ' the method are skipped for this document.
                                nrft = NFacturaGeneral
                                Valida = True
                                ModFact0 = LTipoFactuRemoto.ToString
                            End If
                        Else
                            crearFactF0 = True
                        End If
                    End If
                    ' Local format path, reached by every model that is neither fiscal nor
                    ' digital, and by digital reprints.
                    If crearFactF0 Then 'Condicion fiscal
                        Dim k As New Facturacion
                        ' FCTMake receives nrft ("0" for a new document, otherwise the reprint
                        ' number or the digital number) and the shared DFactureAnswerSTR text. If
                        ' FCTMake fails after a successful digital call, Valida keeps the True set
                        ' by that call.
                        If k.FCTMake(nrft, ModFact0, ImpresoraAsignada, det_Pago, Nserie, Obji,
                                    ElSubTotal, MontoTotalPropio, MontoTotalThirds,
                                    prdes, Tot_Desc, prRec, Tot_Recargo,
                                    Cond_pago, clinti, cii, diri, tili, icorreo, codigoCliente,
                                    clintiTerceros, ciiTerceros, itipocon, iTipoPer, iIdentifica,
                                    FechaEmite, FechaVence,
                                    Elvendedor, DatosdepacientesCompile(0), DatosdepacientesCompile(1), DatosdepacientesCompile(2), DatosdepacientesCompile(3), DatosdepacientesCompile(4), DatosdepacientesCompile(5),
                                    MontosPagados, MontosPagadosDet,
                                    TotalPagado, ElmensajeExtra, PedNum, BasesImpo, TaxAmount,
                                    BasesImpoThrids, TaxAmountThirds, MoneD, MoneTCambio, retencionIva, retencionislr,
                                    CuponDesc, NroCtrlDev, HoraEmite, Modeagrup, NmontoIGTF, DFactureAnswerSTR.ToString, 0,
                                            VeroImprimir) Then

                            Valida = True
                            ' The serial sheet is printed only after a successful local invoice.
                            ' It uses the shared NFacturaGeneral rather than nrft, the order
                            ' settings ImpOrde and tipoOrde, and the date shown on Main.LblFecaja
                            ' rather than FechaEmite.
                            If hojaSeriales = True Then
                                k.HojadeSeriales(NFacturaGeneral, ImpOrde.ToString, tipoOrde.ToString, Obji, clinti, cii,
                                                diri, tili, Main.LblFecaja.Text, 0)
                            End If
                        End If
                    End If
                End If
            ' The credit note follows the same three-way routing as the invoice, with type code 1
            ' on the printer probe and the affected document's number, date and printer serial
            ' passed along.
            Case 1 'Nota de Crédito
                If Tfiscal = 1 Then
                    Dim nc As New Fiscales

                    PFNerror = False
                    nc.Get_FuncionesPF(ModelodeImpresionDoc, 1)
                    If SerialMaquinaN.ToString = "" Then
                        nc.Get_FuncionesPF(ModelodeImpresionDoc, 1)
                        If SerialMaquinaN.ToString = "" Then
                            PFNerror = True
                        End If
                    End If

                    If PFNerror = True Then
                        MsgBox("No hay comunicación con la Impresora", vbCritical, "Impresora Fiscal")
                        Return False
                    End If

                    If nrft = "0" Then
                        ' A new credit note on the printer carries NdocAfecta, NfechaAfecta and
                        ' ElSerialprt to identify the document it corrects.
                        If nc.Set_NotaCreditoPF(ModelodeImpresionDoc, det_Pago, Obji, MontoTotalPropio,
                            prdes, Tot_Desc, prRec,
                            Tot_Recargo, Cond_pago, clinti, cii, diri, tili,
                            FechaEmite, FechaVence, Elvendedor, DatosdepacientesCompile(0), DatosdepacientesCompile(1), DatosdepacientesCompile(2), DatosdepacientesCompile(3), DatosdepacientesCompile(4), DatosdepacientesCompile(5),
                            MontosPagados, MontosPagadosDet, TotalPagado, ElmensajeExtra, PedNum, NdocAfecta, NfechaAfecta, ElSerialprt, NmontoIGTF) Then
                            Valida = True
                        End If
                    Else
                        ' This reprint has the same array length precondition as the invoice
                        ' reprint: five bases and three tax amounts are read by index.
                        If nc.Set_ReimprimeNotaCREDITO(nrft, ModelodeImpresionDoc, det_Pago, Obji,
                             ElSubTotal, MontoTotalPropio,
                            prdes, Tot_Desc, prRec,
                            Tot_Recargo, Cond_pago, clinti, cii, diri, tili,
                            FechaEmite, FechaVence,
                            Elvendedor, DatosdepacientesCompile(0), DatosdepacientesCompile(1), DatosdepacientesCompile(2), DatosdepacientesCompile(3), DatosdepacientesCompile(4), DatosdepacientesCompile(5),
                            MontosPagados, MontosPagadosDet, TotalPagado, ElmensajeExtra, PedNum, BasesImpo(0), BasesImpo(1), BasesImpo(2), BasesImpo(3), BasesImpo(4), TaxAmount(0), TaxAmount(1), TaxAmount(2), NdocAfecta, NfechaAfecta, ElSerialprt, NmontoIGTF) Then
                            Valida = True
                        End If
                    End If

                Else
                    ' crearFact starts True, so non-digital models go straight to NCDMake.
                    Dim crearFact As Boolean = True
                    Dim ModFact1 As String = ModelodeImpresionDoc

                    If Tfiscal = 2 Then 'factura digital
                        crearFact = False
                        If nrft = "0" Then
                            Dim fdnc As New FctDigital
                            ' The digital credit note also receives the reason Elmotivo and
                            ' NfechaAfecta, with Nmontofctadevolver as the last argument where the
                            ' invoice passes 0.
                            If fdnc.FacturarcDig(ModelodeImpresionDoc, Etipol, nrft, NdocAfecta,
                                                det_Pago, Nserie, Obji,
                                                ElSubTotal, MontoTotalPropio, MontoTotalThirds,
                                                prdes, Tot_Desc, prRec, Tot_Recargo,
                                                Cond_pago, clinti, cii, diri, tili, icorreo, codigoCliente,
                                                clintiTerceros, ciiTerceros,
                                                itipocon, iTipoPer, iIdentifica, DatosExtraCustomer,
                                                FechaEmite, FechaVence, Elvendedor, ClienteFiscalInv, "",
                                                MontosPagados, MontosPagadosDet,
                                                TotalPagado, ElmensajeExtra, PedNum, BasesImpo, TaxAmount,
                                                BasesImpoThrids, TaxAmountThirds, MoneD, retencionIva, retencionislr,
                                                Coduuid, NfechaAfecta, Elmotivo, NroCtrlDev, NmontoIGTF, MoneTCambio, Nmontofctadevolver) Then
                                ' Code 170 again produces a local credit note after the digital
                                ' one.
                                If MyCodeCountry = 170 Then crearFact = True

                                ' NCreditoGeneral replaces nrft here, with the same effect on the
                                ' closing audit as in the invoice branch.
                                nrft = NCreditoGeneral
                                Valida = True
                                ModFact1 = LTipoFactuRemoto.ToString
                            End If
                        Else
                            crearFact = True
                        End If
                    End If
                    If crearFact Then 'Condicion fiscal
                        Dim ncd As New Facturacion
                        ' NCDMake takes Coduuid and the affected document fields. CuponDesc is not
                        ' passed here, unlike in FCTMake, and no serial sheet is printed for
                        ' credit notes.
                        If ncd.NCDMake(nrft, ModFact1, ImpresoraAsignada, det_Pago, Nserie, Obji,
                                    ElSubTotal, MontoTotalPropio, MontoTotalThirds,
                                    prdes, Tot_Desc, prRec, Tot_Recargo,
                                    Cond_pago, clinti, cii, diri, tili, icorreo, codigoCliente,
                            clintiTerceros, ciiTerceros,
                            itipocon, iTipoPer, iIdentifica,
                                    FechaEmite, FechaVence,
                                    Elvendedor, DatosdepacientesCompile(0), DatosdepacientesCompile(1), DatosdepacientesCompile(2), DatosdepacientesCompile(3), DatosdepacientesCompile(4), DatosdepacientesCompile(5),
                                    MontosPagados, MontosPagadosDet,
                                    TotalPagado, ElmensajeExtra, PedNum, BasesImpo, TaxAmount,
                                    BasesImpoThrids, TaxAmountThirds, MoneD, MoneTCambio, retencionIva, retencionislr,
                                     Coduuid, NdocAfecta, NfechaAfecta, Elmotivo, NroCtrlDev, HoraEmite, Modeagrup, NmontoIGTF, DFactureAnswerSTR.ToString, VeroImprimir) Then
                            Valida = True
                        End If
                    End If
                End If
            ' The debit note mirrors the credit note step by step. It uses type code 2 on the
            ' probe and takes NDebitogeneral as its number from the digital service.
            Case 2 'Nota de Débito
                If Tfiscal = 1 Then
                    Dim nd As New Fiscales

                    PFNerror = False
                    nd.Get_FuncionesPF(ModelodeImpresionDoc, 2)
                    If SerialMaquinaN.ToString = "" Then
                        nd.Get_FuncionesPF(ModelodeImpresionDoc, 2)
                        If SerialMaquinaN.ToString = "" Then
                            PFNerror = True
                        End If
                    End If

                    If PFNerror = True Then
                        MsgBox("No hay comunicación con la Impresora", vbCritical, "Impresora Fiscal")
                        Return False
                    End If

                    If nrft = "0" Then
                        If nd.Set_NotaDebitoPF(ModelodeImpresionDoc, det_Pago, Obji, MontoTotalPropio,
                            prdes, Tot_Desc, prRec,
                            Tot_Recargo, Cond_pago, clinti, cii, diri, tili,
                            FechaEmite, FechaVence, Elvendedor, DatosdepacientesCompile(0), DatosdepacientesCompile(1), DatosdepacientesCompile(2), DatosdepacientesCompile(3), DatosdepacientesCompile(4), DatosdepacientesCompile(5),
                            MontosPagados, MontosPagadosDet, TotalPagado, ElmensajeExtra, PedNum, NdocAfecta, NfechaAfecta, ElSerialprt, NmontoIGTF) Then
                            Valida = True
                        End If
                    Else
                        ' This reprint reads BasesImpo(0) to BasesImpo(4) and TaxAmount(0) to
                        ' TaxAmount(2), as the other reprints do.
                        If nd.Set_ReimprimeNotaDebito(nrft, ModelodeImpresionDoc, det_Pago, Obji,
                             ElSubTotal, MontoTotalPropio,
                            prdes, Tot_Desc, prRec,
                            Tot_Recargo, Cond_pago, clinti, cii, diri, tili,
                            FechaEmite, FechaVence, Elvendedor, DatosdepacientesCompile(0), DatosdepacientesCompile(1), DatosdepacientesCompile(2), DatosdepacientesCompile(3), DatosdepacientesCompile(4), DatosdepacientesCompile(5),
                            MontosPagados, MontosPagadosDet, TotalPagado, ElmensajeExtra, PedNum, BasesImpo(0), BasesImpo(1), BasesImpo(2), BasesImpo(3), BasesImpo(4), TaxAmount(0), TaxAmount(1), TaxAmount(2), NdocAfecta, NfechaAfecta, ElSerialprt, NmontoIGTF) Then
                            Valida = True
                        End If
                    End If

                Else
                    Dim crearFact As Boolean = True
                    Dim ModFact2 As String = ModelodeImpresionDoc

                    If Tfiscal = 2 Then 'factura digital
                        crearFact = False
                        If nrft = "0" Then
                            Dim fdh As New FctDigital
                            If fdh.FacturarcDig(ModelodeImpresionDoc, Etipol, nrft, NdocAfecta,
                                                det_Pago, Nserie, Obji,
                                                ElSubTotal, MontoTotalPropio, MontoTotalThirds,
                                                prdes, Tot_Desc, prRec, Tot_Recargo,
                                                Cond_pago, clinti, cii, diri, tili, icorreo, codigoCliente,
                                                clintiTerceros, ciiTerceros,
                                                itipocon, iTipoPer, iIdentifica, DatosExtraCustomer,
                                                FechaEmite, FechaVence, Elvendedor, ClienteFiscalInv, "",
                                                MontosPagados, MontosPagadosDet,
                                                TotalPagado, ElmensajeExtra, PedNum, BasesImpo, TaxAmount,
                                                BasesImpoThrids, TaxAmountThirds, MoneD, retencionIva, retencionislr,
                                                Coduuid, NfechaAfecta, Elmotivo, NroCtrlDev, NmontoIGTF, MoneTCambio, Nmontofctadevolver) Then
                                If MyCodeCountry = 170 Then crearFact = True

                                nrft = NDebitogeneral
                                Valida = True
                                ModFact2 = LTipoFactuRemoto.ToString
                            End If
                        Else
                            crearFact = True
                        End If
                    End If
                    If crearFact Then 'Condicion fiscal
                        Dim ndb As New Facturacion
                        ' NDBMake receives the same argument list as NCDMake, including the
                        ' affected document, the reason and the IGTF amount.
                        If ndb.NDBMake(nrft, ModFact2, ImpresoraAsignada, det_Pago, Nserie, Obji,
                                        ElSubTotal, MontoTotalPropio, MontoTotalThirds,
                                    prdes, Tot_Desc, prRec, Tot_Recargo,
                                    Cond_pago, clinti, cii, diri, tili, icorreo, codigoCliente,
                                    clintiTerceros, ciiTerceros,
                                    itipocon, iTipoPer, iIdentifica,
                                    FechaEmite, FechaVence,
                                   Elvendedor, DatosdepacientesCompile(0), DatosdepacientesCompile(1), DatosdepacientesCompile(2), DatosdepacientesCompile(3), DatosdepacientesCompile(4), DatosdepacientesCompile(5),
                                   MontosPagados, MontosPagadosDet,
                                   TotalPagado, ElmensajeExtra, PedNum, BasesImpo, TaxAmount,
                                   BasesImpoThrids, TaxAmountThirds, MoneD, MoneTCambio, retencionIva, retencionislr,
                                   Coduuid, NdocAfecta, NfechaAfecta, Elmotivo, NroCtrlDev, HoraEmite, Modeagrup, NmontoIGTF, DFactureAnswerSTR.ToString, VeroImprimir) Then
                            Valida = True
                        End If
                    End If
                End If
            ' Any other Etipol does nothing, so the method returns False, after the opening audit
            ' row has already been written for a new document.
            Case Else

        End Select

        ' The closing audit records Valida as the outcome. It runs only while nrft is still "0",
        ' so digital documents whose number replaced nrft are not closed here.
        If nrft = "0" Then
            AuditoriadeFacturacionredactar("Fin del Proceso", Etipol, PedNum, Valida)
            TrazasLogs("Fin de Proceso " & Etipol & "|Pedido " & PedNum & "|" & ModelodeImpresionDoc & " " & ImpresoraAsignada & " x " & My_Formati(MontoTotalPropio, decTot, 1))
        End If

        Return Valida

    End Function

    ''' <summary>
    ''' Returning Nothing from a Boolean function yields False, so every call returns False and no
    ''' parameter is read.
    ''' </summary>
    Friend Function quitar_StarInvoiceServices(ByVal Etipol As Integer, ByVal hSeriales As Boolean, ByVal ModelodeImpresionDoc As String, ByVal nrft As String,
                               ByVal ImpresoraAsignada As String, ByVal det_Pago As String, ByVal Obji As Object,
                               ByVal ElSubTotal As Double, ByVal ElGranTotal As Double, ByVal TotalThirds As Double,
                               ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean,
                               ByVal clinti As String, ByVal cii As String, ByVal diri As String, ByVal tili As String, ByVal icorreo As String,
                               ByVal itipocon As String, ByVal iTipoPer As String, ByVal iIdentifica As String, ByVal DatosExtraCustomer As String,
                               ByVal FechaEmite As String, ByVal FechaVence As String, ByVal HoraEmite As String, ByVal Elvendedor As String,
                               ByVal DatosdepacientesCompile As String,
                               ByVal LaCajasBul As String, ByVal MontosPagados() As Double, ByVal MontosPagadosDet() As String,
                               ByVal TotalPagado As Double, ByVal ElmensajeExtra As String, ByVal PedNum As Integer,
                               ByVal BasesImpo() As Double, ByVal TaxAmount() As Double,
                               ByVal BasesImpoThrids() As Double, ByVal TaxAmountThirds() As Double,
                               ByVal MoneD As String, ByVal MoneTCambio As Double,
                               ByVal retencionIva As Double, ByVal retencionislr As Double,
                               ByVal CuponDesc As String, ByVal NroCtrlDev As String, ByVal Coduuid As String,
                               ByVal NdocAfecta As String, ByVal NfechaAfecta As String, ByVal ElSerialprt As String, ByVal Elmotivo As String,
                               ByVal Nmontofctadevolver As Double, ByVal Modeagrup As Boolean, ByVal NmontoIGTF As Double, ByVal VeroImprimir As Boolean) As Boolean

        Return Nothing
    End Function

    ''' <summary>
    ''' Issues a delivery order and returns the back end's result: digital models go to FctDigital
    ''' with kind 3, and any other model goes to Facturacion.NTEMake. There is no printer probe,
    ''' audit entry or trace in this path.
    ''' </summary>
    Friend Function StarOrdenEntregaService(ByVal ModelodeImpresionDoc As String, ByVal nrft As String,
                            ByVal ImpresoraAsignada As String, ByVal det_Pago As String, ByVal Nserie As String, ByVal Obji As Object,
                            ByVal ElSubTotal As Double, ByVal MontoTotalPropio As Double, ByVal MontoTotalThirds As Double,
                            ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean,
                            ByVal clinti As String, ByVal cii As String, ByVal diri As String, ByVal tili As String, ByVal icorreo As String,
                            ByVal itipocon As String, ByVal iTipoPer As String, ByVal iIdentifica As String, ByVal DatosExtra As String,
                            ByVal FechaEmite As String, ByVal FechaVence As String, ByVal HoraEmite As String, ByVal Elvendedor As String,
                            ByVal ElTransporte As String,
                            ByVal LaCajasBul As String, ByVal MontosPagados() As Double, ByVal MontosPagadosDet() As String,
                            ByVal TotalPagado As Double, ByVal ElmensajeExtra As String, ByVal PedNum As Integer,
                            ByVal BasesImpo() As Double, ByVal TaxAmount() As Double,
                            ByVal BasesImpoThrids() As Double, ByVal TaxAmountThirds() As Double,
                            ByVal MoneD As String, ByVal MoneTCambio As Double,
                            ByVal retencionIva As Double, ByVal retencionislr As Double,
                            ByVal CuponDesc As String, ByVal NroCtrlDev As String, ByVal Coduuid As String,
                            ByVal NmontoIGTF As Double, ByVal VeroImprimir As Boolean) As Boolean

        Dim Val As Boolean = False

        ' This is the same prefix test as in StarInvoiceService, except that a digital model goes
        ' to the service even when nrft is not "0"; nrft is passed on unchanged.
        If Microsoft.VisualBasic.Left(ModelodeImpresionDoc, 15) = "Factura Digital" Then
            Dim fdo As New FctDigital
            Dim Inte As Integer = 3 'Orden de entrega
            ' The call sends customer code 0 and empty third-party names. ElTransporte and
            ' LaCajasBul fill the slots where the invoice path sends the joined patient string and
            ' an empty string. Retentions are passed on, while the affected-document date and
            ' reason are empty.
            Val = fdo.FacturarcDig(ModelodeImpresionDoc, Inte, nrft, "",
                                            det_Pago, Nserie, Obji,
                                        ElSubTotal, MontoTotalPropio, MontoTotalThirds,
                                        prdes,
                                        Tot_Desc, prRec, Tot_Recargo,
                                        Cond_pago,
                                        clinti, cii, diri, tili, icorreo, 0, "", "",
                                        itipocon, iTipoPer, iIdentifica, DatosExtra,
                                        FechaEmite, FechaVence, Elvendedor, ElTransporte, LaCajasBul,
                                        MontosPagados, MontosPagadosDet,
                                        TotalPagado, ElmensajeExtra, PedNum,
                                        BasesImpo, TaxAmount,
                                        BasesImpoThrids, TaxAmountThirds,
                                        MoneD, retencionIva, retencionislr, Coduuid, "", "", NroCtrlDev, NmontoIGTF, MoneTCambio, 0)
            ' A failed digital call returns False at once.
            If Val = False Then
                Return False
            Else
                nrft = NNotadeEntrega
            End If

        Else
            Dim oreo As New Facturacion
            ' NTEMake gets an empty series in place of Nserie and no tax base or payment arrays;
            ' payments reach it only as TotalPagado.
            Val = oreo.NTEMake(nrft, ModelodeImpresionDoc, ImpresoraAsignada, det_Pago, "", Obji, ElSubTotal, MontoTotalPropio, prdes, Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili, FechaEmite, FechaVence, Elvendedor, ElTransporte, LaCajasBul, DatosExtra, TotalPagado, ElmensajeExtra, PedNum, MoneD, HoraEmite, MoneTCambio, VeroImprimir)
        End If

        Return Val

    End Function


    ''' <summary>
    ''' Issues a dispatch guide tied to invoice nroInvoiceAfected: digital models call FctDigital
    ''' with kind 4, and others call Facturacion.GuiaDespachos. The result is returned as the back
    ''' end gives it.
    ''' </summary>
    Friend Function StarGuiaDespachoService(ByVal ModelodeImpresionDoc As String, ByVal nrft As String,
                        ByVal ImpresoraAsignada As String, ByVal det_Pago As String, ByVal Nserie As String, ByVal Obji As Object,
                        ByVal ElSubTotal As Double, ByVal MontoTotalPropio As Double, ByVal MontoTotalThirds As Double,
                        ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean,
                        ByVal clinti As String, ByVal cii As String, ByVal diri As String, ByVal tili As String, ByVal icorreo As String, ByVal otraDir As String,
                        ByVal itipocon As String, ByVal iTipoPer As String, ByVal iIdentifica As String, ByVal DatosExtra As String,
                        ByVal FechaEmite As String, ByVal FechaVence As String, ByVal HoraEmite As String, ByVal Elvendedor As String,
                        ByVal ElTransporte As String,
                        ByVal LaCajasBul As String, ByVal MontosPagados() As Double, ByVal MontosPagadosDet() As String,
                        ByVal TotalPagado As Double, ByVal ElmensajeExtra As String, ByVal PedNum As Integer,
                        ByVal BasesImpo() As Double, ByVal TaxAmount() As Double,
                        ByVal BasesImpoThrids() As Double, ByVal TaxAmountThirds() As Double,
                        ByVal MoneD As String, ByVal MoneTCambio As Double, ByVal nroInvoiceAfected As Double,
                        ByVal NmontoIGTF As Double, ByVal VeroImprimir As Boolean) As Boolean

        Dim Etipol As Integer = 0
        Dim Val As Boolean = False

        ' As with the delivery order, a digital model is sent to the service whatever the value of
        ' nrft.
        If Microsoft.VisualBasic.Left(ModelodeImpresionDoc, 15) = "Factura Digital" Then
            Dim fdguia As New FctDigital
            Dim Inte As Integer = 4 'Guia despacho o Remision
            ' The affected invoice number fills the affected-document slot. Both retentions are
            ' sent as 0, and the UUID, date, reason and control number as empty strings.
            Val = fdguia.FacturarcDig(ModelodeImpresionDoc, Inte, nrft, nroInvoiceAfected,
                                            det_Pago, Nserie, Obji,
                                        ElSubTotal, MontoTotalPropio, MontoTotalThirds,
                                        prdes,
                                        Tot_Desc, prRec, Tot_Recargo,
                                        Cond_pago,
                                        clinti, cii, diri, tili, icorreo, 0, "", "",
                                        itipocon, iTipoPer, iIdentifica, DatosExtra,
                                        FechaEmite, FechaVence, Elvendedor, ElTransporte, LaCajasBul,
                                        MontosPagados, MontosPagadosDet,
                                        TotalPagado, ElmensajeExtra, PedNum,
                                        BasesImpo, TaxAmount,
                                        BasesImpoThrids, TaxAmountThirds,
                                        MoneD, 0, 0, "", "", "", "", NmontoIGTF, MoneTCambio, 0)
            If Val = False Then
                Return False
            Else
                nrft = NGuiaDespacho
            End If
        Else
            Dim oreo As New Facturacion
            ' The local guide receives no payment or tax data. It adds the alternate address
            ' otraDir after the main address.
            Val = oreo.GuiaDespachos(nrft, ModelodeImpresionDoc, ImpresoraAsignada, Obji, clinti, cii, diri, otraDir, tili, nroInvoiceAfected, FechaEmite, FechaVence, Elvendedor, ElTransporte, LaCajasBul, DatosExtra, ElmensajeExtra, PedNum, VeroImprimir)
        End If

        Return Val

    End Function

    ''' <summary>
    ''' Fills a ComboBox, passed as Object, with the name of each configured currency: the base
    ''' first, then slots 1 to 5, skipping empty ones. With Mone "X", Monex1 empty and Monex2 "Y",
    ''' the list is X, Y, so list index 1 holds slot 2. The selected text should be mapped back
    ''' through DevMonedaID rather than read by index.
    ''' </summary>
    Friend Sub Dev_Moneda_ListAdd(ByVal oblo As Object)

        Dim Oper As New ComboBox
        ' oblo must be a ComboBox, or this implicit conversion throws InvalidCastException.
        Oper = oblo
        Oper.Items.Clear()
        Dim cont As Integer = 0
        'Limpio la lista
        Oper.Items.Clear()

        ' DevMonedaSTR(0) falls to its last branch and returns the base currency name Mone.
        If Mone.ToString <> "" Then
            Oper.Items.Add(DevMonedaSTR(0))
        End If
        If Monex1.ToString <> "" Then
            Oper.Items.Add(DevMonedaSTR(1))
        End If
        If Monex2.ToString <> "" Then
            Oper.Items.Add(DevMonedaSTR(2))
        End If
        If Monex3.ToString <> "" Then
            Oper.Items.Add(DevMonedaSTR(3))
        End If
        If Monex4.ToString <> "" Then
            Oper.Items.Add(DevMonedaSTR(4))
        End If
        If Monex5.ToString <> "" Then
            Oper.Items.Add(DevMonedaSTR(5))
        End If

    End Sub
    ''' <summary>
    ''' Maps a slot number to its currency name: 1 to 5 give Monex1 to Monex5, and 999 gives the
    ''' marker "NO". Any other value, 0 included, gives the base Mone, so DevMonedaSTR(7) returns
    ''' Mone rather than raising an error.
    ''' </summary>
    Friend Function DevMonedaSTR(ByVal ilo As Integer) As String

        If ilo = 1 Then 'la Moneda extranjera 1 del Talonario
            Return Monex1.ToString
        ElseIf ilo = 2 Then 'la Moneda extranjera 2 del Talonario
            Return Monex2.ToString
        ElseIf ilo = 3 Then 'la Moneda extranjera 3 del Talonario
            Return Monex3.ToString
        ElseIf ilo = 4 Then 'la Moneda extranjera 4 del Talonario
            Return Monex4.ToString
        ElseIf ilo = 5 Then 'la Moneda extranjera 5 del Talonario
            Return Monex5.ToString
        ElseIf ilo = 999 Then 'Sin Moneda extranjera el Talonario
            Return "NO"
        Else
            Return Mone.ToString
        End If
    End Function
    ''' <summary>
    ''' Does the reverse of DevMonedaSTR. A name is tested against slots 1 to 5 in order, then
    ''' against "NO" (999), and anything unmatched, including the base currency, yields 0. If two
    ''' slots carry the same name, the lower slot wins: Monex1 and Monex3 both "Y" gives 1.
    ''' </summary>
    Friend Function DevMonedaID(ByVal ilo As String) As Integer

        If ilo = Monex1.ToString Then 'la Moneda extranjera 1 del Talonario
            Return 1
        ElseIf ilo = Monex2.ToString Then 'la Moneda extranjera 2 del Talonario
            Return 2
        ElseIf ilo = Monex3.ToString Then 'la Moneda extranjera 3 del Talonario
            Return 3
        ElseIf ilo = Monex4.ToString Then 'la Moneda extranjera 4 del Talonario
            Return 4
        ElseIf ilo = Monex5.ToString Then 'la Moneda extranjera 5 del Talonario
            Return 5
        ElseIf ilo = "NO" Then 'Sin Moneda extranjera el Talonario
            Return 999
        Else
            Return 0
        End If
    End Function
    ''' <summary>
    ''' Matches names the same way as DevMonedaID, but returns the slot's type code TipMone1 to
    ''' TipMone5 instead of the slot number. The base currency and unknown names give 0, and "NO"
    ''' gives 999.
    ''' </summary>
    Friend Function DevTipoDeMonedaID(ByVal ilo As String) As Integer

        If ilo = Monex1.ToString Then 'la Moneda extranjera 1 del Talonario
            Return TipMone1
        ElseIf ilo = Monex2.ToString Then 'la Moneda extranjera 2 del Talonario
            Return TipMone2
        ElseIf ilo = Monex3.ToString Then 'la Moneda extranjera 3 del Talonario
            Return TipMone3
        ElseIf ilo = Monex4.ToString Then 'la Moneda extranjera 4 del Talonario
            Return TipMone4
        ElseIf ilo = Monex5.ToString Then 'la Moneda extranjera 5 del Talonario
            Return TipMone5
        ElseIf ilo = "NO" Then 'Sin Moneda extranjera el Talonario
            Return 999
        Else
            Return 0
        End If
    End Function
    ''' <summary>
    ''' Returns the exchange rate Vmonexa1 to Vmonexa5 of the currency whose name matches, testing
    ''' slots 1 to 5 in order. The base currency, "NO" and unknown names all give 0, so a zero means
    ''' no rate is held for that name here.
    ''' </summary>
    Public Function DevMonedaValorcambioDeCobroDBL(ByVal alom As String) As Double

        Dim va As Double = 0

        If alom = Monex1.ToString Then 'la Moneda extranjera 1 del Talonario
            va = Vmonexa1
        ElseIf alom = Monex2.ToString Then 'la Moneda extranjera 2 del Talonario
            va = Vmonexa2
        ElseIf alom = Monex3.ToString Then 'la Moneda extranjera 3 del Talonario
            va = Vmonexa3
        ElseIf alom = Monex4.ToString Then 'la Moneda extranjera 4 del Talonario
            va = Vmonexa4
        ElseIf alom = Monex5.ToString Then 'la Moneda extranjera 5 del Talonario
            va = Vmonexa5
        Else
            va = 0
        End If

        Return va

    End Function

#End Region


End Module
