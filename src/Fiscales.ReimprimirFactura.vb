' Reprints a copy of an existing invoice on a fiscal printer, choosing the driver call from the
' printer model name. Set_Reimprimefactura walks an If/ElseIf chain of exact model strings. The
' first branch whose text matches creates a new driver object and passes it the invoice number,
' payment text, totals, customer and patient fields and amounts. The driver's Boolean result
' becomes the function's result. Nothing is kept between calls, and a model string that matches no
' branch leaves the result at its default, False.
Option Strict Off
Option Explicit On
Imports DFiscalCOM
Imports PrtFiscal_DevPrSeInst

Partial Public Class Fiscales
#Region "Reimprimir Factura"
    ''' <summary>
    ''' Most parameters are passed on in their declared order, and ModelodeImpresionDoc only picks
    ''' the branch. nrft arrives as text and each branch converts it with CInt. Only the branch that
    ''' joins the letter and patient text receives MontosPagados and MontosPagadosDet. Only the
    ''' branch calling RIGCopiaFull receives b4a. NmontoIGTF reaches only the PNPCopiaFull,
    ''' RIGCopiaFull and Bm_cOPIA calls.
    ''' </summary>
    Public Function Set_Reimprimefactura(ByVal nrft As String, ByVal ModelodeImpresionDoc As String, ByVal det_Pago As String,
                                         ByVal Obji As Object, ByVal SubTotal As Double, ByVal MontoApagar As Double,
                                         ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double,
                                        ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String, ByVal diri As String,
                                        ByVal tili As String, ByVal FechaEmite As String, ByVal FechaVence As String,
                                         ByVal vendedor As String, ByVal cartaAval As String, ByVal cartafecha As String,
                                       ByVal ciipaciente As String, ByVal cpaciente As String, ByVal chistoria As String,
                                       ByVal cintervencion As String, ByVal MontosPagados() As Double,
                                       ByVal MontosPagadosDet() As String, ByVal Mipago As Double, ByVal mensajeNuevo As String,
                                       ByVal PedNum As Integer, ByVal b1a As Double, ByVal b2a As Double, ByVal b3a As Double, ByVal b4a As Double, ByVal bea As Double,
                                       ByVal i1a As Double, ByVal i2a As Double, ByVal i3a As Double, ByVal NmontoIGTF As Double) As Boolean
        ' Each test is plain string equality against the configured model name, so a different
        ' spelling or a trailing space falls through every branch and the function returns False.
        ' The first matching branch wins, and no later ElseIf is evaluated after it.
        If ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-280" Then
            'SRP-280
            Dim Obj_Fiscal As New FiscalPrinters_TheFactory
            ' CInt turns the invoice text into an integer and rounds halves to the even neighbour:
            ' "1234" gives 1234, "12.5" gives 12 and "13.5" gives 14. Text that is not a number
            ' throws an exception after the driver object exists but before its method runs, so
            ' the caller sees an exception rather than False. The integer after i3a is a per-model
            ' value passed to the driver unchanged, here 44.
            Set_Reimprimefactura = Obj_Fiscal.BIO_CopiaFull(CInt(nrft), det_Pago, Obji, SubTotal, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo,
                                    Cond_pago, clinti, cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente,
                                    chistoria, cintervencion, Mipago, mensajeNuevo, PedNum, b1a, b2a, b3a, bea, i1a, i2a, i3a, 44, 0, "", "", "")
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-350" Or ModelodeImpresionDoc = "Impresora Fiscal BIXOLON SRP-812" Or
            ModelodeImpresionDoc = "Impresora Fiscal Custom Kube" Then
            'SRP-350 Modo fiscal, CUSTOM KUBE 
            Dim Obj_Fiscal As New FiscalPrinters_TheFactory
            ' Three model names share this branch and its trailing 56. A model that needs a
            ' different integer must get its own ElseIf; adding another Or term gives it 56.
            Set_Reimprimefactura = Obj_Fiscal.BIO_CopiaFull(CInt(nrft), det_Pago, Obji, SubTotal, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo,
                                    Cond_pago, clinti, cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente,
                                    chistoria, cintervencion, Mipago, mensajeNuevo, PedNum, b1a, b2a, b3a, bea, i1a, i2a, i3a, 56, 0, "", "", "")
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal HKA 112" Then
            'HKA 112
            Dim Obj_Fiscal As New FiscalPrinters_TheFactory
            ' The call shape matches the branches above: bea follows b3a directly, and the integer
            ' after i3a is followed by 0 and three empty strings. Only the integer differs, 61
            ' here.
            Set_Reimprimefactura = Obj_Fiscal.BIO_CopiaFull(CInt(nrft), det_Pago, Obji, SubTotal, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo,
                                    Cond_pago, clinti, cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente,
                                    chistoria, cintervencion, Mipago, mensajeNuevo, PedNum, b1a, b2a, b3a, bea, i1a, i2a, i3a, 61, 0, "", "", "")
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Pantum 3100DL" Then
            'PANTUM 3100
            Dim Obj_Fiscal As New FiscalPrinters_TheFactory
            ' This call passes 78, the same integer used by the branch with two model names
            ' further down.
            Set_Reimprimefactura = Obj_Fiscal.BIO_CopiaFull(CInt(nrft), det_Pago, Obji, SubTotal, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo,
                                    Cond_pago, clinti, cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente,
                                    chistoria, cintervencion, Mipago, mensajeNuevo, PedNum, b1a, b2a, b3a, bea, i1a, i2a, i3a, 78, 0, "", "", "")
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal STAR HSP7000" Then
            'Estaba en 56 es un error del programa por q no abria 44 q sr39
            Dim Obj_Fiscal As New FiscalPrinters_TheFactory
            Set_Reimprimefactura = Obj_Fiscal.BIO_CopiaFull(CInt(nrft), det_Pago, Obji, SubTotal, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo,
                                    Cond_pago, clinti, cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente,
                                    chistoria, cintervencion, Mipago, mensajeNuevo, PedNum, b1a, b2a, b3a, bea, i1a, i2a, i3a, 56, 0, "", "", "")
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9" Then
            'PP9
            Dim Obj_Fiscal As New FiscalPrinters_TheFactory
            ' The integer here is 39, the same value the next two branches pass.
            Set_Reimprimefactura = Obj_Fiscal.BIO_CopiaFull(CInt(nrft), det_Pago, Obji, SubTotal, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo,
                                    Cond_pago, clinti, cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente,
                                    chistoria, cintervencion, Mipago, mensajeNuevo, PedNum, b1a, b2a, b3a, bea, i1a, i2a, i3a, 39, 0, "", "", "")
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9 PLUS" Then
            ' The object is declared inside the block, so its scope ends with this branch. That is
            ' why later branches can reuse the name Obj_Fiscal with different driver classes.
            Dim Obj_Fiscal As New FiscalPrinters_TheFactory
            ' The arguments match the preceding branch exactly, including 39; only the model
            ' string that selects it differs.
            Set_Reimprimefactura = Obj_Fiscal.BIO_CopiaFull(CInt(nrft), det_Pago, Obji, SubTotal, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo,
                        Cond_pago, clinti, cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente,
                        chistoria, cintervencion, Mipago, mensajeNuevo, PedNum, b1a, b2a, b3a, bea, i1a, i2a, i3a, 39, 0, "", "", "")
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal HKA 80" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 20" Then
            ' Either of the two model names reaches this call, and both get 39.
            Dim Obj_Fiscal As New FiscalPrinters_TheFactory
            Set_Reimprimefactura = Obj_Fiscal.BIO_CopiaFull(CInt(nrft), det_Pago, Obji, SubTotal, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo,
                        Cond_pago, clinti, cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente,
                        chistoria, cintervencion, Mipago, mensajeNuevo, PedNum, b1a, b2a, b3a, bea, i1a, i2a, i3a, 39, 0, "", "", "")
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal OKI" Then
            Dim Obj_Fiscal As New FiscalPrinters_TheFactory
            ' This model gets 80, the same value passed by the branch for the last pair of models
            ' that use Vx_CopiaFull.
            Set_Reimprimefactura = Obj_Fiscal.BIO_CopiaFull(CInt(nrft), det_Pago, Obji, SubTotal, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo,
                        Cond_pago, clinti, cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente,
                        chistoria, cintervencion, Mipago, mensajeNuevo, PedNum, b1a, b2a, b3a, bea, i1a, i2a, i3a, 80, 0, "", "", "")
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1125" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1140" Then
            Dim Obj_Fiscal As New FiscalPrinters_TheFactory
            ' Both model names in this condition share one call and the integer 78.
            Set_Reimprimefactura = Obj_Fiscal.BIO_CopiaFull(CInt(nrft), det_Pago, Obji, SubTotal, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo,
                        Cond_pago, clinti, cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente,
                        chistoria, cintervencion, Mipago, mensajeNuevo, PedNum, b1a, b2a, b3a, bea, i1a, i2a, i3a, 78, 0, "", "", "")
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Dascom DT230" Then
            Dim Obj_Fiscal As New FiscalPrinters_TheFactory
            ' 64 appears only in branches for this model name.
            Set_Reimprimefactura = Obj_Fiscal.BIO_CopiaFull(CInt(nrft), det_Pago, Obji, SubTotal, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo,
                        Cond_pago, clinti, cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente,
                        chistoria, cintervencion, Mipago, mensajeNuevo, PedNum, b1a, b2a, b3a, bea, i1a, i2a, i3a, 64, 0, "", "", "")
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal STAR HSP7000" Then
            Dim Obj_Fiscal As New FiscalPrinters_TheFactory
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal ACLAS" Then
            Dim Obj_Fiscal As New FiscalPrinters_TheFactory
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9" Or ModelodeImpresionDoc = "Impresora Fiscal ACLAS PP9 PLUS" Then
            Dim Obj_Fiscal As New FiscalPrinters_TheFactory
            Set_Reimprimefactura = Obj_Fiscal.BIO_CopiaFull(CInt(nrft), det_Pago, Obji, SubTotal, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo,
                      Cond_pago, clinti, cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente,
                      chistoria, cintervencion, Mipago, mensajeNuevo, PedNum, b1a, b2a, b3a, bea, i1a, i2a, i3a, 48, 0, "", "", "")
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal HKA 80" Or ModelodeImpresionDoc = "Impresora Fiscal HKA 20" Then
            Dim Obj_Fiscal As New FiscalPrinters_TheFactory
            Set_Reimprimefactura = Obj_Fiscal.BIO_CopiaFull(CInt(nrft), det_Pago, Obji, SubTotal, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo,
                      Cond_pago, clinti, cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente,
                      chistoria, cintervencion, Mipago, mensajeNuevo, PedNum, b1a, b2a, b3a, bea, i1a, i2a, i3a, 48, 0, "", "", "")
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal OKI" Then
            Dim Obj_Fiscal As New FiscalPrinters_TheFactory
            Set_Reimprimefactura = Obj_Fiscal.BIO_CopiaFull(CInt(nrft), det_Pago, Obji, SubTotal, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo,
                                                                     Cond_pago, clinti, cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente,
                                                                     chistoria, cintervencion, Mipago, mensajeNuevo, PedNum, b1a, b2a, b3a, bea, i1a, i2a, i3a, 80, 0, "", "", "")
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1125" Or ModelodeImpresionDoc = "Impresora Fiscal Dascom Tally 1140" Then
            Dim Obj_Fiscal As New FiscalPrinters_TheFactory
            Set_Reimprimefactura = Obj_Fiscal.BIO_CopiaFull(CInt(nrft), det_Pago, Obji, SubTotal, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo,
                                                                     Cond_pago, clinti, cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente,
                                                                     chistoria, cintervencion, Mipago, mensajeNuevo, PedNum, b1a, b2a, b3a, bea, i1a, i2a, i3a, 78, 0, "", "", "")
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Dascom DT230" Then
            Dim Obj_Fiscal As New FiscalPrinters_TheFactory
            Set_Reimprimefactura = Obj_Fiscal.BIO_CopiaFull(CInt(nrft), det_Pago, Obji, SubTotal, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo,
                                                                     Cond_pago, clinti, cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente,
                                                                     chistoria, cintervencion, Mipago, mensajeNuevo, PedNum, b1a, b2a, b3a, bea, i1a, i2a, i3a, 64, 0, "", "", "")
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 220" Or ModelodeImpresionDoc = "Impresora Fiscal pnpd DT01" Then
            'PNP 220FII
            Dim Obj_Fiscal As New FiscalPrinters_Pnp
            ' The PNP and TorroBex drivers take NmontoIGTF as their last argument, after the fixed
            ' trailing values. The TheFactory, Vmax and Ecrs calls pass no IGTF amount. Both PNP
            ' models listed in this branch use setting 38.
            Set_Reimprimefactura = Obj_Fiscal.PNPCopiaFull(CInt(nrft), det_Pago, Obji, SubTotal, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo,
                                   Cond_pago, clinti, cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente,
                                   chistoria, cintervencion, Mipago, mensajeNuevo, PedNum, b1a, b2a, b3a, bea, i1a, i2a, i3a, 38, 0, "", "", "", NmontoIGTF)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal PNP PFII 300" Then
            ' This branch uses the same driver class and method as the branch above, but with 78
            ' in place of 38. It still ends with the IGTF amount after the three empty strings.
            Dim Obj_Fiscal As New FiscalPrinters_Pnp
            Set_Reimprimefactura = Obj_Fiscal.PNPCopiaFull(CInt(nrft), det_Pago, Obji, SubTotal, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo,
                                   Cond_pago, clinti, cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente,
                                   chistoria, cintervencion, Mipago, mensajeNuevo, PedNum, b1a, b2a, b3a, bea, i1a, i2a, i3a, 78, 0, "", "", "", NmontoIGTF)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Rigazsa" Then
            'Rigazza - TorroBex
            Dim Obj_Fiscal As New FiscalPrinters_TorroBex
            ' Unlike every other call in this method, this one also forwards b4a, placed between
            ' b3a and bea. Its argument list is therefore one longer than the PNPCopiaFull call
            ' before it. After i3a it passes 38, 0, three empty strings and NmontoIGTF.
            Set_Reimprimefactura = Obj_Fiscal.RIGCopiaFull(CInt(nrft), det_Pago, Obji, SubTotal, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo,
                         Cond_pago, clinti, cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente,
                         chistoria, cintervencion, Mipago, mensajeNuevo, PedNum, b1a, b2a, b3a, b4a, bea, i1a, i2a, i3a, 38, 0, "", "", "", NmontoIGTF)
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-2100" Or ModelodeImpresionDoc = "Impresora Fiscal Bematech MP-4000" Or
            ModelodeImpresionDoc = "Impresora Fiscal Solux SX-MP-4200" Then
            ' Three model names share this branch. Its driver method takes a different argument
            ' list from every other branch, so values are joined here before the call.
            Dim Obj_Fiscal As New FiscalPrinters_Bematech
            ' The letter and its date become one string, so "X" and "Y" give "X, de fecha Y", and
            ' an empty string fills the slot where the other calls pass cartafecha. The four
            ' patient fields are joined with hyphens, so "A", "B", "C", "D" become "A-B-C-D", and
            ' an empty field still keeps its separator, as in "A--C-D". The two payment arrays go
            ' in before Mipago, and the list ends with NmontoIGTF. It has no trailing integer,
            ' zero or empty strings.
            Set_Reimprimefactura = Obj_Fiscal.Bm_cOPIA(CInt(nrft), det_Pago, Obji, SubTotal, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo,
                                  Cond_pago, clinti, cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval + ", de fecha " + cartafecha, "",
                                  ciipaciente + "-" + cpaciente + "-" + chistoria + "-" + cintervencion, MontosPagados, MontosPagadosDet, Mipago,
                                  mensajeNuevo, PedNum, b1a, b2a, b3a, bea, i1a, i2a, i3a, NmontoIGTF)
            'Vmaxx ISC-580 -- Vmaxx NG-300
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal VmaxNG 221/222" Or ModelodeImpresionDoc = "Impresora Fiscal VmaxNG 280" Then
            Dim Obj_Fiscal As New FiscalPrinters_Vmax
            ' Vx_CopiaFull receives the same arguments in the same order as BIO_CopiaFull. This
            ' pair of model names passes 40.
            Set_Reimprimefactura = Obj_Fiscal.Vx_CopiaFull(CInt(nrft), det_Pago, Obji, SubTotal, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo,
                                  Cond_pago, clinti, cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente,
                                  chistoria, cintervencion, Mipago, mensajeNuevo, PedNum, b1a, b2a, b3a, bea, i1a, i2a, i3a, 40, 0, "", "", "")
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Vmax 580" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax ISC-880" Or
                              ModelodeImpresionDoc = "Impresora Fiscal Vmax Toshiba 6145" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax 801" Then
            'Vmax ISC-880 -- Vmax Toshiba 6145
            Dim Obj_Fiscal As New FiscalPrinters_Vmax
            ' Four model names share this call and the integer 48; the comment above names only
            ' two of them.
            Set_Reimprimefactura = Obj_Fiscal.Vx_CopiaFull(CInt(nrft), det_Pago, Obji, SubTotal, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo,
                                  Cond_pago, clinti, cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente,
                                  chistoria, cintervencion, Mipago, mensajeNuevo, PedNum, b1a, b2a, b3a, bea, i1a, i2a, i3a, 48, 0, "", "", "")
            'PP9PLUS, vmaxNG300, Vmax Toshiba
            'Solo copia
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal VmaxNG 300" Or ModelodeImpresionDoc = "Impresora Fiscal Vmax Toshiba" Then
            Dim Obj_Fiscal As New FiscalPrinters_Vmax
            ' These two model names pass 80 where the four-model branch just above passes 48,
            ' although the same driver class and method are used.
            Set_Reimprimefactura = Obj_Fiscal.Vx_CopiaFull(CInt(nrft), det_Pago, Obji, SubTotal, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo,
                                  Cond_pago, clinti, cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente,
                                  chistoria, cintervencion, Mipago, mensajeNuevo, PedNum, b1a, b2a, b3a, bea, i1a, i2a, i3a, 80, 0, "", "", "")
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-TS400FP" Or ModelodeImpresionDoc = "Impresora Fiscal Sewoo SLK-T212FP" Then
            'No se puede, solo copia
            'Corporacion Ecrs VERIFONE - SEWOO MODELO SLK-TS400FP
            Dim Obj_Fiscal As New FiscalPrinters_CorpEcrs
            ' Two model names reach this call with 42. QUO_CopiaFull takes the same argument order
            ' as BIO_CopiaFull and Vx_CopiaFull.
            Set_Reimprimefactura = Obj_Fiscal.QUO_CopiaFull(CInt(nrft), det_Pago, Obji, SubTotal, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo,
                      Cond_pago, clinti, cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente,
                      chistoria, cintervencion, Mipago, mensajeNuevo, PedNum, b1a, b2a, b3a, bea, i1a, i2a, i3a, 42, 0, "", "", "")
            'Corporacion Ecrs - VERIFONE - VX SITEF INNOVA - DEVTECH DTP-80i
        ElseIf ModelodeImpresionDoc = "Impresora Fiscal Devtech DTP-80I" Then
            ' This branch creates a different driver class from the branch above, but calls a
            ' method of the same name with identical arguments, including 42. It is the last
            ' branch, and with no Else after it, any other model name returns False without a
            ' printer call.
            Dim Obj_Fiscal As New FiscalPrinters_IICorpEcrs
            Set_Reimprimefactura = Obj_Fiscal.QUO_CopiaFull(CInt(nrft), det_Pago, Obji, SubTotal, MontoApagar, prdes, Tot_Desc, prRec, Tot_Recargo,
                                   Cond_pago, clinti, cii, diri, tili, FechaEmite, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente,
                                   chistoria, cintervencion, Mipago, mensajeNuevo, PedNum, b1a, b2a, b3a, bea, i1a, i2a, i3a, 42, 0, "", "", "")
        End If
    End Function
#End Region
End Class
