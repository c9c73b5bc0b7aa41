Imports MySql.Data.MySqlClient
Imports System.Media
Imports System.Data.OleDb
Imports System.Drawing.Printing
Partial Public Class Gastos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Validates the expense on screen, then saves it. A new entry is inserted; otherwise the
    ''' existing row is updated. A fiscal document is also written to the purchase book. When f2
    ''' allows it, the supplier debt is created or edited and the payment window opens. Every failed
    ''' check shows a message and leaves with nothing saved. After a save, the form is reset and the
    ''' list for the current period is reloaded.
    ''' </summary>
    Private Sub btnaplica_Click(sender As Object, e As EventArgs) Handles btnaplica.Click
        ' A zero total leaves at once, with no message. A label text that CDbl cannot read raises
        ' an error here.
        If CDbl(lbltotalGasto.Text) = 0 Then Return
        If txtprov.Text = "" Or txtrifprov.Text = "" Then
            MsgBox("¡Debe seleccionar un proveedor!", vbExclamation, "Gastos")
            Exit Sub
        ElseIf txtrifprov.Text = "" Then
            MsgBox("¡Debe escribir el " & IDpais.ToString & " del Proveedor!", MsgBoxStyle.Information, "datos incompletos")
            txtrifprov.Focus()
            Exit Sub
        End If
        ' The document type code from TipoDocCompraGastosINT picks the branch below: 0 invoice, 1
        ' credit note, 4 debit note, 2 receipt, anything else other. Each branch strips
        ' apostrophes and spaces and writes the result back to the text box, so the cleaned value
        ' is what later checks and queries see.
        Call PreparaTipoDoc()
        Dim idMoneda As Byte = DevMonedaID(cmbtipomenda.Text)
        If TipoDocCompraGastosINT(cmbtipodoc.Text) = 0 Then ''TMP_TIPODOCCOMPRA >> facturas
            txtnumfac.Text = Trim(Replace(txtnumfac.Text, "'", ""))
            txtcontrol.Text = Trim(Replace(txtcontrol.Text, "'", ""))
            If txtnumfac.Text = "" Then
                MsgBox("¡Debe especificar el numero de factura!", vbExclamation, "Gastos")
                txtnumfac.Focus()
                Exit Sub
            ElseIf txtcontrol.Text = "" Then
                MsgBox("¡Debe especificar el numero de control!", vbExclamation, "Gastos")
                txtcontrol.Focus()
                Exit Sub
            End If
            If cmbcaracteristicas.Text = "" Then
                MsgBox("¡Debe seleccionar las caracteristicas de la Factura!", MsgBoxStyle.Information, "datos incompletos")
                Exit Sub
            End If
        ElseIf TipoDocCompraGastosINT(cmbtipodoc.Text) = 1 Then ''NOTA DE CREDITO
            txtnumfac.Text = Trim(Replace(txtnumfac.Text, "'", ""))
            If txtnumfac.Text = "" Then
                MsgBox("¡Falta el Numero de Nota de Credito (0)!", MsgBoxStyle.Information, "datos incompletos")
                txtnumfac.Focus()
                Exit Sub
            End If

            txtcontrol.Text = Trim(Replace(txtcontrol.Text, "'", ""))
            If txtcontrol.Text = "" Then
                MsgBox("¡Falta el Numero de Control (00-00000)!", MsgBoxStyle.Information, "datos incompletos")
                txtcontrol.Focus()
                Exit Sub
            End If
            txtna.Text = Trim(Replace(txtna.Text, "'", ""))
            If txtna.Text = "" Then
                MsgBox("¡Falta el Numero Factura afectada (0)!", MsgBoxStyle.Information, "datos incompletos")
                txtna.Focus()
                Exit Sub
            End If
            If cmbcaracteristicas.Text = "" Then
                MsgBox("¡Debe seleccionar las caracteristicas de la Factura!", MsgBoxStyle.Information, "datos incompletos")
                Exit Sub
            Else
                ' A credit note must point to an existing document. The affected number is looked
                ' up in both purchases and expenses for this supplier. The user is warned only
                ' when neither lookup finds it, and may still go on.
                If cmbtipodoc.Text = TipoDocCompraGastosSTR(1) Then
                    If VerificarSiExisteoNoDocCompra(Trim(txtna.Text), Val(txtidprov.Text)) = False And VerificarSiExisteoNoDocGasto(Trim(txtna.Text), Val(txtidprov.Text)) = False Then
                        MsgBox("¡No existe el numero de Documento afectado " & txtna.Text & ", del proveedor " & txtprov.Text & "!", vbExclamation, "Documento afectado no encontrado")
                        Dim re As Short = MsgBox("¿Desea continuar con la Nota de Crédito de Igual manera?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Procesar Nota de Crédito")
                        If re = MsgBoxResult.No Then Exit Sub
                    End If
                End If
            End If
        ElseIf TipoDocCompraGastosINT(cmbtipodoc.Text) = 4 Then 'debito
            txtnumfac.Text = Trim(Replace(txtnumfac.Text, "'", ""))
            If txtnumfac.Text = "" Then
                MsgBox("¡Falta el Numero de Nota de Débito (0)!", MsgBoxStyle.Information, "datos incompletos")
                txtnumfac.Focus()
                Exit Sub
            End If

            txtcontrol.Text = Trim(Replace(txtcontrol.Text, "'", ""))
            If txtcontrol.Text = "" Then
                MsgBox("¡Falta el Numero de Control (00-00000)!", MsgBoxStyle.Information, "datos incompletos")
                txtcontrol.Focus()
                Exit Sub
            End If
            txtna.Text = Trim(Replace(txtna.Text, "'", ""))
            If txtna.Text = "" Then
                MsgBox("¡Falta el Numero Factura afectada (0)!", MsgBoxStyle.Information, "datos incompletos")
                txtna.Focus()
                Exit Sub
            End If
            If cmbcaracteristicas.Text = "" Then
                MsgBox("¡Debe seleccionar las caracteristicas de la Factura!", MsgBoxStyle.Information, "datos incompletos")
                Exit Sub
            End If
        ElseIf TipoDocCompraGastosINT(cmbtipodoc.Text) = 2 Then  ''RECIBO
            txtnumfac.Text = Trim(Replace(txtnumfac.Text, "'", ""))
            If txtnumfac.Text = "" Then
                ' With ChkSinNroDoc checked, an empty receipt number becomes "0" for now. It is
                ' replaced by the new reference before the insert.
                If ChkSinNroDoc.Checked = False Then
                    MsgBox("¡Falta el Numero de Recibo (0)!", MsgBoxStyle.Information, "datos incompletos")
                    txtnumfac.Focus()
                    Exit Sub
                Else
                    txtnumfac.Text = "0"
                End If
            End If
            ' Receipts are never fiscal, so AddtoBookCompran stays False and nothing reaches the
            ' purchase book.
            chkentra.CheckState = 0
        Else 'Otro
            txtnumfac.Text = Trim(Replace(txtnumfac.Text, "'", ""))
            If txtnumfac.Text = "" Then
                If ChkSinNroDoc.Checked = False Then
                    MsgBox("¡Falta el Numero de Documento (0)!", MsgBoxStyle.Information, "datos incompletos")
                    txtnumfac.Focus()
                    txtnumfac.Focus()
                    Exit Sub
                Else
                    txtnumfac.Text = "0"
                End If
            End If
            chkentra.CheckState = 0
        End If
        ' Non-numeric rate text becomes 0. A document in a currency other than Mone then stops at
        ' the next check, because its rate must be non-zero.
        If IsNumeric(txttasacambio.Text) = False Then txttasacambio.Text = 0
        If cmbtipomenda.Text <> Mone.ToString And CDbl(txttasacambio.Text) = 0 Then
            MsgBox("¡Si la moneda del documento es distino a la principal debe definir la tasa de cambio correspondiente!", MsgBoxStyle.Information, "Falta tasa de cambio del valor moneda")
            Exit Sub
        End If
        ' A credit purchase needs a supplier id. Val of an empty box gives 0, which is rejected.
        If LoDevConditionINT(cmbcondicion.Text) = 1 Then  ''Si es a credito
            If Val(txtidprov.Text) = 0 Then
                MsgBox("¡Debe seleccionar un proveedor para agregar una compra a credito!", MsgBoxStyle.Exclamation, "Gastos")
                Exit Sub
            End If
        End If
        ' HOY is the cash date from Main. Neither the emission date nor the application date may
        ' be later than it.
        Dim HOY As Date = eformatTime(Main.LblFecaja.Text)
        Dim DateApp As Date = eformatTime(txtdateaplica.Text)
        Dim DateEmi As Date = eformatTime(txtdateemite.Text)
        If eformatTime(txtdateemite.Text) > HOY Then
            MsgBox("¡La fecha seleccionada es mayor a la actual!", MsgBoxStyle.Exclamation, "Gastos")
            txtdateemite.Focus()
            Exit Sub
        ElseIf DateApp > HOY Then
            MsgBox("¡La fecha de aplicación es mayor a la actual!", MsgBoxStyle.Exclamation, "Gastos")
            txtdateaplica.Focus()
            Exit Sub

        ElseIf DateApp > HOY Then
            MsgBox("¡No puede Registrar una compra con fecha de Aplicación superior a la actual!", vbExclamation, "Fecha de Registro: " & txtdateaplica.Text & " -  Fecha de Hoy: " & Main.LblFecaja.Text)
            txtdateaplica.Focus() : Exit Sub
        Else
            ' This compares only months and years. Emitted 15/05 and applied 20/04 of the same
            ' year asks for confirmation. Emitted 20/12 of one year and applied 10/01 of the next
            ' does not ask, because the application year is greater.
            If DateApp.Month < DateEmi.Month And DateApp.Year <= DateEmi.Year Then
                MsgBox("¡El Mes (Fecha)de Aplicación de esta compra es menor al mes(Periodo) en curso!", vbExclamation, "Fecha de Registro: " & txtdateaplica.Value & " Fecha de Hoy: " & Main.LblFecaja.Text)
                Dim re1 As Short = MsgBox("Fecha de Emisión: " & txtdateemite.Value & ",Fecha de Aplicación: " & txtdateaplica.Text & vbNewLine & "¿Desea Permitir este Cambio? ", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Fecha de Aplicación distinta a Emisión")
                If re1 = vbNo Then txtdateaplica.Focus() : Exit Sub
            End If
        End If
        ' The empty text and the "¡Personalizar la Cuenta!" entry both count as no expense
        ' account.
        If cmbgastos.Text = "" Or cmbgastos.Text = "¡Personalizar la Cuenta!" Then
            MsgBox("Descripción de Gasto No Valido", MsgBoxStyle.Exclamation, "Tipo de Gasto / Servicio")
            cmbgastos.Focus()
            Exit Sub
        ElseIf txtdescribo.Text = "" Then
            MsgBox("Especifique una Descipción Breve del Gasto", MsgBoxStyle.Exclamation, "Especifique Detalle de Gasto / Servicio")
            txtdescribo.Focus()
            Exit Sub
        End If
        Dim Cadena1 As String
        Dim oldstatus As String
        ' Cadena1 is read before a credit note forces the condition combo to LoDevConditionSTR(0).
        ' The summary message therefore shows the condition the user had chosen.
        oldstatus = LoDevConditionSTR(0)
        Cadena1 = LoDevConditionSTR(LoDevConditionINT(cmbcondicion.Text))

        Dim f2 As Boolean = True
        If TipoDocCompraGastosINT(cmbtipodoc.Text) = 1 Then
            cmbcondicion.Text = LoDevConditionSTR(0)
        Else
            If Cadena1 = LoDevConditionSTR(0) Then
            End If
        End If
        ' f2 is cleared only when the document is not fiscal and the lookup of the text "0" gives
        ' 0. f2 decides whether the debt and payment step below runs.
        If chkentra.CheckState = 0 And LoDevConditionINT(CStr(0)) = 0 Then
            f2 = False
        End If
        ' Shows a summary of the document before the final confirmation. Nothing has been written
        ' yet, so No leaves the database untouched.
        MsgBox("Proveedor: " & Microsoft.VisualBasic.Left(txtprov.Text.ToUpper, 30) & vbNewLine & cmbcaracteristicas.Text & " " & txtnumfac.Text & vbNewLine & "Control # " & txtcontrol.Text & vbNewLine & "Condición: " & Cadena1 & vbNewLine & "Fecha de Documento: " & txtdateemite.Text & vbNewLine & "Fecha de Vencimiento: " & txtdatevence.Text & vbNewLine & "Fecha de Aplicación: " & txtdateaplica.Text & vbNewLine & Label6.Text, MsgBoxStyle.Information, "Datos del Documento")
        Dim re2 As Short
        re2 = MsgBox("¿Seguro que desea Guardar y Aplicar esta compra de Gastos?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Gastos y Servicios")
        If re2 = vbNo Then Exit Sub
        Dim ultregistro As Integer = 0
        Dim AddtoBookCompran As Boolean = False
        ' Mount stays in the document currency and is stored as gbtotal. MountAjus and PagadoAjust
        ' are the same totals converted for the debt and gotrsaldoajustado.
        Dim Mount As Double = CDbl(lbltotalGasto.Text)
        Dim MountAjus As Double = CDbl(lbltotalGasto.Text)
        Dim PagadoAjust As Double = CDbl(lblpagadodeuda.Text)
        ' A principal-currency document can reach this point with rate 0. Its rate is then filled
        ' from the collection rate of the CuentasEnDivisasShort currency.
        If IsNumeric(txttasacambio.Text) = False Then txttasacambio.Text = DevMonedaValorcambioDeCobroDBL(DevMonedaSTR(CuentasEnDivisasShort))
        If CDbl(txttasacambio.Text) = 0 Then txttasacambio.Text = DevMonedaValorcambioDeCobroDBL(DevMonedaSTR(CuentasEnDivisasShort))
        ' For a foreign currency, the totals are divided by the rate and formatted with decTot.
        ' For example, a total of 1000 at rate 40 gives 25.
        If idMoneda > 0 Then
            MountAjus = My_Formati(MountAjus / CDbl(txttasacambio.Text), decTot, 0)
            PagadoAjust = My_Formati(PagadoAjust / CDbl(txttasacambio.Text), decTot, 0)
        End If
        ' The expense document type is mapped to the code the debt routines use.
        Dim idtipodoc As Byte = ConvertTipoDocForDeuda(TipoDocCompraGastosINT(cmbtipodoc.Text))
        ' When Crear is 0, a new row is inserted. Any other value updates the row whose gref is
        ' held in LblCompran.
        If Crear = 0 Then  ''rev
            ' A duplicate is the same supplier, document number and control number. A failed
            ' connection in this check counts as no duplicate.
            If VerificarSiExisteoNoGasto(Val(txtidprov.Text), txtnumfac.Text, txtcontrol.Text) = True Then
                MsgBox("¡Ya existe una compra con estos mismos datos!", vbExclamation, "Existe una posible dualidad con esta compra")
                Exit Sub
            End If
            ' AumentarNumbers supplies the new reference. It becomes gref and, for documents with
            ' no number, the document number too.
            ultregistro = AumentarNumbers("f"c)
            LblCompran.Text = ultregistro

            ' This runs after the duplicate check, which was made with the number "0".
            If ChkSinNroDoc.Checked = True Then
                txtnumfac.Text = ultregistro
            End If
            ' Text fields are cut to their column sizes: name 140, RIF 22 with dots removed,
            ' description 70, account 15. The fourth base, the fourth IVA values and gpagado are
            ' written as 0. A False result stops the method before the book and the debt are
            ' touched.
            If CrearVarios("INSERT INTO lista_gastos(gref,gfecha,gfechaa,gnumerof,gncontrol,gnafect,gidprov,gprovnombre,gprovrif,gfechavence,gdescribe,gstatus,gb1,gb2,gb3,gb4,gbex,gbiva1,gbiva2,gbiva3,gbiva4,gvaliv1,gvaliv2,gvaliv3,gvaliv4,gbtotal,gotrsaldoajustado,gtipo,gfiscal,gnota,gusuario,gequipo,gintro,gtasacambio,gpagado,gmoneda,g_flete2,gdefine,gpercibido,gigtf,bpagoscode) VALUES" &
                 "(" & ultregistro & ",'" & FechaFormatedYMD(txtdateemite.Text) & "','" & FechaFormatedYMD(txtdateaplica.Text) & "','" & MySqlHelper.EscapeString(txtnumfac.Text) & "','" & MySqlHelper.EscapeString(txtcontrol.Text) & "','" & MySqlHelper.EscapeString(txtna.Text) & "'," & Val(txtidprov.Text) & ",'" & MySqlHelper.EscapeString(Microsoft.VisualBasic.Left(Replace(txtprov.Text.ToUpper, "'", ""), 140)) & "','" & MySqlHelper.EscapeString(Microsoft.VisualBasic.Left(Replace(Replace(txtrifprov.Text, ".", ""), "'", ""), 22)) & "','" & FechaFormatedYMD(txtdatevence.Text) & "','" & MySqlHelper.EscapeString(Microsoft.VisualBasic.Left(Replace(txtdescribo.Text, "'", ""), 70)) & "','" & Microsoft.VisualBasic.Left(Replace(cmbgastos.Text, "'", ""), 15) & "'," & PrepararMontosDBLparaDB(CDbl(txtbase1.Text)) & "," & PrepararMontosDBLparaDB(CDbl(txtbase2.Text)) & "," & PrepararMontosDBLparaDB(CDbl(txtbase3.Text)) & "," & 0 & "," & PrepararMontosDBLparaDB(CDbl(txtexento.Text)) & "," & PrepararMontosDBLparaDB(CDbl(lbli1.Text)) & "," & PrepararMontosDBLparaDB(CDbl(lbli2.Text)) & "," & PrepararMontosDBLparaDB(CDbl(lbli3.Text)) & "," & 0 & "," & PrepararMontosDBLparaDB(LocalIva(0)) & "," & PrepararMontosDBLparaDB(LocalIva(1)) & "," & PrepararMontosDBLparaDB(LocalIva(2)) & ",0," & PrepararMontosDBLparaDB(Mount) & "," & PrepararMontosDBLparaDB(MountAjus) & "," & LoDevConditionINT(cmbcondicion.Text) & "," & CInt(chkentra.CheckState) & ",'" & TipoDocCompraGastosINT(cmbtipodoc.Text) & "','" & UsuarioEnMemoriaTemporal & "','" & YoSoy & "'," & CInt(DevolverCaracteristicasINT(cmbcaracteristicas.Text)) & "," & PrepararMontosDBLparaDB(CDbl(txttasacambio.Text)) & "," & PrepararMontosDBLparaDB(0) & "," & DevMonedaID(cmbtipomenda.Text) & "," & Val(chknodeducible.CheckState) & ",0," & PrepararMontosDBLparaDB(CDbl(txtpercibido.Text)) & "," & PrepararMontosDBLparaDB(CDbl(txtigtf.Text)) & "," & Val(LblPedidoE.Text) & ")", 0) = True Then
                ' Only a fiscal document, with chkentra checked, goes to the purchase book.
                If chkentra.CheckState = CheckState.Checked Then
                    AddtoBookCompran = True
                End If
            Else
                MsgBox("¡Imposible almacenar este gasto,por favor verifique los datos!", MsgBoxStyle.Critical, "Gastos y Servicios")
                Exit Sub
            End If
        Else
            ultregistro = Val(LblCompran.Text)
            If ChkSinNroDoc.Checked = True Then
                txtnumfac.Text = ultregistro
            End If
            ' The update keeps the same gref, so the book entry and the debt below stay tied to
            ' this reference.
            If CrearVarios("UPDATE lista_gastos set gfecha='" & FechaFormatedYMD(txtdateemite.Text) & "',gfechaa='" & FechaFormatedYMD(txtdateaplica.Text) & "',gnumerof='" & MySqlHelper.EscapeString(txtnumfac.Text) & "',gncontrol='" & MySqlHelper.EscapeString(txtcontrol.Text) & "',gnafect='" & MySqlHelper.EscapeString(txtna.Text) & "',gidprov=" & Val(txtidprov.Text) & ",gprovnombre='" & MySqlHelper.EscapeString(Microsoft.VisualBasic.Left(Replace(txtprov.Text.ToUpper, "'", ""), 140)) & "',gprovrif='" & MySqlHelper.EscapeString(Microsoft.VisualBasic.Left(Replace(Replace(txtrifprov.Text, ".", ""), "'", ""), 22)) & "',gfechavence='" & FechaFormatedYMD(txtdatevence.Text) & "',gdescribe='" & MySqlHelper.EscapeString(Microsoft.VisualBasic.Left(Replace(txtdescribo.Text, "'", ""), 70)) & "',gstatus='" & Microsoft.VisualBasic.Left(Replace(cmbgastos.Text, "'", ""), 15) & "',gb1=" & PrepararMontosDBLparaDB(CDbl(txtbase1.Text)) & ",gb2=" & Replace(CDbl(txtbase2.Text), ",", ".") & ",gb3=" & PrepararMontosDBLparaDB(CDbl(txtbase3.Text)) & ",gb4=" & PrepararMontosDBLparaDB(0) & ",gbex=" & PrepararMontosDBLparaDB(CDbl(txtexento.Text)) & ",gbiva1=" & PrepararMontosDBLparaDB(CDbl(lbli1.Text)) & ",gbiva2=" & PrepararMontosDBLparaDB(CDbl(lbli2.Text)) & ",gbiva3=" & PrepararMontosDBLparaDB(CDbl(lbli3.Text)) & ",gbiva4=" & 0 & ",gvaliv1=" & PrepararMontosDBLparaDB(LocalIva(0)) & ",gvaliv2=" & PrepararMontosDBLparaDB(LocalIva(1)) & ",gvaliv3=" & PrepararMontosDBLparaDB(LocalIva(2)) & ",gvaliv4=0,gbtotal=" & PrepararMontosDBLparaDB(Mount) & ",gotrsaldoajustado=" & PrepararMontosDBLparaDB(MountAjus) & ",gtipo=" & LoDevConditionINT(cmbcondicion.Text) & ",gintro=" & CInt(DevolverCaracteristicasINT(cmbcaracteristicas.Text)) & ",gfiscal=" & Val(chkentra.CheckState) & ",gusuario='" & UsuarioEnMemoriaTemporal & "',gequipo='" & YoSoy & "',gnota=" & TipoDocCompraGastosINT(cmbtipodoc.Text) & ",gtasacambio=" & PrepararMontosDBLparaDB(CDbl(txttasacambio.Text)) & ",gmoneda=" & DevMonedaID(cmbtipomenda.Text) & ",g_flete2=" & Val(chknodeducible.CheckState) & ",gdefine=0,gpercibido=" & PrepararMontosDBLparaDB(CDbl(txtpercibido.Text)) & ",gigtf=" & PrepararMontosDBLparaDB(CDbl(txtigtf.Text)) & ",bpagoscode=" & Val(LblPedidoE.Text) & " where gref='" & ultregistro & "'", 0) = True Then
                If chkentra.CheckState = CheckState.Checked Then
                    ' The existing book row for this reference is deleted first. The insert below
                    ' then replaces it rather than adding a second row.
                    CrearVarios("delete from lbcompras where lbref=" & ultregistro, 1)
                    AddtoBookCompran = True
                End If
            Else
                MsgBox("¡Imposible Modificar este Gasto,por favor verifique los datos!", MsgBoxStyle.Critical, "Gastos y Servicios")
                Exit Sub
            End If
        End If
        If AddtoBookCompran Then
            Dim tipocp As Integer = 0 'para factura
            Dim factord As String
            Dim nafectd As String
            Dim numerofd As String
            Dim plusordth As String
            ' Credit notes get a "-" prefix on every amount, so they enter the book as negative; a
            ' Mount of 150 is passed as "-150". Notes carry their own number and the affected
            ' number. Invoices and other documents put their number in the invoice field instead.
            If cmbtipodoc.Text = TipoDocCompraGastosSTR(1) Then
                tipocp = 1
                factord = ""
                nafectd = txtna.Text
                numerofd = txtnumfac.Text
                plusordth = "-"
            ElseIf cmbtipodoc.Text = TipoDocCompraGastosSTR(4) Then
                tipocp = 4
                factord = ""
                nafectd = txtna.Text
                numerofd = txtnumfac.Text
                plusordth = ""
            Else
                tipocp = 0
                factord = txtnumfac.Text
                nafectd = ""
                numerofd = ""
                plusordth = ""
            End If
            Dim UploadOk As Boolean = False
            ' The success message appears only when the book insert returns True. On failure no
            ' message is shown, but the expense row already saved stays in place.
            If Inst_Add_LibroCompras(ultregistro, txtdateemite.Value, txtdateaplica.Text, txtrifprov.Text, txtprov.Text.ToUpper, factord, numerofd, txtcontrol.Text, tipocp, 0, nafectd, plusordth & Mount, plusordth & 0, plusordth & CDbl(lblpcostoexento.Text), plusordth & CDbl(lblpcosto1.Text), plusordth & CDbl(lbli1.Text), plusordth & CDbl(lblpcosto2.Text), plusordth & CDbl(lbli2.Text), plusordth & CDbl(lblpcosto3.Text), plusordth & CDbl(lbli3.Text), LocalIva(0), LocalIva(1), LocalIva(2), 0, 0, 0, lblpcostopercibido.Text, lblpigtf.Text, "", "", 1, "", "") = True Then
                MsgBox("¡Reporte de Gastos Modificado y Aplicado satisfactoriamente!" & vbNewLine & "(Aplicado al Libro de Compras)", vbInformation, "Compras y Gastos")
                UploadOk = True
            End If
            If UploadOk = True And cmbtipodoc.Text = TipoDocCompraGastosSTR(1) Then
            End If
        Else
            MsgBox("¡Reporte de Gastos Modificado y Aplicado satisfactoriamente!" & vbNewLine & "(No ingresa al Libro de Compras)", vbInformation, "Compras y Gastos")
        End If

        ''Registramos o Anulamos la deuda por pagar
        If f2 Then
            Dim datentcr() As Integer = DevIDCreditoSupplierAndMoneda(Val(txtidprov.Text), ultregistro)
            If datentcr.Length > 1 Then
                Dim idcredito As Integer = datentcr(0)
                Dim idMonedaDeuda As Byte = datentcr(1)
                Dim nuevaMoneda As Byte = DevMonedaID(cmbtipomenda.Text)
                Dim mdo As Byte = 2 'credito normal
                If Inst_CrearEditarDeudaSupplierxDocs(idcredito, mdo, Val(txtidprov.Text), 0, idtipodoc, txtnumfac.Text, txtdateemite.Text, txtdatevence.Text, nuevaMoneda, MountAjus, PagadoAjust, CDbl(txttasacambio.Text), 0, ultregistro, "", GetIdNombreCaja(EstacionDiarioTurno), UsuarioEnMemoriaTemporal, 0, txtdescribo.Text) = True Then
                    ' Only credit purchases announce a new debt. A cash debt is still recorded by
                    ' the call above.
                    If LoDevConditionINT(cmbcondicion.Text) = 1 Then
                        MsgBox("¡Nueva Deuda por Pagar Creada satisfactoriamente!", vbInformation, "Cuentas por pagar en proceso")
                    End If
                End If

            End If
            ' The payment window opens modally, and only if it is not already open.
            ' PrepararEntorno must run before ShowDialog so the window opens on this supplier and
            ' reference.
            If FormIsOpenYet("PagoProveedores") = False Then
                Dim flujopaypro As Byte = 2 'pago manual
                Dim showhidetap As Byte = 1
                PagoProveedores.PrepararEntorno(showhidetap, Val(txtidprov.Text), ultregistro, flujopaypro, LoDevConditionINT(cmbcondicion.Text), Main.LblFecaja.Text)
                PagoProveedores.ShowDialog()
            End If
        End If
        ' Keeps the last supplier as name, RIF and id, separated by "ƒ", after the form is
        ' cleared.
        Lastprov.Length = 0
        Lastprov.Append(txtprov.Text + "ƒ" + txtrifprov.Text + "ƒ" + txtidprov.Text)
        ' The reset mirrors the cancel button and also restores the default document type,
        ' features and condition. The list is then reloaded for the period chosen in cmbmoving and
        ' the two date pickers.
        LIMPIAR_tODOS()
        btnaplica.Enabled = False
        btnfin.Enabled = False
        LblCompran.Text = "" 'usamos LblCOMPRAN.text para bloquear el boton guardarycerrar
        LockAll(False)
        cmbtipodoc.Text = TipoDocCompraGastosSTR(0)
        cmbcaracteristicas.Text = "Forma Libre"
        cmbcondicion.Text = "Contado"
        tledit.Enabled = False
        tlkill.Enabled = False
        TlSeePayWay.Enabled = False
        CargarGastos(date1.Text, date2.Text, cmbmoving.Text)
    End Sub

End Class
