' Handles the payment methods of a sale on the payment form. It checks whether another payment may
' be added, opens the credit, payment, change and balance-in-favor dialogs, deletes rows from the
' DbPagos grid, groups the grid into per-category amount arrays for invoicing, and computes the 3%
' IGTF surcharge. State is shared through labels (LblPagado, LblFinal, LblFalta, LblPedidoE.Tag),
' the credit flag deContadoOaCRedito and the selected row index slrow. After each dialog closes,
' the handlers reload the grid with CargarPagosMaked and then call SumaPagos, so the totals match
' what is stored. The search mode (RIF or membership) is saved to and read back from a small local
' text file.
Imports System.IO
Partial Public Class PagoNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Gate used before adding any payment: it fails when the sale is already on credit or when the
    ''' paid amount has reached the final amount. For example, paid 100 against a final of 100 is
    ''' refused. Both labels are parsed with CDbl, so non-numeric label text throws instead of
    ''' returning False.
    ''' </summary>
    Public Function ValidarMetodos() As Boolean
        If deContadoOaCRedito Then
            MsgBox("¡Ya hay un pago registrado a Crédito, no se puede incluir ningun otro medio de pago!", MsgBoxStyle.Exclamation, "Pago registrado a crédito")
            Return False
        End If
        If CDbl(LblPagado.Text) >= CDbl(LblFinal.Text) Then
            MsgBox("¡Ya esta pagado en su totalidad!", MsgBoxStyle.Exclamation, "Ya se completó el pago")
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Credit sale. It needs an empty payment grid and a selected client, and it checks the
    ''' client's credit limit when limits are enforced. It then opens SellToCredit with the client's
    ''' credit days.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        If ValidarMetodos() = False Then
            Exit Sub
        End If

        ' Credit cannot be mixed with other methods, so any existing row blocks it.
        If DbPagos.RowCount > 0 Then
            MsgBox("¡Ya está registrado un pago distinto a Crédito!", MsgBoxStyle.Exclamation, "No aplicia el medio de pago")
            Exit Sub
        End If
        CerrarTeclado()
        If Val(lblidcl.Text) = 0 Then
            MsgBox("¡Debe existir un cliente con un limite de credito asignado!", MsgBoxStyle.Exclamation, "Clientes")
            Exit Sub
        Else
            ' The limit is compared only when IlimiteCredit is positive; otherwise the credit
            ' dialog opens without a limit check.
            If IlimiteCredit > 0 Then
                Dim LimiteCred As Double = 0
                ' A non-numeric limit stays 0, so any positive total is rejected. For example, a
                ' limit of 500 against a total of 600 stops here.
                If IsNumeric(lbllimite.Text) Then
                    LimiteCred = CDbl(lbllimite.Text)
                End If

                If LimiteCred < CDbl(LblFinal.Text) Then
                    MsgBox("¡El total supera el limite de credito!", MsgBoxStyle.Exclamation, "Clientes")
                    Exit Sub
                End If
            End If
            ' Val returns 0 when the days label holds no number.
            SellToCredit.Nu1.Value = Val(LblDaysCredit.Text)
            SellToCredit.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' Regular payment. It passes the client's available balance, the order number and the amount
    ''' still owed to the payment dialog.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click

        If ValidarMetodos() = False Then
            Exit Sub
        End If

        Dim Concepto As String = ("Venta pedido " & Val(LblPedidoE.Tag) & " Cliente: " & TxtRif.Text & " " & LblNcliente.Text)
        MediosPagosAdd.PrepararlosPagos(1, "FCT", CDbl(lblSaldoDispo.Text), Val(LblPedidoE.Tag), CDbl(LblFalta.Text), 0, LblEmail.Text, TxtRif.Text, 1, False, False, 0, 0, 0, 0, Concepto, 0, False, OperadorDiariodeTurno, EstacionDiarioTurno, False, False, False)
        MediosPagosAdd.ShowDialog()
        ' The grid is reloaded from storage only while the sale is not flagged as credit.
        If deContadoOaCRedito = False Then
            CargarPagosMaked(Val(LblPedidoE.Tag), 0)
        End If
        ' When the client had a positive available balance, the client record is reloaded so the
        ' shown balance follows any use of it in the dialog.
        If CDbl(lblSaldoDispo.Text) > 0 And Val(lblidcl.Text) > 0 Then
            LocalCliente(Val(lblidcl.Text), 0)
        End If
        SumaPagos()
    End Sub
    ''' <summary>
    ''' Remembers the grid's current row in slrow, which Btndeletepay_Click later uses, and enables
    ''' deletion.
    ''' </summary>
    Sub Selecc()
        If DbPagos.Rows.Count = 0 Then Exit Sub
        slrow = DbPagos.CurrentRow.Index
        Btndeletepay.Enabled = True
    End Sub
    Private Sub DbPagos_KeyUp(sender As Object, e As KeyEventArgs) Handles DbPagos.KeyUp
        Selecc()
    End Sub

    Private Sub DbPagos_Click(sender As Object, e As EventArgs) Handles DbPagos.Click
        Selecc()
    End Sub
    ''' <summary>
    ''' The button is disabled first, so a row must be selected again before the next deletion.
    ''' Column 23 marks certified payments, which cannot be removed.
    ''' </summary>
    Private Sub Btndeletepay_Click(sender As Object, e As EventArgs) Handles Btndeletepay.Click
        Btndeletepay.Enabled = False
        If DbPagos.Rows.Count = 0 Then Exit Sub
        If DbPagos.Item(23, slrow).Value Then
            MsgBox("¡No se puede eliminar un pago Certificado!", MsgBoxStyle.Exclamation, "Error al eliminar medio de pago certificado")
            Exit Sub
        End If
        CerrarTeclado()
        Dim resp5 As Byte = MsgBox("¿Desea eliminar el Pago " & DbPagos.Item(1, slrow).Value & "?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Eliminar pago seleccionado")
        ' MsgBox returns 7 when the user answers No.
        If resp5 = 7 Then Exit Sub
        Dim Segun As Byte = Esther.DevCategoriaMedioPagoBYTE(DbPagos.Item(9, slrow).Value)

        ' Category 5 with stored id 0 and symbol "1083" is the row that
        ' CargarLineadeSaldoaFavor_PagoFalso builds. It exists only in the grid, so it is removed
        ' there and its source line is cleared, with no database call.
        If Segun = 5 And Val(DbPagos.Item(7, slrow).Value) = 0 And DbPagos.Item(5, slrow).Value = "1083" Then
            LblLineaSaldoaFavor.Text = ""
            DbPagos.Rows.RemoveAt(slrow)
        Else
            ' Stored payments are deleted by the ids in columns 7 and 24. The bank posting below
            ' runs only when that deletion reports success.
            Dim ResE As Boolean = Inst_Borrar_Pago(Val(DbPagos.Item(7, slrow).Value), Val(DbPagos.Item(24, slrow).Value))
            If ResE Then

                'SI EXISTE EN CUENTA BANCO ENTONCES QUITAs

                If Val(DbPagos.Item(13, slrow).Value) > 0 Then
                    ' Column 13 holds a bank account id. The reversal line's direction is the
                    ' opposite of column 14's flag, and its text is "Anulación" plus the payment
                    ' reference.
                    Dim GoRev1 As Boolean = True
                    If DbPagos.Item(14, slrow).Value Then GoRev1 = False
                    Set_Bancos_FeedLine(Val(DbPagos.Item(13, slrow).Value), GoRev1, DbPagos.Item(3, slrow).Value, DbPagos.Item(17, slrow).Value, DbPagos.Item(5, slrow).Value, "Anulación " & DbPagos.Item(20, slrow).Value, True, Val(DbPagos.Item(7, slrow).Value), "")
                End If
            Else
                MsgBox("¡No se pudo eliminar el medio de pago seleccionado!", MsgBoxStyle.Exclamation, "Error al eliminar el medio de pago")
            End If
        End If
        ' Reload and re-sum run on every path, including a failed deletion, so the grid matches
        ' what is stored.
        CargarPagosMaked(Val(LblPedidoE.Tag), 0)
        SumaPagos()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        SumaPagos()
    End Sub
    ''' <summary>
    ''' Gives change to the customer. It runs only when payments exceed the final amount and the
    ''' sale is not on credit. When KeyVueltoCambio is set, Seguro must grant authorization by
    ''' setting HrespA.
    ''' </summary>
    Private Sub BtnVuelto_Click(sender As Object, e As EventArgs) Handles BtnVuelto.Click
        SumaPagos()
        If CDbl(LblPagado.Text) <= CDbl(LblFinal.Text) Then Exit Sub
        If deContadoOaCRedito = True Then Exit Sub
        If KeyVueltoCambio = True Then
            HrespA = False
            Seguro(120, "Vuelto o Cambio Cliente")
            If HrespA = False Then Exit Sub
        End If
        TrazasLogs("Implementando Cambio o vuelto|Pedido: " & LblPedidoE.Tag & "|Inicia proceso de Cambio o vuelto x " & LblCambioEDIV.Text)

        Dim Concepto As String = ("Cambio Vuelto " & Val(LblPedidoE.Tag) & " Cliente: " & TxtRif.Text & " " & LblNcliente.Text)

        Dim LocApSobreGiro As Boolean = False
        ' Overdraft is allowed in the dialog only when a positive maximum is configured.
        If SobreGiroMax > 0 Then LocApSobreGiro = True

        ' Compared with Button7_Click, this passes 0 as the available balance and 2, True, True in
        ' place of 1, False, False.
        MediosPagosAdd.PrepararlosPagos(1, "FCT", 0, Val(LblPedidoE.Tag), CDbl(LblFalta.Text), 0, LblEmail.Text, TxtRif.Text, 2, True, True, 0, 0, 0, 0, Concepto, 0, False, OperadorDiariodeTurno, EstacionDiarioTurno, LocApSobreGiro, False, False)
        MediosPagosAdd.ShowDialog()
        CargarPagosMaked(Val(LblPedidoE.Tag), 0)
        SumaPagos()
    End Sub
    Private Sub BtnBuscarCustomer_Click(sender As Object, e As EventArgs) Handles BtnBuscarCustomer.Click
        SeleccionarClienteToolStripMenuItem.PerformClick()
    End Sub
    ''' <summary>
    ''' Turns the grid into invoice totals. Each amount is added into ElValorMontosDBL at a slot
    ''' chosen by the payment category and currency. The slot's text in ElValorPagoDetallesSTR is
    ''' overwritten by the last row that lands there.
    ''' </summary>
    Friend Sub EsquemadePagoFacturar()
        Dim ix, ir As Integer
        ' Both arrays are cleared over the length of ElValorMontosDBL. Slots up to index 11 are
        ' written, so both arrays must have at least that many entries.
        For ix = 0 To ElValorMontosDBL.Length - 1
            ElValorMontosDBL(ix) = 0
            ElValorPagoDetallesSTR(ix) = ""
        Next
        For ir = 0 To DbPagos.RowCount - 1
            Dim Segun As Byte = Esther.DevCategoriaMedioPagoBYTE(DbPagos.Item(9, ir).Value)

            Dim UnValor As Double = 0
            Dim Detalle As String = DbPagos.Item(1, ir).Value
            Dim ElSimbolo As String = DbPagos.Item(5, ir).Value
            Dim MsgRefx As String = DbPagos.Item(20, ir).Value
            Dim LaMonedaP As String = DbPagos.Item(2, ir).Value
            ' Non-numeric amount text counts as 0.
            If IsNumeric(DbPagos.Item(4, ir).Value) Then UnValor = DbPagos.Item(4, ir).Value
            ' The reference is shortened by removing the payment name from it, and a leading space
            ' is added for joining.
            If MsgRefx <> "" Then
                MsgRefx = " " & MsgRefx.Replace(Detalle, "")
            End If
            Dim EsdinE As Boolean = True
            ' Negative amounts are left out of every slot.
            If UnValor < 0 Then EsdinE = False
            If EsdinE Then
                Select Case Segun
                    ' Category 1 in the local currency goes to slot 0 with no detail text; in any
                    ' other currency it goes to slot 4. For example, rows of 50 and 30 in category
                    ' 2 give slot 1 = 80, with the second row's detail.
                    Case 1
                        If LaMonedaP = Mone.ToString Then
                            ElValorMontosDBL(0) += UnValor
                        Else
                            ElValorMontosDBL(4) += UnValor
                            ElValorPagoDetallesSTR(4) = Detalle & " " & ElSimbolo & MsgRefx
                        End If
                    Case 2
                        ElValorMontosDBL(1) += UnValor
                        ElValorPagoDetallesSTR(1) = Detalle & " " & ElSimbolo & MsgRefx
                    Case 3
                        ElValorMontosDBL(2) += UnValor
                        ElValorPagoDetallesSTR(2) = Detalle & " " & ElSimbolo & MsgRefx
                    Case 4
                        If LaMonedaP = Mone.ToString Then
                            ElValorMontosDBL(3) += UnValor
                            ElValorPagoDetallesSTR(3) = Detalle & " " & ElSimbolo & MsgRefx
                        Else
                            ' Foreign-currency rows of categories 4 and 9 share slot 10, so their
                            ' amounts add together and the detail comes from the later row.
                            ElValorMontosDBL(10) += UnValor
                            ElValorPagoDetallesSTR(10) = Detalle & " " & ElSimbolo & MsgRefx
                        End If
                    Case 5
                        ElValorMontosDBL(6) += UnValor
                        ElValorPagoDetallesSTR(6) = Detalle & " " & ElSimbolo & MsgRefx
                    Case 6
                        ElValorMontosDBL(11) += UnValor
                        ElValorPagoDetallesSTR(11) = Detalle & " " & ElSimbolo & MsgRefx
                    Case 7
                        ElValorMontosDBL(7) += UnValor
                        ElValorPagoDetallesSTR(7) = Detalle & " " & ElSimbolo & MsgRefx
                    Case 8
                        ElValorMontosDBL(9) += UnValor
                        ElValorPagoDetallesSTR(9) = Detalle & " " & ElSimbolo & MsgRefx
                    Case 9
                        If LaMonedaP = Mone.ToString Then
                            ElValorMontosDBL(5) += UnValor
                            ElValorPagoDetallesSTR(5) = Detalle & " " & ElSimbolo & MsgRefx
                        Else
                            ElValorMontosDBL(10) += UnValor
                            ElValorPagoDetallesSTR(10) = Detalle & " " & ElSimbolo & MsgRefx
                        End If
                    Case Else
                        'nada debe pasar aqui, solo por vivencia
                        If LaMonedaP = Mone.ToString Then
                            ElValorMontosDBL(0) += UnValor
                        Else
                            ElValorMontosDBL(4) += UnValor
                            ElValorPagoDetallesSTR(4) = Detalle & " " & ElSimbolo & MsgRefx
                        End If
                End Select
            End If
        Next
    End Sub
    ''' <summary>
    ''' In robot mode (ModoRobot = 1), the form runs a whole sale unattended. It selects a client,
    ''' fills in a test client when none was chosen, registers a payment, reloads and re-sums, then
    ''' clicks Button1.
    ''' </summary>
    Private Sub PagoNew_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        TxtSearch.Focus()
        If ModoRobot = 1 Then
            SeleccionarClienteToolStripMenuItem.PerformClick()
            If TxtRif.Text = "" Then
                TxtRif.Text = "1"
                LblNcliente.Text = "Cliente de Prueba ROBOT"
                TxtDirv.Text = "Dirección de Prueba"
                TxtTelV.Text = "0"
            End If
            Button7.PerformClick()
            CargarPagosMaked(Val(LblPedidoE.Tag), 0)
            SumaPagos()
            Me.Refresh()
            Button1.PerformClick()
            Me.Refresh()
        End If
    End Sub

    ''' <summary>
    ''' Locking makes the search box read-only and copies this form's client into ventas. Unlocking
    ''' only releases the flag and the box.
    ''' </summary>
    Public Sub BloquearAlCambiarClienteAqui(nlock As Boolean)
        If nlock = True Then
            BloqueoClienteCambiar = True
            TxtSearch.ReadOnly = True
            ClonarCliente()
        Else
            BloqueoClienteCambiar = False
            TxtSearch.ReadOnly = False
        End If
    End Sub
    Public Sub ClonarCliente()
        ' The id always follows the payment screen's client. The rest is copied only when the RIF
        ' differs; with the same RIF, the name, address and phone in ventas are left as they are.
        ventas.lblidcl.Text = Val(lblidcl.Text)
        If ventas.TxtRif.Text = TxtRif.Text Then
        Else
            ventas.TxtRif.Text = TxtRif.Text
            ventas.LblNcliente.Text = LblNcliente.Text
            ventas.TxtDirv.Text = TxtDirv.Text
            ventas.TxtTelV.Text = TxtTelV.Text
        End If
    End Sub
    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        KeyboardNew.PrepararKeyBoard(False, Me.Text)
        KeyboardNew.Show()
    End Sub
    Private Sub BtnAfavorCliente_Click(sender As Object, e As EventArgs) Handles BtnAfavorCliente.Click
        SumaPagos()
        If Val(lblidcl.Text) = 0 Then Exit Sub
        If CDbl(LblPagado.Text) <= CDbl(LblFinal.Text) Then Exit Sub
        If deContadoOaCRedito = True Then Exit Sub
        BtnAfavorCliente.Tag = ""
        Tpay_asigSaldoFavor.PrepararDatos(0, CDbl(LblFalta.Text), Val(LblPedidoE.Tag), TxtRif.Text)
        Tpay_asigSaldoFavor.ShowDialog()
        CargarPagosMaked(Val(LblPedidoE.Tag), 0)
        SumaPagos()
    End Sub

    Private Sub PorRIFToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PorRIFToolStripMenuItem.Click
        AjustarPOrdondeBusco(0)
    End Sub

    Private Sub PorMembresíaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PorMembresíaToolStripMenuItem.Click
        AjustarPOrdondeBusco(1)
    End Sub
    ''' <summary>
    ''' 0 selects RIF search and shows IDpais in the label; any other value selects membership
    ''' search. Both menu checks are set so exactly one is checked, and the search box is cleared.
    ''' </summary>
    Private Sub AjustarPOrdondeBusco(Nqui As Int16)
        If Nqui = 0 Then
            PorRIFToolStripMenuItem.CheckState = CheckState.Checked
            PorMembresíaToolStripMenuItem.CheckState = CheckState.Unchecked
            LblPordonde.Text = IDpais.ToString
        Else
            PorRIFToolStripMenuItem.CheckState = CheckState.Unchecked
            PorMembresíaToolStripMenuItem.CheckState = CheckState.Checked
            LblPordonde.Text = "Membresía"
        End If
        TxtSearch.Clear()
        TxtSearch.Focus()
    End Sub
    ''' <summary>
    ''' Writes nine lines, each prefixed with "x". The first two carry the numeric CheckState of the
    ''' RIF and membership options (Unchecked 0, Checked 1); the rest are placeholders. False in the
    ''' open call overwrites the file.
    ''' </summary>
    Friend Sub LocalConfSave()
        Dim ArchivoT As String = RutaLocal.ToString & "COVPG1LOCAL.DAT"
        Dim TextALocal As StreamWriter
        ' The writer is opened before the Try, so an error while opening reaches the caller.
        TextALocal = My.Computer.FileSystem.OpenTextFileWriter(ArchivoT, False)
        Try
            TextALocal.WriteLine("x" & PorRIFToolStripMenuItem.CheckState)
            TextALocal.WriteLine("x" & PorMembresíaToolStripMenuItem.CheckState)
            TextALocal.WriteLine("x")
            TextALocal.WriteLine("x")
            TextALocal.WriteLine("x")
            TextALocal.WriteLine("x")
            TextALocal.WriteLine("x")
            TextALocal.WriteLine("x")
            TextALocal.WriteLine("x")
            TextALocal.Close()
            TextALocal.Dispose()
        Catch ex As Exception
            TextALocal.Close()
            TextALocal.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Reads the file written by LocalConfSave. It drops each line's first character and takes Val
    ''' of the rest, so "x1" becomes 1 (Checked). A missing file or any read error falls back to RIF
    ''' search.
    ''' </summary>
    Private Sub LocalConfOpen()
        Dim ArchivoT As String = RutaLocal.ToString & "COVPG1LOCAL.DAT"
        If My.Computer.FileSystem.FileExists(ArchivoT) = False Then
            PorRIFToolStripMenuItem.CheckState = CheckState.Checked
            AjustarPOrdondeBusco(0)
            Exit Sub
        End If
        Try
            Dim objReader As New System.IO.StreamReader(ArchivoT)
            Dim sLine As String = ""
            Dim i As Integer = 0
            ' The array holds 11 lines; a longer file overflows it and ends in the Catch default.
            Dim ArrText(0 To 10) As String
            Do
                sLine = objReader.ReadLine()
                If Not sLine Is Nothing Then
                    ArrText(i) = Val(Mid(sLine, 2))
                End If
                i += 1
            Loop Until sLine Is Nothing
            PorRIFToolStripMenuItem.CheckState = Val(ArrText(0))
            PorMembresíaToolStripMenuItem.CheckState = Val(ArrText(1))
            Dim PordondeBusco As Int16
            PordondeBusco = 0
            ' Membership wins whenever its option was saved as checked.
            If PorMembresíaToolStripMenuItem.CheckState = CheckState.Checked Then PordondeBusco = 1
            AjustarPOrdondeBusco(PordondeBusco)
            objReader.Close()
            objReader.Dispose()
        Catch ex As Exception
            PorRIFToolStripMenuItem.CheckState = CheckState.Checked
            AjustarPOrdondeBusco(0)
            Exit Sub
        End Try
    End Sub
    ''' <summary>
    ''' Builds a grid-only row from the pipe-separated LblLineaSaldoaFavor text. Fields 1 to 4 are
    ''' read; fewer fields, or non-numeric amount fields, throw.
    ''' </summary>
    Friend Function CargarLineadeSaldoaFavor_PagoFalso() As Boolean
        Dim ValoresSpeciales As String() = LblLineaSaldoaFavor.Text.Split("|")

        Dim Columna1 As Byte = Val(ValoresSpeciales(1))
        Dim Montoneg As Double = ValoresSpeciales(2)
        Dim Iva As Double = ValoresSpeciales(3)
        Dim Total As Double = ValoresSpeciales(4)

        Dim phix As Byte = 0
        Dim UnDetalle As String = "Cambio Saldo a Favor"
        Dim RegistroTrue As Boolean = True
        Dim de99 As String = "-"
        Dim Segun As Byte = 5

        ' The amount columns start with "-" and the row gets symbol 1083, id 0 and category 5.
        ' Btndeletepay_Click relies on exactly these values to remove the row locally.
        DbPagos.Rows.Add(Nothing, UnDetalle, Mone.ToString, de99 & My_Formati(Montoneg, decTot, 1), de99 & My_Formati(Montoneg, decTot, 1), 1083, 0, 0, Val(LblPedidoE.Tag), Esther.DevCategoriaMedioPagoSTR(Segun), My_Formati(Total, decTot, 1), Main.LblFecaja.Text, Main.lblhora.Text, 0, RegistroTrue, False, False, Main.LblFecaja.Text, 0, "", Main.LblFecaja.Text, 0, 0, False, 0)
        DbPagos.Rows(DbPagos.RowCount - 1).Height = 60
        ' Uses the ppayp0 image from the company's services folder when it exists, otherwise the
        ' local default. If loading fails, the cell is left empty.
        Dim rutamedio As String = RutaMain.ToString & EmpFolder & "Servicios\ppayp" & phix & ".png"
        Dim RutaDefault As String = RutaLocal.ToString & "Others\xidefault.png"
        Try
            If My.Computer.FileSystem.FileExists(rutamedio) = False Then
                rutamedio = RutaDefault
            End If
            DbPagos.Rows(DbPagos.RowCount - 1).Cells(0).Value = Image.FromFile(rutamedio)
        Catch ex As Exception
            DbPagos.Rows(DbPagos.RowCount - 1).Cells(0).Value = Nothing
        End Try


    End Function
    ''' <summary>
    ''' In "Total" mode, the IGTF base becomes the whole sale total; any other mode clears the base
    ''' and the flag. Totals are then recalculated.
    ''' </summary>
    Public Sub ValidarIgtfTotalico()
        If LblIgtfMUestra.Text = "Total" Then
            siAplicaIGTFenpagos = True
            MOntoAplicanteIGTF = ventas.Lbltotalventa.Text
        Else
            siAplicaIGTFenpagos = False
            MOntoAplicanteIGTF = 0
        End If
        SumaPagos()
    End Sub
    ''' <summary>
    ''' Resets the IGTF labels and sets the final amount to the sale total. It adds the surcharge
    ''' only for Venezuela, a withholding agent, an enabled flag and a positive base.
    ''' </summary>
    Friend Sub CheckIGTFNew()
        lblcaligtf.Text = My_Formati(0, decTot, 1)
        lbltotigtf.Text = My_Formati(0, decTot, 1)
        LblFinal.Text = ventas.Lbltotalventa.Text
        'TenerEnCuenta que Para el BCV si presentas PDV Pagas Por IGTF la Utility
        If MyCodeCountry <> CodigosPaises.Vzla Then Exit Sub 'Exentos Todos los paises S2
        If Not IsAgenteRetIva Then Exit Sub
        ' ya Se incluye o no incluye el igtf en el consumo es escojencia del usuario
        If Not siAplicaIGTFenpagos Then Exit Sub
        ' Si ya existe algo de realizar la retencion entonces revisalo
        If MOntoAplicanteIGTF <= 0 Then Exit Sub
        Dim TotalFactura As Double = ventas.Lbltotalventa.Text
        Dim TotalLocBase As Double = MOntoAplicanteIGTF
        ' A credit sale always takes the whole invoice as its base.
        If deContadoOaCRedito Then
            TotalLocBase = TotalFactura
        End If
        If TotalLocBase = 0 Then Exit Sub
        ' The base is capped at the invoice. For example, total 1000 with base 400 gives 12 IGTF
        ' and a final of 1012; a base of 1500 is capped to 1000, giving 30 and a final of 1030.
        If TotalLocBase >= TotalFactura Then
            TotalLocBase = TotalFactura
        End If
        '3% IGTF
        Dim Porcentaje As Double = 3
        lblcaligtf.Text = My_Formati(TotalLocBase, decTot, 1)
        lbltotigtf.Text = My_Formati((TotalLocBase * Porcentaje) / 100, decTot, 1)
        ' The surcharge is read back from its formatted label text, so the format must parse as a
        ' number.
        Dim Finalx As Double = TotalFactura + lbltotigtf.Text
        LblFinal.Text = My_Formati(Finalx, decTot, 1)
    End Sub

    ''' <summary>
    ''' The IGTF mode changes the final amount, so it can be switched only while the grid has no
    ''' payments.
    ''' </summary>
    Private Sub IGTFSobreElMontoTotalToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles IGTFSobreElMontoTotalToolStripMenuItem.Click
        If DbPagos.RowCount > 0 Then
            MsgBox("¡Para aplicar esta función no puede tener Pagos registrados!", MsgBoxStyle.Exclamation, "No valido en el estado actual")
            Exit Sub
        End If
        LblIgtfMUestra.Text = "Total"
        ValidarIgtfTotalico()
    End Sub
    Private Sub SobrePagoDeterminadoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SobrePagoDeterminadoToolStripMenuItem.Click
        If DbPagos.RowCount > 0 Then
            MsgBox("¡Para aplicar esta función no puede tener Pagos registrados!", MsgBoxStyle.Exclamation, "No valido en el estado actual")
            Exit Sub
        End If
        LblIgtfMUestra.Text = "Auto"
        ValidarIgtfTotalico()

    End Sub
    ''' <summary>
    ''' Closes and disposes the on-screen keyboard, if it is open, before a dialog or message box
    ''' needs the screen.
    ''' </summary>
    Public Sub CerrarTeclado()
        If FormIsOpenYet("KeyBoardnew") Then
            KeyboardNew.Close()
            KeyboardNew.Dispose()
        End If
    End Sub
    Private Sub CmbAgrupada_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbAgrupada.SelectedIndexChanged
        ' Only a change made while the combo has focus (a user selection) triggers regrouping;
        ' changes made by code are ignored.
        If CmbAgrupada.Focused = False Then Exit Sub
        PrepareAgrupa()
    End Sub

    ''' <summary>
    ''' Reuses the client list form non-modally, with a patient caption and an option to add results
    ''' to payments.
    ''' </summary>
    Private Sub BtnSEarchPaciente_Click(sender As Object, e As EventArgs) Handles BtnSEarchPaciente.Click
        ListaClientes.Text = "Listado de Pacientes"
        ListaClientes.chkopcion.Text = "Agregar Resultados a Pagos"
        ListaClientes.TextBox1.Focus()
        ListaClientes.Show()
    End Sub


End Class
