Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection

Namespace Global.Clinicas.Tests

    ''' <summary>
    ''' Payments: a sale paid in several means and currencies (MediosPagosAdd, PagoNew), the change
    ''' and the balance in favour, the internal incomes of PagoCtrlNew, the old payment screen Pagos
    ''' and the merchant platforms (MchSePotocols) against the gateway stand-in.
    ''' </summary>
    Public Class PagosTests

        ''' <summary>
        ''' Fresh payment data: cash in Bs and in USD (rate 40), a debit card that only takes money
        ''' in, a sale of 100 in ventas and a customer with 50 in favour.
        ''' </summary>
        Private Shared Sub Preparar()
            TestDb.Open()
            ' Clears payments, payment means, customers, sales and the petty cash fund, so each
            ' test starts from empty tables whatever an earlier test left in them.
            TestDb.Exec("DELETE FROM ispagos; DELETE FROM fmediospagos; DELETE FROM clientes; DELETE FROM ventas; DELETE FROM fondocajachican")
            ' Codes 1 to 3 fill the means combo in this order, and Pagar picks by that position: 0
            ' is cash in the local currency, 1 is cash in currency 1 and 2 is the debit card.
            TestDb.Exec("INSERT INTO fmediospagos (mpidcode,mpnombre,mpmoneda,mpcategoria,mpemiteorecibe) VALUES " &
                        "(1,'Efectivo',0,1,0),(2,'Efectivo USD',1,1,0),(3,'Debito',0,2,1)")
            ' The customer's 50 in favour is what the balance test draws on, and what it expects
            ' back after the payment is deleted.
            TestDb.Exec("INSERT INTO clientes (crif,cnombre,ciafavor) VALUES ('V12345678','ANA PEREZ',50)")
            ' Settings on ModMain are shared by every form in the process, so each test sets them
            ' again instead of relying on what a previous test left.
            ModMain.decTot = 2
            ModMain.PvpEnOtraMOneda = True
            ' Clearing each builder before appending keeps the symbols from piling up across
            ' tests. The same symbols appear in the combo items, as in "(Bs)" and "(USD)".
            ModMain.Mone.Length = 0 : ModMain.Mone.Append("Bs")
            ModMain.Monex1.Length = 0 : ModMain.Monex1.Append("USD")
            ' Rate of the second currency: 2 paid in it count as 2 × 40 = 80, the amount the first
            ' test asserts.
            ModMain.Vmonexa1 = 40
            Global.Clinicas.My.MyProject.Forms.Main.LblFecaja.Text = Today.ToShortDateString()
            ' The sale total of 100 matches the Falta the tests pass to Pagar for a whole sale.
            Global.Clinicas.My.MyProject.Forms.ventas.Lbltotalventa.Text = "100"
        End Sub

        ''' <summary>
        ''' Takes one payment of order Pedido with MediosPagosAdd as PagoNew's Button7 does (Accion
        ''' 2 gives change out), picking the means by its position.
        ''' </summary>
        Private Shared Sub Pagar(ByVal Pedido As Integer, ByVal Falta As Double, ByVal Medio As Integer, ByVal Monto As String,
                                 Optional ByVal Accion As Byte = 1, Optional ByVal Saldo As Double = 0)
            ' A new dialog for each payment keeps no state from the previous one, and it is
            ' disposed at the end.
            Dim d As New MediosPagosAdd
            ' Saldo is the balance in favour that this payment may use and Falta is what is still
            ' owed. The two Accion = 2 flags switch on together with the change-out action.
            d.PrepararlosPagos(1, "FCT", Saldo, Pedido, Falta, 0, "", "V12345678", Accion, Accion = 2, Accion = 2, 0, 0, 0, 0, "Venta", 0, False, "CAJERO", "CAJA1", False, False, False)
            ' The dialog is shown before clicking because PerformClick raises Click only when the
            ' button can be selected, and that needs a visible form.
            d.Show()
            d.CmbMedio.SelectedIndex = Medio
            d.TxtMonto.Text = Monto
            d.BtnAgregar.PerformClick()
            d.Dispose()
        End Sub

        ''' <summary>
        ''' Counts the payment rows stored for one order, so a test can check that refused payments
        ''' left nothing behind.
        ''' </summary>
        Private Shared Function Filas(ByVal Pedido As Integer) As Long
            Return CLng(TestDb.Scalar("SELECT count(*) FROM ispagos WHERE sidped=" & Pedido))
        End Function

        <Fact>
        Public Sub UnaVentaSePagaEnDosMonedasYMediosYQuedaExacta()
            Preparar()
            ' A payment's currency counts at its rate whatever the price setting.
            ModMain.PvpEnOtraMOneda = False
            ' 2 in the foreign currency pay 80 of the 100 while the price setting is off.
            Pagar(501, 100, 1, "2")
            ' The debit card covers the remaining 20, so the order ends with two rows in two
            ' means.
            Pagar(501, 20, 2, "20")
            Assert.Equal(80.0, CDbl(TestDb.Scalar("SELECT smontoa FROM ispagos WHERE sidped=501 AND smoneda=1")))
            Assert.Equal(1L, CLng(TestDb.Scalar("SELECT scontar FROM ispagos WHERE sidped=501 AND smoneda=1")))
            Dim p As New PagoNew
            ' The form loads the order named in this tag when it is shown, and DoEvents lets that
            ' load finish before the labels are read.
            p.LblPedidoE.Tag = 501
            p.Show()
            Application.DoEvents()
            Assert.Equal(2, p.DbPagos.RowCount)
            ' 80 + 20 = 100, equal to the sale total, so the status reads exact, and the kind
            ' reads mixed because two means were used.
            Assert.Equal(100.0, CDbl(p.LblPagado.Text))
            Assert.Equal("Pago Exacto", p.Label4.Text)
            Assert.Equal("Mixto", p.lblpgo.Text)
            p.Dispose()
        End Sub

        <Fact>
        Public Sub UnClienteNuevoDeLaVentaQuedaGuardadoConSuCompra()
            Preparar()
            ' Removing the RIF first lets the test check that BuscaroCrearCustomer creates the
            ' customer rather than finding an old one.
            TestDb.Exec("DELETE FROM clientes WHERE crif='V11222333'")
            Dim p As New PagoNew
            p.LblNcliente.Text = "Luis Mora" : p.TxtDirv.Text = "Av. 1" : p.TxtTelV.Text = "0414" : p.LblEmail.Text = "luis@correo.ve"
            ' This final amount is what gets stored as the new customer's purchases.
            p.LblFinal.Text = "63"
            ' The RIF is given with a dash and dots, but the row is looked up without them. So the
            ' method stores the plain form, and the name in capitals.
            Assert.True(p.BuscaroCrearCustomer("V-11.222.333"))
            Assert.Equal("LUIS MORA", CStr(TestDb.Scalar("SELECT cnombre FROM clientes WHERE crif='V11222333'")))
            Assert.Equal(63.0, CDbl(TestDb.Scalar("SELECT ccompras FROM clientes WHERE crif='V11222333'")))
            p.Dispose()
        End Sub

        <Fact>
        Public Sub SoloElEfectivoPasaDeLoQueFaltaYElVueltoNoPasaDeLoQueSeDebe()
            Preparar()
            Using m As New Dialogos
                ' The debit card may not go over the 100 owed: 150 is refused with a "Monto
                ' superior" dialog and nothing is stored.
                Pagar(502, 100, 2, "150")
                ' Cash may go over what is owed: 120 against 100 is stored and leaves 20 as
                ' change.
                Pagar(502, 100, 0, "120")
                ' Change out (Accion 2) of 30 is more than the 20 owed back, so it is refused as
                ' well and gives the second "Monto superior".
                Pagar(502, 20, 0, "30", 2)
                Assert.Equal({"Monto superior", "Monto superior"}, m.Titulos.ToArray())
            End Using
            ' Only the cash of 120 was stored.
            Assert.Equal(1L, Filas(502))
            Dim p As New PagoNew
            p.LblPedidoE.Tag = 502
            p.Show()
            Application.DoEvents()
            Assert.Equal("Vuelto o Cambio", p.Label4.Text)
            ' LblFalta shows the 20 of change still to give (120 − 100), and the change button is
            ' enabled for it.
            Assert.Equal(20.0, CDbl(p.LblFalta.Text))
            Assert.True(p.BtnVuelto.Enabled)
            p.Dispose()
            ' Giving exactly the 20 out is accepted.
            Pagar(502, 20, 0, "20", 2)
            ' Rows marked sdebehaber count as money going out, so 120 − 20 = 100, the sale total.
            Assert.Equal(100.0, CDbl(TestDb.Scalar("SELECT sum(if(sdebehaber,-smontoa,smontoa)) FROM ispagos WHERE sidped=502")))
        End Sub

        <Fact>
        Public Sub ElSaldoAFavorSeDescuentaAlPagarYVuelveAlBorrarElPago()
            Preparar()
            Using m As New Dialogos
                ' With 50 in favour passed as Saldo, paying 30 draws on the balance, which drops
                ' to 50 − 30 = 20.
                Pagar(503, 100, 0, "30", 1, 50)
                Assert.Equal(20.0, CDbl(TestDb.Scalar("SELECT ciafavor FROM clientes WHERE crif='V12345678'")))
                ' Only 20 is left but 25 is asked for, so the payment is refused with "Saldo
                ' insuficiente" and no row is added.
                Pagar(503, 70, 0, "25", 1, 20)
                Assert.Equal({"Saldo insuficiente"}, m.Titulos.ToArray())
            End Using
            ' The balance payment is stored with the detail SALDOFAVC, and its id is taken so it
            ' can be deleted.
            Dim id As Integer = CInt(TestDb.Scalar("SELECT sidpayme FROM ispagos WHERE sidped=503 AND sdetb='SALDOFAVC'"))
            ' Deleting the payment gives the 30 back to the customer's balance and leaves the
            ' order with no rows.
            Assert.True(ModMain.Inst_Borrar_Pago(id, 0))
            Assert.Equal(50.0, CDbl(TestDb.Scalar("SELECT ciafavor FROM clientes WHERE crif='V12345678'")))
            Assert.Equal(0L, Filas(503))
        End Sub

        <Fact>
        Public Sub UnIngresoDeCajaChicaSeRegistraConSusPagosYLosCierra()
            Preparar()
            ' The callback answers each form opened during the call. It returns True for the two
            ' forms it handles and False for any other.
            Using m As New Dialogos(Accion:=Function(f)
                                                If TypeOf f Is MediosPagosAdd Then
                                                    Dim d = CType(f, MediosPagosAdd)
                                                    ' The income is paid with one cash entry of 35, its
                                                    ' whole amount.
                                                    d.CmbMedio.SelectedIndex = 0 : d.TxtMonto.Text = "35" : d.BtnAgregar.PerformClick()
                                                    Return True
                                                ElseIf TypeOf f Is PagoCtrlNew Then
                                                    Dim c = CType(f, PagoCtrlNew)
                                                    ' On the control form, Button7 is clicked before
                                                    ' Button1, in this order.
                                                    c.Button7.PerformClick()
                                                    c.Button1.PerformClick()
                                                    Return True
                                                End If
                                                Return False
                                            End Function)
                ' Registers an income of 35 to the petty cash fund, which opens the payment forms
                ' the callback answers.
                ModMain.PrepararDocsIngresosNew(5, 1, 35, "Aumento de fondo", "Fondo", "0", Today.ToShortDateString(), 0, 0, 0, 0, 0, False, 0, "", 0, "CAJERO", "CAJA1", 40, False)
            End Using
            ' The default instance of MediosPagosAdd used during the flow is disposed so it does
            ' not carry over to later tests.
            Global.Clinicas.My.MyProject.Forms.MediosPagosAdd.Dispose()
            ' Preparar emptied ispagos, so the first row belongs to this income, and its order id
            ' is the control document.
            Dim ctrl As Integer = CInt(TestDb.Scalar("SELECT sidped FROM ispagos LIMIT 1"))
            ' The income is kept as an ADM document in ventas with its total of 35.
            Assert.Equal(35.0, CDbl(TestDb.Scalar("SELECT ftotal FROM ventas WHERE ftipo='ADM' AND fpedid=" & ctrl)))
            ' Its single payment has status 1 once the control form has run.
            Assert.Equal(1L, CLng(TestDb.Scalar("SELECT count(*) FROM ispagos WHERE sstatuspayme=1 AND sidped=" & ctrl)))
            ' The fund's cash grows by the 35.
            Assert.Equal(35.0, CDbl(TestDb.Scalar("SELECT vcash1 FROM fondocajachican")))
        End Sub

        <Fact>
        Public Sub LoQueSaleCuentaEnNegativoYSoloSeMarcanLosPagosDelDocumento()
            Preparar()
            ' Order 7, kind 4: 50 coming in.
            ModMain.Inst_Pago(7, 4, 1, 1, "Efectivo", 0, 50, 50, 0, "", "", False, 0, 0, False, "CAJERO", "CAJA1")
            ' The True flag makes this 20 count as going out, so the pending total is 50 − 20 =
            ' 30.
            ModMain.Inst_Pago(7, 4, 1, 1, "Efectivo", 0, 20, 20, 0, "", "", True, 0, 0, False, "CAJERO", "CAJA1")
            ' A payment of 5 on order 8 checks that marking order 7 leaves other orders alone.
            ModMain.Inst_Pago(8, 4, 1, 1, "Efectivo", 0, 5, 5, 0, "", "", False, 0, 0, False, "CAJERO", "CAJA1")
            Assert.Equal(30.0, ModMain.TotalPagosPendientes(7, 4))
            ' Marking the order's payments with today's date brings its pending total to zero.
            Assert.True(ModMain.Inst_Marcar_PagosPorPedidos(7, Today.ToShortDateString(), True, 4))
            Assert.Equal(0.0, ModMain.TotalPagosPendientes(7, 4))
            Assert.Equal(5.0, ModMain.TotalPagosPendientes(8, 4))
        End Sub

        <Fact>
        Public Sub LaPantallaPagosSumaEfectivoYTarjetaYMuestraLoQueFalta()
            Preparar()
            ' Each means dialog gets an amount and the reference R77 before it is accepted: 60
            ' when it is checkpaid and 40 for any other.
            Using m As New Dialogos(Accion:=Function(f)
                                                Dim d = TryCast(f, PagoMedioDialogo)
                                                If d Is Nothing Then Return False
                                                d.TxtMonto.Text = If(TypeOf d Is checkpaid, "60", "40")
                                                d.TxtReferencia.Text = "R77"
                                                d.BtnAceptar.PerformClick()
                                                Return True
                                            End Function)
                ' The default instance of Pagos is used.
                Dim p = Global.Clinicas.My.MyProject.Forms.Pagos
                p.Show()
                Application.DoEvents()
                ' Multiple means must be chosen so the second means adds to the first.
                p.rbmultiple.Checked = True
                ' Cash of 60 against the sale of 100 leaves a shortfall, shown with "Falta".
                p.btncash.PerformClick()
                Assert.Equal(60.0, CDbl(p.lblpagado.Text))
                Assert.StartsWith("Falta", p.lbldetcambio.Text)
                p.btndebit.PerformClick()
                ' The debit detail holds the amount as My_Formati formats it, the reference R77
                ' and the status, separated by asterisks, with a bar closing the entry.
                Assert.Equal("1*" & ModMain.My_Formati(40, 2) & "*R77*Aprobado*|", p.lbldet_tdebit.Text)
                ' 60 + 40 = 100, so no change is due.
                Assert.Equal(100.0, CDbl(p.lblpagado.Text))
                Assert.StartsWith("Sin Cambio", p.lbldetcambio.Text)
                p.Dispose()
                ' The default instances used by the two means dialogs are disposed so later tests
                ' open fresh ones.
                Global.Clinicas.My.MyProject.Forms.checkpaid.Dispose()
                Global.Clinicas.My.MyProject.Forms.Tpay_CardsAll.Dispose()
            End Using
        End Sub

        ''' <summary>The gateway stand-in on a free port of this machine, named in the merchant settings.</summary>
        Private Shared Function Pasarela() As MerchantService
            ' Port 0 lets the system pick a free port on the loopback address.
            Dim l As New TcpListener(IPAddress.Loopback, 0)
            l.Start()
            Dim puerto As Integer = CType(l.LocalEndpoint, IPEndPoint).Port
            ' The listener is stopped only to free the port it found, so the gateway service can
            ' take it.
            l.Stop()
            ' A unique folder per call keeps the gateway settings of different tests apart.
            Dim carpeta As String = Path.Combine(Path.GetTempPath(), "merch" & Guid.NewGuid().ToString("N")) & Path.DirectorySeparatorChar
            Directory.CreateDirectory(carpeta)
            ' RutaLocal is reset to the new folder before the settings are saved below.
            ModMain.RutaLocal.Length = 0 : ModMain.RutaLocal.Append(carpeta)
            Dim s As New MerchantService("http://localhost:" & puerto & "/")
            s.Iniciar()
            ' The settings are a bar-separated list whose last field is the gateway's URL. The
            ' save must succeed, or the tests cannot reach the gateway.
            Assert.True(New Merchan_coincoinx().CierraConfVpos("K1|P1|04140000000|http://localhost:" & puerto & "/"))
            ' The running service is returned so the test can stop it.
            Return s
        End Function

        <Fact>
        Public Sub LaConsolaMerchantHaceElPrecierreDelLote()
            Preparar()
            Dim s = Pasarela()
            Dim f As New MerchantOtp
            f.Show()
            f.CmbPasarella.SelectedItem = "Megasoft"
            ' NroPosPlat is private, so reflection sets it to 2 on this instance before the form
            ' arranges its controls.
            GetType(MerchantOtp).GetField("NroPosPlat", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(f, CByte(2))
            ' Arranging the form for the chosen gateway enables the action group, which the next
            ' assertion checks.
            f.OrdenarAqui()
            Assert.True(f.grpacciones.Enabled)
            f.cmbop.SelectedItem = "Precierre de Lote"
            ' Loads the parameters of the chosen operation before it runs.
            f.DevolverParametrodeFunciones()
            Using m As New Dialogos
                ' Runs inside Dialogos so any message the execution shows is answered.
                f.tlexecute.PerformClick()
            End Using
            Assert.Equal("Satisfactoria", f.Label4.Text)
            ' The answer text begins with a "Resultado" header line. Once that is removed, it
            ' starts with the gateway's 200 code.
            Assert.StartsWith("200", f.txtanswer.Text.Replace("Resultado" & vbNewLine, ""))
            ' With the gateway stopped, its check says so and locks the actions.
            s.Detener()
            Using m As New Dialogos
                ' With the service stopped, the connection check fails.
                f.tlcheck.PerformClick()
                Assert.Equal({"Error de comunicación"}, m.Titulos.ToArray())
            End Using
            ' The failed check leaves the actions disabled.
            Assert.False(f.grpacciones.Enabled)
            f.Dispose()
        End Sub

        <Fact>
        Public Sub UnaCompraConTarjetaSeApruebaYSoloSeAnulaConSuReferencia()
            Preparar()
            Dim s = Pasarela()
            Dim plataforma As New MchSePotocols
            Dim respuesta As String
            Using m As New Dialogos(Accion:=Function(f)
                                                ' Whenever the card data dialog opens, its process
                                                ' button is clicked so the purchase goes on without
                                                ' input.
                                                If TypeOf f Is Tpay_GetDatosCard Then CType(f, Tpay_GetDatosCard).BtnProcesar.PerformClick() : Return True
                                                Return False
                                            End Function)
                ' A card purchase of 25 for the customer. The answer is a bar-separated string
                ' whose first field is a code.
                respuesta = plataforma.Compra_TarjetasN(1, 25, "V12345678", 0, "P1", "CAJERO", 0)
                Dim campos() As String = Split(respuesta, "|")
                ' Code 201 marks the purchase approved.
                Assert.Equal("201", campos(0))
                ' Voiding with a reference the gateway never gave returns code 199.
                Assert.Equal("199", plataforma.Anulacion_CompraN(1, "999999", 25, "", 0).Split("|"c)(0))
                ' Field 4 of the purchase answer is its reference, and voiding with it returns
                ' 201.
                Assert.Equal("201", plataforma.Anulacion_CompraN(1, campos(4), 25, "", 0).Split("|"c)(0))
                ' Across the three calls, the only title recorded is "Error de Validación ",
                ' trailing space included.
                Assert.Equal({"Error de Validación "}, m.Titulos.ToArray())
            End Using
            ' With 0 as first argument and a short RIF, the purchase answers 199.
            Assert.StartsWith("199", plataforma.Compra_TarjetasN(0, 25, "V1", 0, "P1", "CAJERO", 0))
            Global.Clinicas.My.MyProject.Forms.Tpay_GetDatosCard.Dispose()
            s.Detener()
        End Sub

        ''' <summary>Fills the fields of the payment means editor and saves.</summary>
        Private Shared Function Medio(c As ConfMediosPagos, Nombre As String, Moneda As Integer, Categoria As Integer, Uso As Integer) As List(Of String)
            ' Fills name, currency, category and use by index. An index of -1 leaves the category
            ' unselected.
            c.txtnombre.Text = Nombre : c.cmbmoneda.SelectedIndex = Moneda : c.cmbcategoria.SelectedIndex = Categoria : c.cmbuso.SelectedIndex = Uso
            Using d As New Dialogos
                ' The titles of the dialogs the save shows are returned so callers can check
                ' refusals.
                c.btnguardar.PerformClick()
                Return d.Titulos
            End Using
        End Function

        ' What went wrong while the grid of Bancos took the double click that picks an account.
        Private Shared FalloAlElegir As Exception

        ''' <summary>Picks the first account in Bancos as the user does, with a double click on the list.</summary>
        Private Shared Function ElegirCuenta(f As Form) As Boolean
            ' Forms other than Bancos are left to Dialogos by returning False.
            Dim b = TryCast(f, Bancos)
            If b Is Nothing Then Return False
            Try
                ' OnDoubleClick is protected, so it is called by reflection on the grid with a
                ' left-button double click at point (5, 30).
                GetType(DataGridView).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(b.db1, {New MouseEventArgs(MouseButtons.Left, 2, 5, 30, 0)})
            Catch ex As Exception
                ' Invoke wraps whatever the handler threw in a TargetInvocationException. The
                ' inner exception is kept so the test can require it to be Nothing.
                FalloAlElegir = ex.InnerException
            End Try
            ' True is returned even after a failure, so the form counts as handled and the failure
            ' is checked only through FalloAlElegir.
            Return True
        End Function

        <Fact>
        Public Sub DosMediosCreadosEnLaConfiguracionSeOfrecenAlCobrar()
            Preparar()
            ' Means and banks are emptied and one bank with id 7 is added, so the account picked
            ' later can only be this one.
            TestDb.Exec("DELETE FROM fmediospagos; DELETE FROM banco; INSERT INTO banco (bid,bcuenta,bbanco) VALUES (7,'0102','BANCO UNO')")
            Dim c = Global.Clinicas.My.MyProject.Forms.ConfMediosPagos
            c.Show()
            Application.DoEvents()
            ' With no means stored the next code offered is 1, and after one save it becomes 2.
            Assert.Equal(1D, c.nucodigo.Value)
            Medio(c, "Efectivo Bs", 0, 1, 0)
            Assert.Equal(2D, c.nucodigo.Value)
            Using d As New Dialogos(Accion:=AddressOf ElegirCuenta)
                ' btnbanco opens Bancos, and ElegirCuenta answers it by picking the only account.
                c.btnbanco.PerformClick()
            End Using
            Assert.Equal("7", c.lblidbanco.Text)
            Assert.Null(FalloAlElegir)
            ' The second means uses currency 1, category index 4 and use 1, and is tied to bank 7
            ' chosen above.
            Medio(c, "Zelle", 1, 4, 1)
            c.Close()
            ' The saved row keeps code 2, the three indexes and the bank id, joined with bars so
            ' one comparison checks them all.
            Assert.Equal("2|Zelle|1|4|1|7", TestDb.Scalar("SELECT concat_ws('|',mpidcode,mpnombre,mpmoneda,mpcategoria,mpemiteorecibe,mpidbanco) FROM fmediospagos WHERE mpidcode=2"))
            Dim p As New MediosPagosAdd
            p.PrepararlosPagos(1, "FCT", 0, 601, 100, 0, "", "V12345678", 1, False, False, 0, 0, 0, 0, "Venta", 0, False, "CAJERO", "CAJA1", False, False, False)
            ' Each means is offered with its currency's symbol: Mone for currency 0 and Monex1 for
            ' currency 1, as Preparar set them.
            Assert.Equal({"Efectivo Bs (Bs)", "Zelle (USD)"}, p.CmbMedio.Items.Cast(Of String)())
            p.Dispose()
        End Sub

        <Fact>
        Public Sub UnMedioSinCategoriaNoSeGuardaYSuCodigoSeEditaSinRepetirse()
            Preparar()
            Dim c As New ConfMediosPagos
            c.Show()
            ' Preparar stored codes 1 to 3, so the editor offers 4.
            Assert.Equal(4D, c.nucodigo.Value)
            ' Without a category, the save shows only a "Medios de Pago" dialog and stores
            ' nothing.
            Assert.Equal({"Medios de Pago"}, Medio(c, "Cheque", 0, -1, 0))
            ' The code is set by hand to one already in use.
            c.nucodigo.Value = 3
            ' Saving under an existing code replaces that means instead of adding one: the count
            ' stays 3 and code 3 takes the new name.
            Medio(c, "Debito Banco", 0, 2, 1)
            Assert.Equal(3L, CLng(TestDb.Scalar("SELECT count(*) FROM fmediospagos")))
            Assert.Equal("Debito Banco", TestDb.Scalar("SELECT mpnombre FROM fmediospagos WHERE mpidcode=3"))
            c.Close()
        End Sub
    End Class
End Namespace
