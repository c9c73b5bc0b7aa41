' Handles three jobs for the purchases form: exporting the products of every listed purchase,
' applying a purchase to inventory, and small UI behaviour for focus, tooltips and the exchange
' rate. The export reads one line-based file per listed purchase, maps each line into a fixed row
' layout, and writes the rows through ExportarReporteS. Applying a purchase runs in a set order:
' confirm, authorize, apply stock, record it in the purchase ledger through AplicaLibroCompras,
' save the document, create the supplier debt, open supplier payments, and finally reset the form.
' Currency state in txttasacambio is shared by the apply path and the exchange-rate handlers.
Imports DPFP
Imports DPFP.Capture
Imports System.Net.Mail

Partial Public Class compraspro
    Inherits System.Windows.Forms.Form

    Private Sub ExportarTodosLosProductosEnCadaCompraListadaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportarTodosLosProductosEnCadaCompraListadaToolStripMenuItem.Click
        If Dbcompra.RowCount < 1 Then Exit Sub
        ' hrespa is reset before Seguro so that a True left over from an earlier check cannot let
        ' the export run without a fresh authorization.
        hrespa = False
        Seguro(15, "")
        If hrespa = False Then Exit Sub


        ' The grid is built only in memory as a row buffer for ExportarReporteS and is never
        ' shown; its 19 columns fix the column order of the exported file.
        Dim dbADN As New DataGridView

        If dbADN.ColumnCount > 1 Then Exit Sub
        dbADN.Columns.Clear()
        dbADN.Columns.Add(0, "Departamento")
        dbADN.Columns.Add(1, "Fecha Aplicación")
        dbADN.Columns.Add(2, "Tipo Documento")
        dbADN.Columns.Add(3, "Cantidad")
        dbADN.Columns.Add(4, "Codigo")
        dbADN.Columns.Add(5, "Detalle")
        dbADN.Columns.Add(6, "Desc %")
        dbADN.Columns.Add(7, IVApais.ToString + " Compra")
        dbADN.Columns.Add(8, "Costo " + Mone.ToString)
        dbADN.Columns.Add(9, "Sub Total " + Mone.ToString)
        dbADN.Columns.Add(10, "Costo Full " + Mone.ToString)
        dbADN.Columns.Add(11, "Fecha")
        dbADN.Columns.Add(12, "Documento")
        dbADN.Columns.Add(13, "Proveedor")
        dbADN.Columns.Add(14, "Unid. Derivadas")
        dbADN.Columns.Add(15, "Tasa Cambio " + Mone.ToString)
        dbADN.Columns.Add(16, "S. Total Otra Moneda")
        dbADN.Columns.Add(17, "% Costo Ind")
        dbADN.Columns.Add(18, "% Costo Dir")


        dbADN.Rows.Clear()


        Dim i As Integer
        Dim nsinsoporte As Integer
        For i = 0 To Dbcompra.RowCount - 1
            Dim archivox As String
            ' Each purchase's detail file is found by the value in column 5 of Dbcompra,
            ' upper-cased, under the company's Servicios folder; for example a value "ab12" opens
            ' "...Servicios\AB12.dat".
            archivox = RutaMain.ToString + EmpFolder + "Servicios\" + Dbcompra.Item(5, i).Value.ToString.ToUpper + ".dat"
            If My.Computer.FileSystem.FileExists(archivox) = True Then
                Try

                    ' File number 1 is shared with the Finally block, which closes it whether the
                    ' read loop ends normally or throws.
                    FileOpen(1, archivox, OpenMode.Input, OpenAccess.Default)

                    Do Until EOF(1)

                        Dim iten(56), nombraprod(56) As String

                        ' Padding with 56 tabs guarantees at least 57 fields, so a short line
                        ' yields empty strings for its missing trailing fields instead of failing
                        ' on those indexes.
                        iten = Split(LineInput(1) + StrDup(56, vbTab), vbTab)

                        ' Lines starting with "*" already follow the full layout and are copied
                        ' index for index. Any other line uses a shorter layout and is remapped:
                        ' its field 0 (quantity) moves to slot 1, fields 3 and 4 move to slots 22
                        ' and 23, and field 27 moves to slot 35. Slot 8 is forced to 0, so such
                        ' lines export a zero "S. Total Otra Moneda".
                        If iten(0) = "*" Then
                            Dim a As Integer
                            For a = 0 To UBound(nombraprod) - 1
                                nombraprod(a) = iten(a)
                            Next
                        Else
                            nombraprod(0) = "*"
                            nombraprod(1) = iten(0)
                            nombraprod(2) = iten(1)
                            nombraprod(3) = iten(2)
                            nombraprod(22) = iten(3)
                            nombraprod(23) = iten(4)
                            nombraprod(4) = iten(5)
                            nombraprod(5) = iten(6)
                            nombraprod(6) = iten(7)
                            nombraprod(8) = 0
                            nombraprod(35) = iten(27)
                            nombraprod(42) = iten(42)
                        End If


                        ' Each product row mixes fields from the file with values from the
                        ' purchase row i, so every product carries its purchase's date, document
                        ' number and supplier. The supplier name is upper-cased. Slot 42 fills the
                        ' first column, "Departamento".
                        dbADN.Rows.Add(nombraprod(42), Dbcompra.Item(21, i).Value, Dbcompra.Item(14, i).Value, nombraprod(1), nombraprod(2), nombraprod(3), nombraprod(22), nombraprod(23), nombraprod(4), nombraprod(5), nombraprod(6), Dbcompra.Item(0, i).Value, Dbcompra.Item(3, i).Value, Dbcompra.Item(1, i).Value.ToString.ToUpper, nombraprod(35), Dbcompra.Item(17, i).Value, nombraprod(8), Dbcompra.Item(19, i).Value, Dbcompra.Item(20, i).Value)


                    Loop
                Catch es As Exception
                    ' A read failure counts the same as a missing file. Rows added before the
                    ' failure stay in the grid.
                    nsinsoporte = nsinsoporte + 1
                Finally
                    FileClose(1)
                End Try
            Else
                nsinsoporte = nsinsoporte + 1
            End If
        Next


        ' If no purchase produced any product line, the method ends without a message.
        If dbADN.Rows.Count = 0 Then Exit Sub


        ' Even one missing or unreadable file cancels the whole export. The rows that were
        ' gathered are discarded and only the count of missing files is reported.
        If nsinsoporte > 0 Then
            MsgBox("¡No se pudo encontrar toda la información relacionada con las compras!" + vbCrLf + "Faltaron " + CStr(nsinsoporte) + " Soportes de Documentos", MsgBoxStyle.Exclamation, "Error de Soporte de Archivos")
            Exit Sub
        Else

            Dim LUGARTX As New SaveFileDialog()

            LUGARTX.Title = "Exportar Productos en Listado Historico"

            LUGARTX.Filter = "Archivo de Excel (*.csv) |*.csv| Archivo de texto delimitado por tabulaciones (*.txt) |*.txt"
            Try

                If LUGARTX.ShowDialog() = DialogResult.OK Then
                    ' The chosen file name and a tab separator are passed to ExportarReporteS,
                    ' with a title that includes the current period filter text. A False result
                    ' shows the failure message.
                    If ExportarReporteS(dbADN, "Productos Incluidos en Historico de Compras (" + cmbmoving.Text + ")", LUGARTX.FileName, "", vbTab, False) = True Then
                        MsgBox("¡Reporte Exportado Satisfactoriamente!", MsgBoxStyle.Information, "Reporte Satisfactorio")
                    Else
                        MsgBox("Imposible Exportar archivo", MsgBoxStyle.Exclamation, LUGARTX.Title)
                    End If
                End If
            Catch ex As Exception

            End Try

        End If

    End Sub


    ''' <summary>
    ''' ncomoes selects the mode: 0 applies the purchase fully through APlicarTe, and any other
    ''' value marks it as partially applied. The function returns True only after the full sequence
    ''' has run. Cancelling, failing authorization or a failed APlicarTe returns False, and in those
    ''' cases nothing is written.
    ''' </summary>
    Friend Function AplicarEstaCompraAqui(ncomoes As Int16) As Boolean

        Dim nmoned As Byte = DevMonedaID(cmbtipomenda.Text)

        ' Ambit 1 is the combined import document, so its summary shows the national invoice total
        ' and the import total separately instead of one document total.
        If LoDevAmbitoINT(cmbambito.Text) = 1 Then
            MsgBox("Items en documento;  " + DbProductos.Rows.Count.ToString + vbCrLf +
                   "* Documento de Importación Combinado *" + vbCrLf +
                   "Total Factura Nacional: " + Mone.ToString + " " + Label81.Text + vbCrLf +
                   "Total compras de Importación: " + Mone.ToString + " " + lblgt1.Text + vbCrLf +
                   "¡Si aplica esta compra no podrá Modificarla posteriormente!", MsgBoxStyle.Information,
                   "Resumen de Compra Final")
        Else

            MsgBox("Items en documento:  " + DbProductos.Rows.Count.ToString + vbCrLf +
                   "Total Documento: " + Mone.ToString + " " + lbltotalcompra.Text + vbCrLf +
                   "¡Si aplica esta compra no podrá Modificarla posteriormente!", MsgBoxStyle.Information,
                   "Resumen de Compra Final")
        End If


        Dim cmg As String
        cmg = "¿Seguro que desea Aplicar esta compra sobre el Inventario?"

        Dim mpz As Integer = 1

        Dim resp As Int16 = 0
        resp = MsgBox(cmg, MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Aplicar Compra")


        ' Answering No leaves the function at this point, so the default False is returned and the
        ' purchase stays unapplied.
        If resp = MsgBoxResult.No Then Exit Function


        ' The extra authorization is asked for only when ClaveAplicarCompra is set. The purchase
        ' number and supplier are passed along as the description of the request.
        If ClaveAplicarCompra Then
            Seguro(112, "Aplicar compra " + txtnumfac.Text + " " + txtprov.Text)
            If hrespa = False Then
                MsgBox("¡No autorizado para Aplicar compras de productos!", MsgBoxStyle.Exclamation, "Usuario no autorizado")
                Exit Function
            End If
        End If


        If ncomoes = 0 Then 'compra normal
            If APlicarTe() = False Then
                Return False
            End If

            tlaplicar.Enabled = False

            lblestaaplicada.Text = "Aplicada"

        Else

            ' mpz becomes the Buy_conforma status written by AplicaLibroCompras. It is 1 for a
            ' full application, 2 for a partial one, and 3 for a partial one when PreAplicado is
            ' set.
            mpz = 2

            If PreAplicado = True Then
                mpz = 3
            End If

            lblestaaplicada.Text = "Aplicada parcialmente"
        End If

        Dim nomt, nmt_conv, npageados As Double

        ' The label text is converted implicitly to Double, so lbltotalfinal and lblpagadodeuda
        ' must hold numeric text or an exception is thrown here.
        nomt = lbltotalfinal.Text
        nmt_conv = lbltotalfinal.Text

        npageados = lblpagadodeuda.Text

        ' A missing, non-numeric or zero rate is replaced by the collection rate of the currency
        ' given by CuentasEnDivisasShort. This happens before any division by the rate below.
        If IsNumeric(txttasacambio.Text) = False Then txttasacambio.Text = DevMonedaValorcambioDeCobroDBL(DevMonedaSTR(CuentasEnDivisasShort))
        If txttasacambio.Text = 0 Then txttasacambio.Text = DevMonedaValorcambioDeCobroDBL(DevMonedaSTR(CuentasEnDivisasShort))


        ' A currency ID above 0 converts the total and the paid amount into that currency by
        ' dividing by the rate. For example, a total of 1000 at a rate of 40 gives 25, formatted
        ' to decTot decimals.
        If nmoned > 0 Then
            nmt_conv = My_Formati(nmt_conv / txttasacambio.Text, decTot, 0)
            npageados = My_Formati(npageados / txttasacambio.Text, decTot, 0)
        End If

        If ncomoes = 1 Then
            AplicarTareaAlFinalizar()
        End If

        ' The ledger and purchase header are updated before GuardaOrdenCompraAqui and
        ' GuardaCompraDatos run and before the debt is created. The form fields those methods read
        ' are cleared only later, by LIMPIAR_tODOS.
        AplicaLibroCompras(TipoDocCompraGastosINT(cmbtipodoc.Text), mpz)


        GuardaOrdenCompraAqui()
        GuardaCompraDatos(lblcompran.Text)


        Dim daty() As Integer

        ' The lookup returns the credit ID and the currency ID. Fewer than two elements means
        ' there is nothing to index, so no debt is created or edited.
        daty = DevIDCreditoSupplierAndMoneda(Val(txtidprov.Text), Val(lblcompran.Text))

        If daty.Length > 1 Then
            Dim idcred As Integer, idMoned As Byte
            idcred = daty(0)
            idMoned = daty(1)

            Dim ntipodoc As Byte = ConvertTipoDocForDeuda(TipoDocCompraGastosINT(cmbtipodoc.Text))
            'Tipo credito siempre es 1 para compras inventario...
            Dim ntipocredito As Byte = 1
            ' The debt is recorded with the converted total and paid amounts plus the rate, linked
            ' to the purchase number. The success message appears only when the payment condition
            ' is 1.
            If Inst_CrearEditarDeudaSupplierxDocs(idcred, ntipocredito, Val(txtidprov.Text), 0, ntipodoc, txtnumfac.Text, txtdateemite.Text, txtdatevence.Text, nmoned, nmt_conv, npageados, txttasacambio.Text, 0, Val(lblcompran.Text), "", GetIdNombreCaja(EstacionDiarioTurno), UsuarioEnMemoriaTemporal, 0, "Compra Doc Nro." + txtnumfac.Text + " x " + LblTotItems.Text + " Items") = True Then
                If LoDevConditionINT(cmbcondicion.Text) = 1 Then
                    MsgBox("¡Nueva Deuda por Pagar Creada satisfactoriamente!", MsgBoxStyle.Information, "Cuentas por pagar en proceso")
                End If
            End If
        End If

        ' The supplier payment dialog opens only if that form is not already open, and it is
        ' prepared with this supplier, this purchase and the cash date.
        If FormIsOpenYet("PagoProveedores") = False Then
            Dim MODOENTRANGE As Byte = 1
            Dim ABIERTODESDE As Byte = 1
            PagoProveedores.PrepararEntorno(ABIERTODESDE, Val(txtidprov.Text), Val(lblcompran.Text), MODOENTRANGE, LoDevConditionINT(cmbcondicion.Text), Main.LblFecaja.Text)
            PagoProveedores.ShowDialog()
        End If

        ' From here on the form returns to its idle state: fields are cleared, the toolbar shows
        ' only "new", and the purchase list reloads for the current month.
        LIMPIAR_tODOS(True, True)
        TabControl1.SelectTab(0)
        LockPanelPPal(True)
        LockProdts(True)

        cmbivacompra.Text = ""
        cmbtipomenda.Text = Mone.ToString
        Button10.Enabled = False
        sumarexis()

        tlaplicar.Enabled = False
        tlsalvar.Enabled = False
        tlnueva.Enabled = True
        tlkill.Enabled = False
        tledit.Enabled = False
        Indedicion = False
        tlcancel.Enabled = False
        TipTon = False
        siloimporta = False
        Functionpaneloc(0, False)
        cmbmoving.Text = "MES ACTUAL"
        CargarCompras(date1.Value, date2.Value, cmbmoving.Text, Val(lbl26.Text), False)
        lblcompran.Text = ""
        LimpiarAbajo()
        txtlote.Text = ""
        datelote.Value = Main.LblFecaja.Text
        cmbpricelote.Text = "No Especificar"
        lblpreciolote.Text = 0
        lbltalla.Text = 0
        lblcolor.Text = 0
        lblcostofullMain.Text = 0
        lblCostoOtrMoney.Text = 0
        txtcosto.Text = ""
        sumarexis()
        txtsearch.Clear()

        Return True

    End Function


    ''' <summary>
    ''' Recomputes the purchase header totals and rebuilds its purchase-ledger entry. Per-rate bases
    ''' and taxes come from the totals labels, and for import documents they are replaced by import
    ''' figures. Nsatusaplic is stored as Buy_conforma.
    ''' </summary>
    Public Sub AplicaLibroCompras(ntipodoc As Int16, Nsatusaplic As Byte)
        'ACTUALIZA O CREA EL NUEVO MOVIMIENTO EN EL LIBRO DE COMPRAS
        Dim Incdeb As Boolean = False

        If ntipodoc = 0 Or ntipodoc = 1 Then
            Incdeb = True
        End If

        Dim supitem7 As Boolean = False

        'ENTRANTES
        Dim oXp As Double = lbltotalcompra.Text
        Dim zxp1, zxp2, zxp3, zxp4, zxp5, zxpei1, zxpei2, zxpei3 As Double
        zxp1 = lblex.Text
        zxp2 = lbl1.Text
        zxp3 = lbl2.Text
        zxp4 = lbl3.Text
        zxp5 = lbl4.Text
        zxpei1 = lbli1.Text
        zxpei2 = lbli2.Text
        zxpei3 = lbli3.Text


        Dim xpexiva, oxbase, ivaimporta As Double, extra As Short
        xpexiva = 0
        oxbase = 0
        ivaimporta = 0
        extra = 0


        Dim inc_numerodocumen As String
        Dim inc_documenafectado As String, inc_tipotransacc As Int16, inc_serie As String


        inc_numerodocumen = txtnumfac.Text
        inc_documenafectado = ""
        inc_serie = ""
        inc_tipotransacc = 0

        Dim bar1 As Double = lbl5.Text
        Dim descuman As Double = Txtigtf.Text
        Dim signo As String = ""
        ' For an import document (ambit 1) the total stays 0 and the base is the import base plus
        ' import VAT. A VAT of 0 books everything as exempt; otherwise the base and VAT come from
        ' TextBox4 and TextBox5 and only the first rate is used.
        If LoDevAmbitoINT(cmbambito.Text) = 1 Then

            oXp = 0
            Dim bx As Double

            bx = txtivadeimp.Text


            oxbase = CDbl(lblbaseimporta.Tag) + bx

            If bx = 0 Then 'exonerado
                zxp1 = lbltotalgravemnes.Tag
                zxp2 = 0
                zxpei1 = 0
            Else
                zxp1 = 0
                zxp2 = TextBox4.Text
                zxpei1 = TextBox5.Text
                xpexiva = lblbaseimporta.Tag
                ivaimporta = bx
            End If

            zxp3 = 0
            zxpei2 = 0
            zxp4 = 0
            zxpei3 = 0

        End If

        If ntipodoc = 0 Then 'factura compra
            supitem7 = True
        ElseIf ntipodoc = 1 Then 'nota de crd. compra
            supitem7 = True
            inc_numerodocumen = ""
            inc_documenafectado = txtnumfac.Text
            inc_tipotransacc = 1
            inc_serie = txtna.Text
            ' The sign is a text prefix joined to each amount, so for a credit note 150 becomes
            ' "-150" and the ledger records it as a negative.
            signo = "-"
        End If

        Dim sqypro As Boolean
        ' String values have backslashes doubled and quotes doubled before being placed in the SQL
        ' text. Numbers go through PrepararMontosDBLparaDB. The row is matched by the purchase
        ' number.
        sqypro = Module1.CrearVarios("UPDATE lista_compras SET Buy_total=" + PrepararMontosDBLparaDB(CDbl(lbltotalfinal.Text)) + "," +
                                     "Buy_desc5=" + PrepararMontosDBLparaDB(CDbl(txtdescuentog1.Text)) + ",Buy_desc6=" + PrepararMontosDBLparaDB(CDbl(txtdescuentog2.Text)) + "," +
                                     "Buy_desc7=" + PrepararMontosDBLparaDB(CDbl(txtdescuentog3.Text)) + ",Buy_desc8=" + PrepararMontosDBLparaDB(CDbl(txtdescuentog4.Text)) + "," +
                                     "Buy_desc9=" + PrepararMontosDBLparaDB(CDbl(txtdescuentogex.Text)) + ",buy_otrsaldoajustado=0," +
                                     "buy_tasacambio=" + PrepararMontosDBLparaDB(CDbl(txttasacambio.Text)) + ",buy_define=" + DevMonedaID(cmbDefinitionDeuda.Text).ToString + "," +
                                     "Buy_usuario='" + Replace(Replace(UsuarioEnMemoriaTemporal, "\", "\\"), "'", "''") + "',buy_equipo ='" + Replace(Replace(YoSoy, "\", "\\"), "'", "''") + "',Buy_status=0,Buy_conforma=" + Nsatusaplic.ToString + "," +
                                     "buyb1=" + PrepararMontosDBLparaDB(zxp2) + ",buyb2=" + PrepararMontosDBLparaDB(zxp3) + ",buyb3=" + PrepararMontosDBLparaDB(zxp4) + "," +
                                     "buyb4=" + PrepararMontosDBLparaDB(zxp5) + ",buybex=" + PrepararMontosDBLparaDB(zxp1) + "," +
                                     "buyiva1=" + PrepararMontosDBLparaDB(zxpei1) + ",buyiva2=" + PrepararMontosDBLparaDB(zxpei2) + "," +
                                     "buyiva3=" + PrepararMontosDBLparaDB(zxpei3) + " where buy_codigo=" + Val(lblcompran.Text).ToString, 0)




        If supitem7 = True Then 'compras y notas de credito se van al debe
            Dim updlibro As Boolean

            updlibro = False
            ' Any existing ledger entry for this purchase is deleted first, so that applying the
            ' purchase again replaces the entry instead of duplicating it.
            If BuscarDocumentoEnLibrodeCompras(lblcompran.Text, txtdateemite.Text, txtnumfac.Text, txtrifprov.Text) = True Then
                Module1.CrearVarios("delete from lbcompras where lbref=" + Val(lblcompran.Text).ToString, 1)
            End If

            ' Document types other than 0 and 1 skip this block and get no ledger entry. For a
            ' credit note the document number is moved into the affected-document field and the
            ' series comes from txtna.
            If Inst_Add_LibroCompras(lblcompran.Text, txtdateemite.Value, txtdateaplica.Text, txtrifprov.Text,
                                     txtprov.Text.ToUpper, inc_numerodocumen, inc_documenafectado, txtcontrol.Text, inc_tipotransacc,
                                     0, inc_serie, signo & oXp, signo & oxbase, signo & zxp1, signo & zxp2, signo & zxpei1, signo & zxp3, signo & zxpei2,
                                     signo & zxp4, signo & zxpei3, Iva1, Iva2, Iva3, xpexiva, ivaimporta, 0, bar1, descuman,
                                     "", "", extra, txtPLanillaImport.Text, txtExpediente.Text) = True Then updlibro = True
        End If

    End Sub

    Private Sub Txtsearch_LostFocus(sender As Object, e As EventArgs) Handles txtsearch.LostFocus
        ' The highlight colour is changed only while the control is enabled, so disabled fields
        ' keep their grey look.
        If txtsearch.Enabled = True Then txtsearch.BackColor = SystemColors.Window
    End Sub

    Private Sub Txtsearch_GotFocus(sender As Object, e As EventArgs) Handles txtsearch.GotFocus
        If txtsearch.Enabled = True Then txtsearch.BackColor = Color.LightGreen
    End Sub

    Private Sub cmbunidas_LostFocus(sender As Object, e As EventArgs) Handles cmbunidas.LostFocus
        If cmbunidas.Enabled = True Then
            cmbunidas.BackColor = SystemColors.Window
        End If
    End Sub

    Private Sub cmbunidas_GotFocus(sender As Object, e As EventArgs) Handles cmbunidas.GotFocus
        If cmbunidas.Enabled = True Then
            cmbunidas.BackColor = Color.LightGreen
        End If
    End Sub

    Private Sub Txtlote_GotFocus(sender As Object, e As EventArgs) Handles txtlote.GotFocus
        ' When editable, the whole existing lot text is selected on entry so that typing replaces
        ' it.
        If txtlote.ReadOnly = False Then
            If txtlote.Text <> "" Then
                txtlote.SelectionStart = 0
                txtlote.SelectionLength = txtlote.Text.Length
            End If
            txtlote.BackColor = Color.LightGreen
        End If
    End Sub

    Private Sub Txtlote_LostFocus(sender As Object, e As EventArgs) Handles txtlote.LostFocus
        If txtlote.ReadOnly = False Then
            txtlote.BackColor = SystemColors.Window
        End If
    End Sub

    Private Sub PictureBox2_MouseHover(sender As Object, e As EventArgs) Handles PictureBox2.MouseHover
        Dim tip As String

        tip = "Monto Base o SubTotal antes de los impuestos sobre el cual se" + vbCrLf +
              "realizarán los Cálculos de Flete y otros conceptos aplicables" + vbCrLf +
              "que alteren el costo unitario de los productos." + vbCrLf + vbCrLf +
              "Logica de Aplicación: Consiste en distribuir los cargos" + vbCrLf +
              "indirectos sobre el costo del Producto." + vbCrLf + vbCrLf +
              "Formula Aplicada: Cargo Indirecto / Monto Base=factor de " + vbCrLf +
              "Distribución."
        ' The tooltip is set again on every hover with the same text, title and icon. This matters
        ' because tpl1 is shared by several pictures and each handler overwrites its title and
        ' icon.
        tpl1.SetToolTip(PictureBox2, tip)
        tpl1.ToolTipTitle = "Monto de Prorrateo"
        tpl1.ToolTipIcon = ToolTipIcon.Info

    End Sub

    Private Sub PictureBox3_MouseHover(sender As Object, e As EventArgs) Handles PictureBox3.MouseHover
        Dim tip As String

        tip = "Indica la fecha de aplicación del Documento en el libro de Compras"
        tpl1.SetToolTip(PictureBox3, tip)
        tpl1.ToolTipTitle = "Fecha de Registro"
        tpl1.ToolTipIcon = ToolTipIcon.Info

    End Sub

    Private Sub PictureBox4_MouseHover(sender As Object, e As EventArgs) Handles PictureBox4.MouseHover
        Dim tip As String

        tip = "Es el porcentaje que afecta el costo full de los productos como resultado" + vbCrLf +
              "de la suma y prorrateo de todos los gastos operativos de la empresa." + vbCrLf +
              "Ejemplo: empleados+condominio+alquiler+electricidad+agua+etc." + vbCrLf +
              "esto genera un valor porcentual. Ejemplo 15%,afectando el costo full del" + vbCrLf +
              "producto."
        tpl1.SetToolTip(PictureBox4, tip)
        tpl1.ToolTipTitle = "Costos Indirectos"
        tpl1.ToolTipIcon = ToolTipIcon.Info

    End Sub

    Private Sub PictureBox5_MouseHover(sender As Object, e As EventArgs) Handles PictureBox5.MouseHover
        Dim tip As String

        tip = "Es el porcentaje que afecta DIRECTAMENTE el costo full de los productos" + vbCrLf +
              "como resultado de los gastos vinculados al documento y prorrateados sobre" + vbCrLf +
              "los costos o gastos que afectan directamente el documento. " + vbCrLf +
              "Ejemplo: Gastos de Flete,Transporte y manejo,la suma de estos gastos" + vbCrLf +
              "genera un valor porcentual que afecta el costo full del producto." + vbCrLf + vbCrLf +
              "Incluidos: Gastos,recargos o fletes incluidos en el documento." + vbCrLf + vbCrLf +
              "No Incluidos: Gastos,recargos o fletes incluidos en otro Documento."
        tpl1.SetToolTip(PictureBox5, tip)
        tpl1.ToolTipTitle = "Costos Directos - Recargos"
        tpl1.ToolTipIcon = ToolTipIcon.Info
    End Sub

    Private Sub cmbtipomenda_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cmbtipomenda.KeyPress
        ' Enter moves to the exchange rate when it is editable; otherwise it moves to the invoice
        ' number.
        If e.KeyChar = Chr(13) Then
            If txttasacambio.Enabled = True Then
                txttasacambio.Focus()
            Else
                txtnumfac.Focus()
            End If
        End If
    End Sub


    Private Sub cmbtipomenda_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbtipomenda.SelectedIndexChanged

        ' Only a selection made by the user reloads the rate. Programmatic changes, such as
        ' resetting the currency after a purchase is applied, leave the rate as it is.
        If cmbtipomenda.Focused = False Then Exit Sub
        txttasacambio.Text = DevMonedaValorcambioInternaDBL(cmbtipomenda.Text)

        DeterminaElCambio()


    End Sub

    ''' <summary>
    ''' Copies the currency name and the rate into the labels that display them. Non-numeric rate
    ''' text is first forced to 0 so that CDbl cannot fail.
    ''' </summary>
    Private Sub DeterminaElCambio()
        If IsNumeric(txttasacambio.Text) = False Then txttasacambio.Text = 0
        Label159.Text = "Valor de tasa de Compra"
        If IsNumeric(txttasacambio.Text) = False Then txttasacambio.Text = 0
        Label158.Text = cmbtipomenda.Text
        lbltscambio.Text = CDbl(txttasacambio.Text)
        lblclonmoeda.Text = Label158.Text
        lblformat.Text = Label158.Text
        lbltcambio.Text = lbltscambio.Text
    End Sub


    Private Sub Txttasacambio_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txttasacambio.KeyPress
        ' Both "." and "," are converted by Cambiadecimales before filtering, so either key the
        ' user presses becomes the separator that function returns.
        If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        Dim resp As Boolean
        Select Case e.KeyChar
            Case "0"c To "9"c, ChrW(8), ChrW(13), ","c, "."c
                resp = True
            Case Else
                resp = False
        End Select
        ' Any key outside digits, backspace, Enter and the two separators is blanked so that it is
        ' not typed.
        If resp = False Then e.KeyChar = ""
        ' Enter leaves the rate and moves to the first discount field.
        If e.KeyChar = Chr(13) Then
            txtdesc1.Focus()
        End If
    End Sub

End Class
