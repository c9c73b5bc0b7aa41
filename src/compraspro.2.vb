' Drives the first step of registering a purchase document on a Windows form. btnfinpaso1_Click
' validates the supplier, document numbers, exchange rate, import data and dates, and normalizes
' amount and number fields. It then either announces a new purchase and unlocks product entry, or
' stores the data of an existing one. When a linked order has item rows and the user accepts, the
' shared flag siloimporta makes the click handler call SiImportadelotrolado, which opens a
' progress panel and starts PrepararImportadelotrolado at row 0 of dbocitems.
' PrepararImportadelotrolado loads one order row per call into the product entry fields, skips
' rows already flagged, and clears siloimporta once the index reaches the row count stored in
' lbltermina. LlenarListados fills the currency, document-type and condition lists whose texts the
' validations later compare.
Partial Public Class compraspro
    Inherits System.Windows.Forms.Form


    Private Sub btnfinpaso1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnfinpaso1.Click
        ' Checks run in order and each failure shows one message and leaves, so only the first
        ' missing field found is reported.
        If txtprov.Text = "" Or txtrifprov.Text = "" Then
            MsgBox("¡Debe seleccionar un proveedor!", MsgBoxStyle.Exclamation, "Compras")
            Exit Sub
        End If
        ' A supplier name typed without a resolved id gives Val of 0, so only a supplier with a
        ' nonzero id passes.
        If Val(txtidprov.Text) = 0 Then
            MsgBox("¡Debe seleccionar un proveedor existente!", MsgBoxStyle.Exclamation, "Proveedores")
            Exit Sub
        End If
        If txtnumfac.Text = "" Then
            MsgBox("¡Debe especificar el numero de factura!", MsgBoxStyle.Exclamation, "Compras")
            txtnumfac.Focus()
            Exit Sub
        End If
        If txtcontrol.Text = "" Then
            MsgBox("¡Debe especificar el numero de control!", MsgBoxStyle.Exclamation, "Compras")
            txtcontrol.Focus()
            Exit Sub
        End If
        ' Document type code 1 must name the affected invoice in txtna, and that same type is
        ' later looked up against stored documents.
        If TipoDocCompraGastosINT(cmbtipodoc.Text) = 1 And txtna.Text = "" Then
            MsgBox("¡Debe especificar el Numero de factura afectada!", MsgBoxStyle.Exclamation, "Compras")
            txtna.Focus()
            Exit Sub
        End If

        ' Forcing a non-numeric rate to 0 lets the comparisons with 0 that follow convert the text
        ' without an error.
        If Not (IsNumeric(txttasacambio.Text)) Then
            txttasacambio.Text = 0
        End If

        ' A rate is required when the document currency or the debt currency differs from the main
        ' currency Mone; when both equal Mone, a rate of 0 is accepted.
        If cmbtipomenda.Text <> Mone.ToString() And txttasacambio.Text = 0 Then
            MsgBox("¡Si la moneda del documento es distino a la principal debe definir la tasa de cambio correspondiente!", MsgBoxStyle.Information, "Falta tasa de cambio del valor moneda")
            Exit Sub
        End If
        If cmbDefinitionDeuda.Text <> Mone.ToString() And txttasacambio.Text = 0 Then
            MsgBox("¡Si la Moneda de Definición de Deuda es distinta a la moneda principal debe definir el monto de la tasa de cambio correspondiente!", MsgBoxStyle.Information, "Falta tasa de cambio del valor moneda")
            Exit Sub
        End If

        'si es credito
        If LoDevConditionINT(cmbcondicion.Text) = 1 Then
            ' For condition code 1 a nonzero supplier id is required, which the earlier id check
            ' already ensures by this point.
            If Val(txtidprov.Text) = 0 Then
                MsgBox("¡Debe seleccionar un proveedor para agregar una compra a credito!", MsgBoxStyle.Exclamation, "Compras")
                Exit Sub
            End If
        End If

        If LoDevAmbitoINT(cmbambito.Text) = 1 Then
            ' For ambito code 1 with a positive Label118 value, the F.O.B. total, the C.I.F.
            ' value, the import form number and the file number are all required.
            If Label118.Text > 0 Then
                If Val(txtfobi.Text) = 0 Then
                    MsgBox("¡Debe especificar el total F.O.B. (Total Productos)!", MsgBoxStyle.Exclamation, "Datos Incompletos")
                    txtfobi.Focus()
                    Exit Sub
                End If

                If Val(txtvcifi.Text) = 0 Then
                    MsgBox("¡Debe especificar los valores para obtener el Valor C.F.I.!", MsgBoxStyle.Exclamation, "Datos Incompletos")
                    TextBox4.Focus()
                    Exit Sub
                End If

                If txtPLanillaImport.Text = "" Then
                    MsgBox("¡Debe especificar el Número de Planilla de Importación!", MsgBoxStyle.Exclamation, "Datos Incompletos")
                    txtPLanillaImport.Focus()
                    Exit Sub
                End If
                If txtExpediente.Text = "" Then
                    MsgBox("¡Debe especificar el Número de Expediente de Importación!", MsgBoxStyle.Exclamation, "Datos Incompletos")
                    txtExpediente.Focus()
                    Exit Sub
                End If
            End If
        End If



        ' Today is read from Main.LblFecaja, not the system clock, so every date limit below
        ' follows that label.
        Dim DateHoyis As Date = eformatTime(Main.LblFecaja.Text)
        Dim FechaAplicacion As Date = txtdateaplica.Value
        Dim txtdateemite_formated As Date = txtdateemite.Value

        If CDate(eformatTime(txtdateemite.Text)) > DateHoyis Then
            MsgBox("¡La fecha seleccionada es mayor a la actual!", MsgBoxStyle.Exclamation, "Compras")
            txtdateemite.Focus()
            Exit Sub

        ElseIf FechaAplicacion > DateHoyis Then
            MsgBox("¡La fecha de aplicación es mayor a la actual!", MsgBoxStyle.Exclamation, "Compras")
            txtdateaplica.Focus()
            Exit Sub
        End If

        If FechaAplicacion > DateHoyis Then
            MsgBox("¡No puede Registrar una compra con fecha de Aplicación superior a la actual!", MsgBoxStyle.Exclamation, "Fecha de Registro: " & txtdateaplica.Text & " -  Fecha de Hoy: " & Main.LblFecaja.Text)
            txtdateaplica.Focus()
            Exit Sub
        End If
        ' Warns when the application month is before the emission month in the same or an earlier
        ' year, for example emission in month 3 and application in month 2 of one year. The user
        ' may still accept. Comparing the MsgBox result with DialogResult.No relies on both No
        ' values being 7.
        If (txtdateaplica.Value.Month < txtdateemite_formated.Month) And (txtdateaplica.Value.Year <= txtdateemite_formated.Year) Then
            MsgBox("¡El Mes (Fecha)de Aplicación de esta compra es menor al mes(Periodo) en curso!", MsgBoxStyle.Exclamation, "Fecha de Registro: " & txtdateaplica.Value & " Fecha de Hoy: " & Main.LblFecaja.Text)
            Dim adverto As Int16 = MsgBox("Fecha de Emisión: " & txtdateemite.Value & ",Fecha de Aplicación: " & txtdateaplica.Text & vbNewLine & "¿Desea Permitir este Cambio? ", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Fecha de Aplicación distinta a Emisión")
            If adverto = DialogResult.No Then
                txtdateaplica.Focus()
                Exit Sub
            End If
        End If

        'sumando 12 meses a la fecha de emision
        Dim txtdatavence As Date = DateAdd(DateInterval.Month, 12, txtdateemite_formated)
        ' A document expires twelve months after emission. One emitted in month 1 expires in month
        ' 1 of the next year, and any working date after that is rejected.
        If txtdatavence < DateHoyis Then
            MsgBox("No puede Registrar un documento con fecha mayor a 12 meses del mes actual", MsgBoxStyle.Exclamation, "Documento Vencido por fecha")
            Exit Sub
        End If


        ' Blank or non-numeric amount boxes become 0, so later sums and the text-to-number
        ' comparisons do not fail.
        If Not (IsNumeric(txtdesc1.Text)) Then txtdesc1.Text = 0
        If Not (IsNumeric(txtdesc2.Text)) Then txtdesc2.Text = 0
        If Not (IsNumeric(txtdesc3.Text)) Then txtdesc3.Text = 0
        If Not (IsNumeric(txtrec.Text)) Then txtrec.Text = 0
        If Not (IsNumeric(txtdescuentog1.Text)) Then txtdescuentog1.Text = 0
        If Not (IsNumeric(txtprobase.Text)) Then txtprobase.Text = 0
        If Not (IsNumeric(txtotr.Text)) Then txtotr.Text = 0
        If Not (IsNumeric(txtflt.Text)) Then txtflt.Text = 0
        If Not (IsNumeric(txtfl1.Text)) Then txtfl1.Text = 0
        If Not (IsNumeric(txtfl2.Text)) Then txtfl2.Text = 0
        If Not (IsNumeric(Txtigtf.Text)) Then Txtigtf.Text = 0
        If Not (IsNumeric(txtfletei.Text)) Then txtfletei.Text = 0
        If Not (IsNumeric(txtnaci.Text)) Then txtnaci.Text = 0
        If Not (IsNumeric(txtajusti.Text)) Then txtajusti.Text = 0
        If Not (IsNumeric(txtotri.Text)) Then txtotri.Text = 0
        If Not (IsNumeric(txtindirec.Text)) Then txtindirec.Text = 0


        ' Quotes and all spaces are removed from the invoice, affected-invoice and control numbers
        ' before the lookups, so "A 12'3" is compared as "A123".
        txtnumfac.Text = Replace(txtnumfac.Text, "'", "")
        txtnumfac.Text = Replace(txtnumfac.Text, " ", "")

        txtna.Text = Replace(txtna.Text, "'", "")
        txtna.Text = Replace(txtna.Text, " ", "")

        txtcontrol.Text = Replace(txtcontrol.Text, "'", "")
        txtcontrol.Text = Replace(txtcontrol.Text, " ", "")
        SumarValorLocal()


        'calcula los costos solo si hay importacion
        sumarImporta()
        ' A positive lbltotalr with a zero base stops the step, because the cost calculation named
        ' in the message needs that base.
        If lbltotalr.Text > 0 And txtprobase.Text = 0 Then
            MsgBox("¡Falta el Total de la Base imponible de documento para calcular los costos!", MsgBoxStyle.Exclamation, "Calculos de Costos directos e indirectos")
            txtprobase.Focus()
            Exit Sub
        End If


        ' For the document type at index 1, which the prompts call a credit note, a missing
        ' affected document only warns. Answering Yes continues anyway.
        If cmbtipodoc.Text = TipoDocCompraGastosSTR(1) Then
            If VerificarSiExisteoNoDoc(Trim(txtna.Text), Val(txtidprov.Text)) = False Then
                MsgBox("¡No existe el numero de Documento afectado " & txtna.Text & ",del proveedor " & txtprov.Text & "!", MsgBoxStyle.Exclamation, "Documento afectado no encontrado")
                Dim adverto As Int16 = MsgBox("¿Desea continuar con la Nota de Crédito de Igual manera?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Procesar Nota de Crédito")
                If adverto = DialogResult.No Then
                    Exit Sub
                End If
            End If
        End If

        ' An empty lblcompran marks a new purchase. Otherwise its value is the id of an existing
        ' purchase, which is stored again, skipping the duplicate and order checks.
        If lblcompran.Text = "" Then 'si la compra se va a crear nuevamente
            ' A purchase with the same supplier id, invoice number and control number blocks
            ' creation.
            If VerificarSiExisteoNoCompra(Val(txtidprov.Text), Trim(txtnumfac.Text), Trim(txtcontrol.Text)) Then
                MsgBox("¡Ya existe una compra previa con estos mismos datos!", MsgBoxStyle.Exclamation, "Existe una posible dualidad con esta compra")
                Exit Sub
            End If

            'se detectan ordenes de compra o recepciones emitidas de los proveedores para esta factura
            Dim documinfstring As String
            Dim sinobrasale As String = "Sin " & cmbprotocolo.Text
            Dim codstatus As Int16 = LoStatusOrdenCompraINT(lblstatusoc.Text)

            ' Status codes 1, 3 and 4 reference the order in the summary and, when it has item
            ' rows, offer to import them by setting siloimporta. Code 2 means the order is fully
            ' applied and stops. Any other code keeps the "Sin" text.
            If codstatus = 1 Or codstatus = 3 Or codstatus = 4 Then 'ordenes de compra se incluyan
                sinobrasale = lbldetordenc.Text & " de fecha " & lblfechaordenc.Text
                If dbocitems.Rows.Count > 0 Then
                    Dim adverto As Int16 = MsgBox("¿Desea Importar los productos desde la " & cmbprotocolo.Text & " " & txtnrordene.Text & "?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Importar Items desde Orden de Compra")
                    If adverto = DialogResult.Yes Then
                        siloimporta = True
                    End If
                End If
            ElseIf codstatus = 2 Then 'completamente aplicado
                sinobrasale = lbldetordenc.Text & " de fecha " & lblfechaordenc.Text
                MsgBox(cmbprotocolo.Text & " " & sinobrasale & ", Ya fue aplicada en su totalidad", MsgBoxStyle.Exclamation, cmbprotocolo.Text & " aplicada previamente!")
                Exit Sub
            End If
            'fin


            documinfstring = cmbtipodoc.Text & " " & cmbambito.Text & " " & cmbcondicion.Text.ToUpper & vbNewLine & "proveedor: " & Microsoft.VisualBasic.Left(txtprov.Text.ToUpper, 30) & vbNewLine & sinobrasale & vbNewLine & Label13.Text & ": " & txtnumfac.Text & vbNewLine & "Control #: " & txtcontrol.Text & vbNewLine & "Fecha de " & Label13.Text & ": " & txtdateemite.Text & vbNewLine & "Fecha de Vencimiento: " & txtdatevence.Text & vbNewLine & "Fecha de Registro en Libros: " & txtdateaplica.Text & vbNewLine & "Moneda de Documento: " & cmbtipomenda.Text

            MsgBox(documinfstring, MsgBoxStyle.Information, "Datos de la " & Label13.Text)
            ' Product entry is unlocked and the lists are loaded only on the new-purchase path,
            ' after the summary is shown.
            LockProdts(False)
            LlamaListas()
        Else
            AlmacenarDatosCompra(Val(lblcompran.Text), True)
        End If

        ' Both paths end here by moving to the second tab. The order import runs last, after the
        ' focus changes.
        TabC2.SelectTab(1)
        DeterminaElCambio()
        Siloca()
        Label223.Focus()
        txtsearch.Focus()
        If siloimporta = True Then
            SiImportadelotrolado()
        End If

        ' Saving is enabled only after every check above has passed.
        tlsalvar.Enabled = True
    End Sub
    Sub SiImportadelotrolado()
        ' Does nothing unless the user accepted the import in the click handler.
        If siloimporta = False Then
            Exit Sub
        End If
        Dim i As Integer
        Dim cargados As Integer = 0
        Dim noencontre As Integer = 0
        Dim actualizados As Integer = 0
        Dim primerindice As Integer = 0

        ' The loop assigns only when i is 0, so primerindice stays 0 and the import always starts
        ' at the first row.
        For i = 0 To dbocitems.Rows.Count - 1
            If i = 0 Then
                primerindice = i
            End If
        Next


        If dbocitems.Rows.Count > 0 Then
            Functionpaneloc(1, True)
            ' lbltermina receives the row count, which PrepararImportadelotrolado uses as its end
            ' marker.
            lbltermina.Text = dbocitems.Rows.Count
            PrepararImportadelotrolado(primerindice)

        End If

    End Sub
    Sub PrepararImportadelotrolado(inid As Integer)
        If siloimporta = False Then
            Exit Sub
        End If
        Dim i As Integer = 0
        Dim cargados As Integer = 0
        Dim noencontre As Integer = 0
        ' lblvoypor keeps the zero-based row and lbldicepor shows it one-based, so row 0 of 5
        ' reads "1 de 5".
        lblvoypor.Text = inid 'asigno el numero de la fila que va en la tabla
        lbldicepor.Text = inid + 1 & " de " & lbltermina.Text ' sumo uno porque lo empiezo en cero (1 va en cero)

        ' Once the index reaches the row count, the panel closes, the flag clears and the third
        ' tab is selected, ending the import.
        If Val(lblvoypor.Text) >= Val(lbltermina.Text) Then
            Functionpaneloc(0, False)
            siloimporta = False
            TabC2.SelectTab(2)
            Exit Sub
        End If

        txtsearch.Text = dbocitems.Item(1, inid).Value 'selecciono la reffinterno de arriba para abajo

        Dim pasas As Boolean = True

        ' A row with 1 in column 8 is skipped by recursing with the next index. pasas is cleared
        ' so nothing more runs for this row after the recursive call returns.
        If Val(dbocitems.Item(8, inid).Value) = 1 Then 'ya esta procesado
            If dbocitems.Rows.Count > inid Then
                inid += 1
                pasas = False
                PrepararImportadelotrolado(inid) 'lo envio al siguiente
            Else
                Functionpaneloc(0, False)
                siloimporta = False
                pasas = False
            End If
        End If

        If pasas Then
            ' Cost and quantity are loaded only when the code from column 1 is found. Each call
            ' handles one row and does not move on to the next by itself.
            If Buscar_producto_enCompras(txtsearch.Text, 0) Then 'FASE I

                Dim ctomon As Double = 0
                'busco el costo que hay en la tabla
                If IsNumeric(dbocitems.Item(5, inid).Value) Then
                    ctomon = dbocitems.Item(5, inid).Value 'busco el costo unitario desde el indice
                End If

                ' The unit cost from column 5 is kept only when the document currency matches the
                ' order currency. Otherwise the cost is 0, so an amount in another currency is not
                ' carried over.
                If cmbtipomenda.Text <> lblmonedaordenc.Text Then
                    ctomon = 0
                End If
                txtcosto.Text = My_Formati(ctomon, decTot, 0)

                'existencia , habria que hacer un consultaxcanitamente de la cantidad (multiploxcantidad - cant aplicada)
                txtexistencia.Text = CDbl(dbocitems.Item(0, inid).Value)
                ' Quantity from column 0 is set before the formula and sale price calculations run
                ' on the loaded values.
                AplicarFormula()
                CalculoPreciosVenta()
                ' The processed mark is written to column 12.
                dbocitems.Item(12, inid).Value = 1 'indico que ya esta procesada
                cargados += 1
                txtcosto.Focus()
            Else
                MsgBox("¡No existe el codigo " & dbocitems.Item(1, inid).Value & "!", MsgBoxStyle.Exclamation, "Código no registrado")
                noencontre += 1
            End If
        Else
            'no siguio ninguna condicion, no hay nada qué hacer
            If dbocitems.Rows.Count = 0 Then
                ' Reached only when the row was skipped, and shown only if the order grid has no
                ' rows.
                MsgBox("¡No hay Items sin procesar en el documento, quizas no tiene items o ya fueron procesados en otra compra!", MsgBoxStyle.Exclamation, "Sin Items para Incluir")
            End If
        End If
    End Sub
    Private Sub compras_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' TipTon is reset and the form is disposed as it closes.
        TipTon = False
        Me.Dispose()
    End Sub


    Private Sub LlenarListados()
        ' Columns and panels are reset and the main panel is locked before the lists are rebuilt.
        LocalColumns()
        IniciarPpanel1()
        LockPanelPPal(True)

        ' The document currency list offers the main currency plus up to two extra ones with
        ' non-empty names, and defaults to the main one.
        cmbtipomenda.Items.Clear()
        cmbtipomenda.Items.Add(Mone.ToString())
        If Not (Monex1.ToString = "") Then cmbtipomenda.Items.Add(Monex1.ToString())
        If Not (Monex2.ToString = "") Then cmbtipomenda.Items.Add(Monex2.ToString())
        cmbtipomenda.Text = Mone.ToString()
        lblformat.Text = Mone.ToString()
        'fin moneda documento 

        'TIPO DE DOCUMENTO DE COMPRA SELECCIONADO.
        cmbprotocolo.Items.Clear()
        cmbprotocolo.Items.Add("Orden de Compra")
        cmbprotocolo.Items.Add("Recepción previa")
        cmbprotocolo.Text = "Orden de Compra"
        'tipo de documento que envia
        cmbtipodoc.Items.Clear()
        ' Types are added in the order 0, 1, 5, 2, 3, so from the third entry on a list position
        ' differs from the type code. The first type is selected by default.
        cmbtipodoc.Items.Add(TipoDocCompraGastosSTR(0))
        cmbtipodoc.Items.Add(TipoDocCompraGastosSTR(1))
        cmbtipodoc.Items.Add(TipoDocCompraGastosSTR(5))
        cmbtipodoc.Items.Add(TipoDocCompraGastosSTR(2))
        cmbtipodoc.Items.Add(TipoDocCompraGastosSTR(3))

        cmbtipodoc.Text = TipoDocCompraGastosSTR(0)    'deja seleccionado el primer tipo de documento

        'Procedencia nacional o de importacion
        cmbambito.Items.Clear()
        cmbambito.Items.Add("Nacional")
        cmbambito.Items.Add("De Importación")
        cmbambito.Text = "Nacional"


        'contado o credito
        cmbcondicion.Items.Clear()
        cmbcondicion.Items.Add("Contado")
        cmbcondicion.Items.Add("Crédito")
        cmbcondicion.Text = "Contado"

        ' The debt definition list offers only the main and the first extra currency. Its default
        ' comes from DevMonedaSTR(CuentasEnDivisasShort).
        cmbDefinitionDeuda.Items.Clear()
        cmbDefinitionDeuda.Items.Add(Mone.ToString())
        If Not (Monex1.ToString = "") Then cmbDefinitionDeuda.Items.Add(Monex1.ToString())
        cmbDefinitionDeuda.Text = DevMonedaSTR(CuentasEnDivisasShort)


        ' The import tax list is filled and set to the tax name for code 1.
        Dev_Tax_ListAdd(cmbivaImporta1)
        cmbivaImporta1.Text = DevTaxNameSTR(1)
    End Sub

End Class
