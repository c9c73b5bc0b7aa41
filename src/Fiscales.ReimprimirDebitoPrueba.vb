' Routes a debit-note reprint to a printer-specific class chosen by the model string, and runs a
' printer test built from a generated five-line sale. The reprint method forwards its arguments to
' one of several printer classes, each with its own copy routine and argument layout, and returns
' that routine's Boolean. The test method fills an in-memory grid with sample lines priced from a
' random quantity, builds a payment array, and calls Set_FacturarPF. Only if that call returns
' True does it pause and send the same grid and payments to Set_NotaCreditoPF. Each call creates
' its printer objects anew, so nothing is kept between calls beyond the shared members read from
' the class and the main form.
Imports System.IO.Ports
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports System.Math
Imports MySql.Data.MySqlClient
Partial Public Class Fiscales


    ''' <summary>
    ''' Reprints a debit note by handing the arguments to the copy routine of the printer class
    ''' picked by ModelodeImpresionDoc. It returns exactly what that routine returns. A model string
    ''' that matches no Case leaves rst at its Boolean default, so the method returns False without
    ''' creating any printer object. Most branches pass the same arguments in the same order and
    ''' differ only in class, method and one integer. b4a, MontosPagados, MontosPagadosDet and
    ''' NmontoIGTF reach only some branches.
    ''' </summary>
    Public Function Set_ReimprimeNotaDebito(ByVal nrft As String, ByVal ModelodeImpresionDoc As String,
                                            ByVal det_Pago As String, ByVal Obji As Object, ByVal SubTotal As Double,
                                            ByVal MontoApagar As Double, ByVal prdes As Double, ByVal Tot_Desc As Double,
                                            ByVal prRec As Double, ByVal Tot_Recargo As Double,
                                            ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String,
                                            ByVal diri As String, ByVal tili As String, ByVal FechaEmite As String,
                                            ByVal FechaVence As String, ByVal vendedor As String,
                                            ByVal cartaAval As String, ByVal cartafecha As String, ByVal ciipaciente As String,
                                            ByVal cpaciente As String, ByVal chistoria As String, ByVal cintervencion As String,
                                            ByVal MontosPagados() As Double, ByVal MontosPagadosDet() As String,
                                            ByVal Mipago As Double, ByVal mensajeNuevo As String, ByVal PedNum As Integer,
                                            ByVal b1a As Double, ByVal b2a As Double, ByVal b3a As Double,
                                            ByVal b4a As Double, ByVal bea As Double, ByVal i1a As Double,
                                            ByVal i2a As Double, ByVal i3a As Double, ByVal nota1 As String, ByVal nota2 As String, ByVal Serialprt1 As String,
                                            ByVal NmontoIGTF As Double) As Boolean

        ' Stays False, the Boolean default, unless a matching Case assigns the routine's result.
        Dim rst As Boolean
        ' Only the branch that calls Bm_NCcOPIA reads this title; no other routine here takes a
        ' title argument.
        Dim TTituloTitutl As String = "NOTA DE DEBITO"
        ' Cases are tried in order against the listed model strings. Several models share a branch
        ' when they need identical arguments.
        Select Case ModelodeImpresionDoc
            Case "Impresora Fiscal BIXOLON SRP-280"
                Dim Fiscal_TheFactory_printer As FiscalPrinters_TheFactory = New FiscalPrinters_TheFactory()
                ' In every call to BIO_CopiaFull, the integer just before the trailing 2 is the
                ' only argument that changes between models: 44 here, 56, 61 and 48 in the later
                ' groups. b4a is skipped, so the argument list goes b3a, bea.
                rst = Fiscal_TheFactory_printer.BIO_CopiaFull(nrft, det_Pago, Obji, SubTotal, MontoApagar, prdes, Tot_Desc,
                                                              prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili,
                                                              FechaEmite, FechaVence, vendedor,
                                                              cartaAval, cartafecha, ciipaciente, cpaciente, chistoria,
                                                              cintervencion, Mipago, mensajeNuevo, PedNum, b1a, b2a, b3a,
                                                              bea, i1a, i2a, i3a, 44, 2, nota1, nota2, Serialprt1)

            ' Same call as the branch above with 56 instead of 44. These three models share one
            ' Case because they need the same value.
            Case "Impresora Fiscal BIXOLON SRP-350", "Impresora Fiscal BIXOLON SRP-812", "Impresora Fiscal Custom Kube"
                Dim Fiscal_TheFactory_printer As FiscalPrinters_TheFactory = New FiscalPrinters_TheFactory()
                rst = Fiscal_TheFactory_printer.BIO_CopiaFull(nrft, det_Pago, Obji, SubTotal, MontoApagar, prdes, Tot_Desc,
                                                              prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili,
                                                              FechaEmite, FechaVence, vendedor,
                                                              cartaAval, cartafecha, ciipaciente, cpaciente, chistoria,
                                                              cintervencion, Mipago, mensajeNuevo, PedNum, b1a, b2a, b3a,
                                                              bea, i1a, i2a, i3a, 56, 2, nota1, nota2, Serialprt1)

            ' Same BIO_CopiaFull call with 61, which no other branch uses.
            Case "Impresora Fiscal HKA 112"
                Dim Fiscal_TheFactory_printer As FiscalPrinters_TheFactory = New FiscalPrinters_TheFactory()
                rst = Fiscal_TheFactory_printer.BIO_CopiaFull(nrft, det_Pago, Obji, SubTotal, MontoApagar, prdes, Tot_Desc,
                                                              prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili,
                                                              FechaEmite, FechaVence, vendedor,
                                                              cartaAval, cartafecha, ciipaciente, cpaciente, chistoria,
                                                              cintervencion, Mipago, mensajeNuevo, PedNum, b1a, b2a, b3a,
                                                              bea, i1a, i2a, i3a, 61, 2, nota1, nota2, Serialprt1)


            ' Identical arguments to the 56 group above, kept as a separate Case; a change to that
            ' group's value does not reach this one.
            Case "Impresora Fiscal Pantum 3100DL"
                Dim Fiscal_TheFactory_printer As FiscalPrinters_TheFactory = New FiscalPrinters_TheFactory()
                rst = Fiscal_TheFactory_printer.BIO_CopiaFull(nrft, det_Pago, Obji, SubTotal, MontoApagar, prdes, Tot_Desc,
                                                              prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili,
                                                              FechaEmite, FechaVence, vendedor,
                                                              cartaAval, cartafecha, ciipaciente, cpaciente, chistoria,
                                                              cintervencion, Mipago, mensajeNuevo, PedNum, b1a, b2a, b3a,
                                                              bea, i1a, i2a, i3a, 56, 2, nota1, nota2, Serialprt1)

            Case "Impresora Fiscal STAR HSP7000"
                Dim Fiscal_TheFactory_printer As FiscalPrinters_TheFactory = New FiscalPrinters_TheFactory()
                rst = Fiscal_TheFactory_printer.BIO_CopiaFull(nrft, det_Pago, Obji, SubTotal, MontoApagar, prdes, Tot_Desc,
                                                              prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili,
                                                              FechaEmite, FechaVence, vendedor,
                                                              cartaAval, cartafecha, ciipaciente, cpaciente, chistoria,
                                                              cintervencion, Mipago, mensajeNuevo, PedNum, b1a, b2a, b3a,
                                                              bea, i1a, i2a, i3a, 56, 2, nota1, nota2, Serialprt1)

            ' Both 48 branches call BIO_CopiaFull with the same arguments, so these four models
            ' behave alike.
            Case "Impresora Fiscal ACLAS PP9", "Impresora Fiscal ACLAS PP9 PLUS"
                Dim Fiscal_TheFactory_printer As FiscalPrinters_TheFactory = New FiscalPrinters_TheFactory()
                rst = Fiscal_TheFactory_printer.BIO_CopiaFull(nrft, det_Pago, Obji, SubTotal, MontoApagar, prdes, Tot_Desc,
                                                              prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili,
                                                              FechaEmite, FechaVence, vendedor,
                                                              cartaAval, cartafecha, ciipaciente, cpaciente, chistoria,
                                                              cintervencion, Mipago, mensajeNuevo, PedNum, b1a, b2a, b3a,
                                                              bea, i1a, i2a, i3a, 48, 2, nota1, nota2, Serialprt1)
            Case "Impresora Fiscal HKA 80", "Impresora Fiscal HKA 20"
                Dim Fiscal_TheFactory_printer As FiscalPrinters_TheFactory = New FiscalPrinters_TheFactory()
                rst = Fiscal_TheFactory_printer.BIO_CopiaFull(nrft, det_Pago, Obji, SubTotal, MontoApagar, prdes, Tot_Desc,
                                                              prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili,
                                                              FechaEmite, FechaVence, vendedor,
                                                              cartaAval, cartafecha, ciipaciente, cpaciente, chistoria,
                                                              cintervencion, Mipago, mensajeNuevo, PedNum, b1a, b2a, b3a,
                                                              bea, i1a, i2a, i3a, 48, 2, nota1, nota2, Serialprt1)


            ' From here on, the differing integer is 80, 78 and 64 for the next three groups, with
            ' the same class and argument order.
            Case "Impresora Fiscal OKI"
                Dim Fiscal_TheFactory_printer As FiscalPrinters_TheFactory = New FiscalPrinters_TheFactory()

                rst = Fiscal_TheFactory_printer.BIO_CopiaFull(nrft, det_Pago, Obji, SubTotal, MontoApagar, prdes, Tot_Desc,
                                                              prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili,
                                                              FechaEmite, FechaVence, vendedor,
                                                              cartaAval, cartafecha, ciipaciente, cpaciente, chistoria,
                                                              cintervencion, Mipago, mensajeNuevo, PedNum, b1a, b2a, b3a,
                                                              bea, i1a, i2a, i3a, 80, 2, nota1, nota2, Serialprt1)
            Case "Impresora Fiscal Dascom Tally 1125", "Impresora Fiscal Dascom Tally 1140"
                Dim Fiscal_TheFactory_printer As FiscalPrinters_TheFactory = New FiscalPrinters_TheFactory()

                rst = Fiscal_TheFactory_printer.BIO_CopiaFull(nrft, det_Pago, Obji, SubTotal, MontoApagar, prdes, Tot_Desc,
                                                              prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili,
                                                              FechaEmite, FechaVence, vendedor,
                                                              cartaAval, cartafecha, ciipaciente, cpaciente, chistoria,
                                                              cintervencion, Mipago, mensajeNuevo, PedNum, b1a, b2a, b3a,
                                                              bea, i1a, i2a, i3a, 78, 2, nota1, nota2, Serialprt1)
            Case "Impresora Fiscal Dascom DT230"
                Dim Fiscal_TheFactory_printer As FiscalPrinters_TheFactory = New FiscalPrinters_TheFactory()

                rst = Fiscal_TheFactory_printer.BIO_CopiaFull(nrft, det_Pago, Obji, SubTotal, MontoApagar, prdes, Tot_Desc,
                                                              prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili,
                                                              FechaEmite, FechaVence, vendedor,
                                                              cartaAval, cartafecha, ciipaciente, cpaciente, chistoria,
                                                              cintervencion, Mipago, mensajeNuevo, PedNum, b1a, b2a, b3a,
                                                              bea, i1a, i2a, i3a, 64, 2, nota1, nota2, Serialprt1)
            ' The PNP routine takes the same layout as BIO_CopiaFull plus NmontoIGTF as a final
            ' argument. Its integer is 38 here and 78 in the next branch.
            Case "Impresora Fiscal PNP PFII 220", "Impresora Fiscal pnpd DT01"
                Dim FiscalPrinters_Pnp_printer As FiscalPrinters_Pnp = New FiscalPrinters_Pnp()
                rst = FiscalPrinters_Pnp_printer.PNPCopiaFull(nrft, det_Pago, Obji, SubTotal, MontoApagar, prdes, Tot_Desc,
                                                              prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili,
                                                              FechaEmite, FechaVence, vendedor,
                                                              cartaAval, cartafecha, ciipaciente, cpaciente, chistoria,
                                                              cintervencion, Mipago, mensajeNuevo, PedNum, b1a, b2a, b3a,
                                                              bea, i1a, i2a, i3a, 38, 2, nota1, nota2, Serialprt1, NmontoIGTF)
            Case "Impresora Fiscal PNP PFII 300"
                Dim FiscalPrinters_Pnp_printer As FiscalPrinters_Pnp = New FiscalPrinters_Pnp()

                rst = FiscalPrinters_Pnp_printer.PNPCopiaFull(nrft, det_Pago, Obji, SubTotal, MontoApagar, prdes, Tot_Desc,
                                                              prRec, Tot_Recargo, Cond_pago, clinti, cii, diri, tili,
                                                              FechaEmite, FechaVence, vendedor,
                                                              cartaAval, cartafecha, ciipaciente, cpaciente, chistoria,
                                                              cintervencion, Mipago, mensajeNuevo, PedNum, b1a, b2a, b3a,
                                                              bea, i1a, i2a, i3a, 78, 2, nota1, nota2, Serialprt1, NmontoIGTF)


            ' This is the only routine here that receives b4a, placed between b3a and bea. Like
            ' the PNP branches, it also receives NmontoIGTF at the end. Its integer is 38.
            Case "Impresora Fiscal Rigazsa"
                Dim FiscalPrinters_TorroBex_printer As FiscalPrinters_TorroBex = New FiscalPrinters_TorroBex()
                rst = FiscalPrinters_TorroBex_printer.RIGCopiaFull(nrft, det_Pago, Obji, SubTotal, MontoApagar, prdes,
                                                                Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti,
                                                                cii, diri, tili, FechaEmite, FechaVence, vendedor,
                                                                cartaAval, cartafecha, ciipaciente, cpaciente, chistoria,
                                                                cintervencion, Mipago, mensajeNuevo, PedNum, b1a, b2a, b3a, b4a, bea,
                                                                i1a, i2a, i3a, 38, 2, nota1, nota2, Serialprt1, NmontoIGTF)

            ' Bm_NCcOPIA has a different layout: no integer pair, and the two payment arrays, the
            ' document title and NmontoIGTF are passed. The separate patient and letter fields are
            ' merged into single strings first.
            Case "Impresora Fiscal Bematech MP-2100", "Impresora Fiscal Bematech MP-4000", "Impresora Fiscal Solux SX-MP-4200"
                Dim FiscalPrinters_Bematech_printer As FiscalPrinters_Bematech = New FiscalPrinters_Bematech()
                ' Joins the four patient fields with hyphens, for example "A", "B", "C" and "D"
                ' become "A-B-C-D". Empty fields still leave their hyphens, so four empty values
                ' give "---".
                Dim ciinpaciente As String = ciipaciente & "-" & cpaciente & "-" & chistoria & "-" & cintervencion
                ' The letter number and its date travel as one string, for example "C1" and "F1"
                ' become "C1, de fecha F1". An empty string fills the position that follows.
                rst = FiscalPrinters_Bematech_printer.Bm_NCcOPIA(nrft, det_Pago, Obji, SubTotal, MontoApagar, prdes,
                                                                 Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti,
                                                                 cii, diri, tili, FechaEmite, FechaVence, vendedor,
                                                                 cartaAval & ", de fecha " & cartafecha, "", ciinpaciente, MontosPagados, MontosPagadosDet,
                                                                 Mipago, mensajeNuevo, PedNum, b1a, b2a, b3a, bea, i1a,
                                                                 i2a, i3a, nota1, nota2, Serialprt1, TTituloTitutl, NmontoIGTF)

            ' Vx_CopiaFull uses the BIO_CopiaFull argument order, with 40 for this group, 48 for
            ' the next and 80 for the one after.
            Case "Impresora Fiscal VmaxNG 221/222", "Impresora Fiscal VmaxNG 280"
                Dim Vx_printer As FiscalPrinters_Vmax = New FiscalPrinters_Vmax()
                rst = Vx_printer.Vx_CopiaFull(nrft, det_Pago, Obji, SubTotal, MontoApagar, prdes,
                                                Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti,
                                                cii, diri, tili, FechaEmite, FechaVence, vendedor,
                                                cartaAval, cartafecha, ciipaciente, cpaciente, chistoria,
                                                cintervencion, Mipago, mensajeNuevo, PedNum, b1a, b2a, b3a,
                                                bea, i1a, i2a, i3a, 40, 2, nota1, nota2, Serialprt1)
            Case "Impresora Fiscal Vmax 580", "Impresora Fiscal Vmax ISC-880", "Impresora Fiscal Vmax Toshiba 6145", "Impresora Fiscal Vmax 801"
                Dim Vx_printer As FiscalPrinters_Vmax = New FiscalPrinters_Vmax()
                rst = Vx_printer.Vx_CopiaFull(nrft, det_Pago, Obji, SubTotal, MontoApagar, prdes,
                                                Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti,
                                                cii, diri, tili, FechaEmite, FechaVence, vendedor,
                                                cartaAval, cartafecha, ciipaciente, cpaciente, chistoria,
                                                cintervencion, Mipago, mensajeNuevo, PedNum, b1a, b2a, b3a,
                                                bea, i1a, i2a, i3a, 48, 2, nota1, nota2, Serialprt1)
            Case "Impresora Fiscal VmaxNG 300", "Impresora Fiscal Vmax Toshiba"
                Dim Vx_printer As FiscalPrinters_Vmax = New FiscalPrinters_Vmax()

                rst = Vx_printer.Vx_CopiaFull(nrft, det_Pago, Obji, SubTotal, MontoApagar, prdes,
                Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti,
                cii, diri, tili, FechaEmite, FechaVence, vendedor,
                cartaAval, cartafecha, ciipaciente, cpaciente, chistoria,
                cintervencion, Mipago, mensajeNuevo, PedNum, b1a, b2a, b3a,
                bea, i1a, i2a, i3a, 80, 2, nota1, nota2, Serialprt1)
            ' QUO_CopiaFull uses the same argument order, with 42.
            Case "Impresora Fiscal Sewoo SLK-TS400FP", "Impresora Fiscal Sewoo SLK-T212FP"
                Dim QUO_Ecr As FiscalPrinters_CorpEcrs = New FiscalPrinters_CorpEcrs()
                rst = QUO_Ecr.QUO_CopiaFull(nrft, det_Pago, Obji, SubTotal, MontoApagar, prdes,
                                            Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti,
                                            cii, diri, tili, FechaEmite, FechaVence, vendedor,
                                            cartaAval, cartafecha, ciipaciente, cpaciente, chistoria,
                                            cintervencion, Mipago, mensajeNuevo, PedNum, b1a, b2a, b3a,
                                            bea, i1a, i2a, i3a, 42, 2, nota1, nota2, Serialprt1)

            ' A different class exposes a method with the same name and argument list, also called
            ' with 42.
            Case "Impresora Fiscal Devtech DTP-80I"
                Dim DT_Ecr As FiscalPrinters_IICorpEcrs = New FiscalPrinters_IICorpEcrs()

                rst = DT_Ecr.QUO_CopiaFull(nrft, det_Pago, Obji, SubTotal, MontoApagar, prdes,
                                           Tot_Desc, prRec, Tot_Recargo, Cond_pago, clinti,
                                           cii, diri, tili, FechaEmite, FechaVence, vendedor,
                                           cartaAval, cartafecha, ciipaciente, cpaciente, chistoria,
                                           cintervencion, Mipago, mensajeNuevo, PedNum, b1a, b2a, b3a,
                                           bea, i1a, i2a, i3a, 42, 2, nota1, nota2, Serialprt1)

        End Select
        ' This is the copy routine's result, or False when no Case matched.
        Return rst

    End Function


    ''' <summary>
    ''' Sends a generated sale to the printer named by ModelodeImpresionDoc. It passes five sample
    ''' lines to Set_FacturarPF and, if that succeeds, the same data to Set_NotaCreditoPF. It
    ''' returns True when the first call returns True and False otherwise; the second call's result
    ''' does not change the return value.
    ''' </summary>
    Public Function Set_PrintFiscalTest(ByVal ModelodeImpresionDoc As String) As Boolean

        Dim rst As Boolean = False
        ' This grid is never shown. It only carries the sample lines into both calls.
        Dim dgvData2 As DataGridView = New DataGridView()
        ' Without this, the grid keeps a blank new-row placeholder, so Rows would hold one more
        ' entry than the five lines added below.
        dgvData2.AllowUserToAddRows = False
        ' Must run before the first Rows.Add, because a DataGridView cannot accept rows until it
        ' has columns.
        ELocal_inicia(dgvData2)

        ' Used only to read DevCategoriaMedioPagoSTR(1), the payment category argument for both
        ' calls.
        Dim Prod_listados_sqls As Prod_listados = New Prod_listados()

        Dim cant As Integer
        ' Randomize seeds the generator from the system timer, so repeated tests get different
        ' amounts.
        Randomize()
        ' Rnd returns a value in [0, 1), so 9 * Rnd() + 1 lies in [1, 10) and Int truncates it to
        ' 1 through 9. For example, 0.5 gives 5.5, then 5.
        cant = Int(9 * Rnd() + 1)
        Dim totalPrt As Double
        Dim preciotest As Double

        ' For cant = 3, totalPrt is 21 and each line's gross price is 4. totalPrt is used as the
        ' sale amount and as the single payment.
        totalPrt = 7 * cant
        preciotest = 1 + cant

        If yesIva Then
            ' Turns a tax-inclusive price into a net one by dividing by 1 + rate/100. Val reads
            ' only "." as the decimal mark, so the rate's own separator is removed: rate 16
            ' formats as "16.00" or "16,00", and Val("1.1600") = 1.16; rate 12.5 gives 1.125.
            ' The "00" keeps single digits aligned:
            ' rate 8 gives "08.00" and a divisor of 1.08. This works only while the rate is below
            ' 100. For cant = 3 and rate 16, 4 / 1.16 = 3.448..., which is then passed to
            ' My_Formati with decTot.
            preciotest = My_Formati(preciotest /
                                        Val("1." & Replace(Replace(Format((DevTaxNowValorDbl(0)), "00.00"), ",", ""), ".", "")), decTot, 0)
        End If

        ' Values fill the columns in order, so their positions must match the columns
        ' ELocal_inicia creates. The description joins "Prueba " with the tax name, and the price
        ' appears in the fourth and fifth positions.
        dgvData2.Rows.Add(1, "P1", "Prueba " & DevTaxNameSTR(0), preciotest, preciotest, DevTaxNameSTR(0), DevUniMedidaStr(0), "Sin Garantia", "Dep", "", "", 0, 0, 0, "", 0, 0, 0, 2)

        ' Resets to the gross price before each line. Without the reset, the previous line's net
        ' price would be divided again.
        preciotest = 1 + cant
        If yesIva Then
            preciotest = My_Formati(preciotest /
                                        Val("1." & Replace(Replace(Format((DevTaxNowValorDbl(1)), "00.00"), ",", ""), ".", "")), decTot, 0)
        End If
        ' P2 through P4 repeat the first line's pattern with tax indexes 1, 2 and 3, each divided
        ' by its own rate when yesIva is set.
        dgvData2.Rows.Add(1, "P2", "Prueba " & DevTaxNameSTR(1), preciotest, preciotest, DevTaxNameSTR(1), DevUniMedidaStr(0), "Sin Garantia", "Dep", "", "", 0, 0, 0, "", 0, 0, 0, 2)

        preciotest = 1 + cant
        If yesIva Then
            preciotest = My_Formati(preciotest /
                                        Val("1." & Replace(Replace(Format((DevTaxNowValorDbl(2)), "00.00"), ",", ""), ".", "")), decTot, 0)
        End If
        dgvData2.Rows.Add(1, "P3", "Prueba " & DevTaxNameSTR(2), preciotest, preciotest, DevTaxNameSTR(2), DevUniMedidaStr(0), "Sin Garantia", "Dep", "", "", 0, 0, 0, "", 0, 0, 0, 2)

        preciotest = 1 + cant
        If yesIva Then
            preciotest = My_Formati(preciotest /
                                        Val("1." & Replace(Replace(Format((DevTaxNowValorDbl(3)), "00.00"), ",", ""), ".", "")), decTot, 0)
        End If
        dgvData2.Rows.Add(1, "P4", "Prueba " & DevTaxNameSTR(3), preciotest, preciotest, DevTaxNameSTR(3), DevUniMedidaStr(0), "Sin Garantia", "Dep", "", "", 0, 0, 0, "", 0, 0, 0, 2)

        ' P5 takes its tax name from index 5 and never goes through the yesIva division, so it
        ' always carries the gross price 1 + cant.
        preciotest = 1 + cant
        dgvData2.Rows.Add(1, "P5", "Prueba " & DevTaxNameSTR(5), preciotest, preciotest, DevTaxNameSTR(5), DevUniMedidaStr(0), "Sin Garantia", "Dep", "", "", 0, 0, 0, "", 0, 0, 0, 2)

        ' Dim with upper bound 12 gives 13 elements, 0 to 12. Only element 0 carries an amount,
        ' the whole totalPrt, so the sale is settled by a single payment entry.
        Dim PagosFastPrt(12) As Double
        Dim PagosFastPrtTxt(12) As String
        PagosFastPrt(0) = totalPrt
        PagosFastPrt(1) = 0.0
        PagosFastPrt(2) = 0.0
        PagosFastPrt(3) = 0.0
        PagosFastPrt(4) = 0.0
        PagosFastPrt(5) = 0.0
        PagosFastPrt(6) = 0.0
        PagosFastPrt(7) = 0.0
        PagosFastPrt(8) = 0.0
        PagosFastPrt(9) = 0.0
        PagosFastPrt(10) = 0.0
        PagosFastPrt(11) = 0.0
        PagosFastPrt(12) = 0.0

        ' String array elements start as Nothing, so these assignments make every text entry an
        ' empty string instead. The Double elements were already 0, so the zero assignments above
        ' change no value.
        PagosFastPrtTxt(0) = ""
        PagosFastPrtTxt(1) = ""
        PagosFastPrtTxt(2) = ""
        PagosFastPrtTxt(3) = ""
        PagosFastPrtTxt(4) = ""
        PagosFastPrtTxt(5) = ""
        PagosFastPrtTxt(6) = ""
        PagosFastPrtTxt(7) = ""
        PagosFastPrtTxt(8) = ""
        PagosFastPrtTxt(9) = ""
        PagosFastPrtTxt(10) = ""
        PagosFastPrtTxt(11) = ""
        PagosFastPrtTxt(12) = ""

        ' The main form's LblFecaja text fills both date positions. totalPrt appears both as the
        ' amount and again after the payment arrays. The company fields are turned to text with
        ' ToString before being passed.
        Dim yalims As Boolean = Set_FacturarPF(ModelodeImpresionDoc, Prod_listados_sqls.DevCategoriaMedioPagoSTR(1), dgvData2,
                  totalPrt, 0, 0, 0, 0,
                  True,
                  NombreEmpresa.ToString, RifEmpresa.ToString,
                  DirEmpresa.ToString, TelEmpresa.ToString,
                  Main.LblFecaja.Text, Main.LblFecaja.Text, "Sistemas DordaBex",
                  "Versión 1.1.18", "", "", "", "", "", PagosFastPrt, PagosFastPrtTxt, totalPrt, "", 1, 0)
        ' The credit-note call below is reached only after this first call reports success.
        If yalims Then
            rst = True
            ' Blocks the calling thread for 200 ms before the second document is sent.
            System.Threading.Thread.Sleep(200)
            ' Reuses the same grid, payment arrays and totals as the first call. It adds "1", the
            ' LblFecaja text again and the machine serial as the extra arguments this routine
            ' takes.
            Dim yalims2 As Boolean = Set_NotaCreditoPF(ModelodeImpresionDoc, Prod_listados_sqls.DevCategoriaMedioPagoSTR(1), dgvData2,
                  totalPrt, 0, 0, 0, 0,
                  True,
                  NombreEmpresa.ToString, RifEmpresa.ToString,
                  DirEmpresa.ToString, TelEmpresa.ToString,
                  Main.LblFecaja.Text, Main.LblFecaja.Text, "Sistemas DordaBex",
                  "Versión 1.1.18", "", "", "", "", "", PagosFastPrt, PagosFastPrtTxt, totalPrt, "", 1, "1", Main.LblFecaja.Text, SerialMaquinaN.ToString, 0)
            ' rst is already True on this path, so the method returns True whether or not this
            ' call succeeds.
            If yalims2 Then
                rst = True
            End If
        End If
        ' True if Set_FacturarPF succeeded, otherwise False.
        Return rst


    End Function


End Class
