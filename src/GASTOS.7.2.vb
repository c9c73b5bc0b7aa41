Imports System.IO.Ports
Imports System.Math
Imports Clinicas.Printer
Imports MySql.Data.MySqlClient
Imports MySql.Data
Imports System.Drawing.Printing
Imports TfhkaNet.IF.VE

Partial Public Class gastos
    Inherits Form


    ''' <summary>
    ''' Runs every validation first and leaves with Exit Sub at the first failure, so nothing
    ''' reaches the database until all checks pass. It then inserts or updates the lista_gastos row,
    ''' may add a matching lbcompras (purchase book) row and a withholding line, registers payments,
    ''' and finally resets the form and reloads the expense list.
    ''' </summary>
    Private Sub btnaplica_Click(sender As Object, e As EventArgs) Handles btnaplica.Click
        ' With CheckBox1 unchecked the provider id is forced to 0. Val(txtidprov.Text) then yields
        ' 0 everywhere below, so a credit purchase is refused at the provider check and the row is
        ' stored with provider 0.
        If CheckBox1.CheckState = CheckState.Unchecked Then txtidprov.Text = 0
        ' In VB a String compared with Nothing is also True for an empty string, so both the
        ' provider name and its identifier must hold some text.
        If Me.txtprov.Text = Nothing Or Me.txtrifprov.Text = Nothing Then
            MsgBox("¡Debe seleccionar un proveedor!", MsgBoxStyle.Exclamation, "Gastos")
            Exit Sub
        End If
        If Me.txtrifprov.Text = Nothing Then
            MsgBox("¡Debe escribir el " & IDpais.ToString & " del Proveedor!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "datos incompletos")
            Me.txtrifprov.Focus()
            Exit Sub
        End If
        PreparaTipoDoc()

        ' Each document-type code has its own required fields. Single quotes are stripped and the
        ' text trimmed because txtnumfac is later concatenated between quotes into the SQL
        ' statements.
        If TipoDocCompraGastosINT(cmbtipodoc.Text) = 0 Then 'FACTURAS DE PROVEEDOR NORMAL
            txtnumfac.Text = Trim(Replace(txtnumfac.Text, "'", ""))
            txtcontrol.Text = Trim(Replace(txtcontrol.Text, "'", ""))
            If Me.txtnumfac.Text = Nothing Then
                MsgBox("¡Debe especificar el numero de factura!", MsgBoxStyle.Exclamation, "Gastos")
                Me.txtnumfac.Focus()
                Exit Sub
            End If
            If Me.txtcontrol.Text = Nothing Then
                MsgBox("¡Debe especificar el numero de control!", MsgBoxStyle.Exclamation, "Gastos")
                Me.txtcontrol.Focus()
                Exit Sub
            End If
            If cmbcaracteristicas.Text = Nothing Then
                MsgBox("¡Debe seleccionar las caracteristicas de la Factura!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "datos incompletos")
                Exit Sub
            End If
        ElseIf TipoDocCompraGastosINT(cmbtipodoc.Text) = 1 Then 'Nota de Credito de Proveedor
            txtnumfac.Text = Trim(Replace(txtnumfac.Text, "'", ""))
            If Me.txtnumfac.Text = Nothing Then
                MsgBox("¡Falta el Numero de Nota de Credito (0)!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "datos incompletos")
                Me.txtnumfac.Focus()
                Exit Sub
            End If
            txtcontrol.Text = Trim(Replace(txtcontrol.Text, "'", ""))
            If Me.txtcontrol.Text = "" Then
                MsgBox("¡Falta el Numero de Control (00-00000)!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "datos incompletos")
                Me.txtcontrol.Focus()
                Exit Sub
            End If
            txtna.Text = Trim(Replace(txtna.Text, "'", ""))
            If Me.txtna.Text = Nothing Then
                MsgBox("¡Falta el Numero Factura afectada (0)!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "datos incompletos")
                Me.txtna.Focus()
                Exit Sub
            End If
            If cmbcaracteristicas.Text = Nothing Then
                MsgBox("¡Debe seleccionar las caracteristicas de la Factura!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "datos incompletos")
                Exit Sub
            End If
            ' The affected document is searched among both purchases and expenses of the same
            ' provider id. Only when it is missing from both is the user warned, and the user may
            ' still choose to continue.
            If cmbtipodoc.Text = TipoDocCompraGastosSTR(1) Then
                'Verificar si la Nota de Credito que se va Afectar existe
                If VerificarSiExisteoNoDocCompra(Trim(txtna.Text), Val(txtidprov.Text)) = False And VerificarSiExisteoNoDocGasto(Trim(txtna.Text), Val(txtidprov.Text)) = False Then
                    MsgBox("¡No existe el numero de Documento afectado " & txtna.Text & ", del proveedor " & txtprov.Text & "!", MsgBoxStyle.Exclamation, "Documento afectado no encontrado")
                    Dim b2 As Short
                    b2 = MsgBox("¿Desea continuar con la Nota de Crédito de Igual manera?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Procesar Nota de Crédito")
                    If b2 = vbNo Then Exit Sub
                End If
            End If
        ElseIf TipoDocCompraGastosINT(cmbtipodoc.Text) = 4 Then 'Nota de Debito de Proveedor
            txtnumfac.Text = Trim(Replace(txtnumfac.Text, "'", ""))
            If Me.txtnumfac.Text = Nothing Then
                MsgBox("¡Falta el Numero de Nota de Débito (0)!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "datos incompletos")
                Me.txtnumfac.Focus()
                Exit Sub
            End If
            txtcontrol.Text = Trim(Replace(txtcontrol.Text, "'", ""))
            If Me.txtcontrol.Text = "" Then
                MsgBox("¡Falta el Numero de Control (00-00000)!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "datos incompletos")
                Me.txtcontrol.Focus()
                Exit Sub
            End If
            txtna.Text = Trim(Replace(txtna.Text, "'", ""))
            If Me.txtna.Text = Nothing Then
                MsgBox("¡Falta el Numero Factura afectada (0)!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "datos incompletos")
                Me.txtna.Focus()
                Exit Sub
            End If
            If cmbcaracteristicas.Text = Nothing Then
                MsgBox("¡Debe seleccionar las caracteristicas de la Factura!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "datos incompletos")
                Exit Sub
            End If
        ElseIf TipoDocCompraGastosINT(cmbtipodoc.Text) = 2 Then 'Recibos de Compra
            txtnumfac.Text = Trim(Replace(txtnumfac.Text, "'", ""))
            If Me.txtnumfac.Text = Nothing Then
                MsgBox("¡Falta el Numero de Recibo (0)!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "datos incompletos")
                Me.txtnumfac.Focus()
                Exit Sub
            End If
            chkentra.CheckState = CheckState.Unchecked
        Else '----------------------No es factura ni tickets ni recibos solo es un gasto IVA
            txtnumfac.Text = Trim(Replace(txtnumfac.Text, "'", ""))
            If Me.txtnumfac.Text = Nothing Then
                MsgBox("¡Falta el Numero de Documento (0)!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "datos incompletos")
                Me.txtnumfac.Focus()
                Exit Sub
            End If
            chkentra.CheckState = CheckState.Unchecked
        End If

        ' A non-numeric rate becomes 0 so the later CDbl calls cannot throw. For example, an empty
        ' box becomes "0".
        If Not IsNumeric(txttasacambio.Text) Then txttasacambio.Text = 0

        ' A currency other than Mone needs a rate above 0. The same 0 value is what the
        ' indexed-debt check and the division below test for.
        If cmbtipomenda.Text <> Mone.ToString And CDbl(txttasacambio.Text) = 0 Then
            MsgBox("¡Si la moneda del documento es distino a la principal debe definir la tasa de cambio correspondiente!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Falta tasa de cambio del valor moneda")
            Exit Sub
        End If

        'Si es Credito verificar si hay deuda definida contra proveedor registrado
        If LoDevConditionINT(cmbcondicion.Text) = 1 Then
            If Val(txtidprov.Text) = 0 Then
                MsgBox("¡Debe seleccionar un proveedor para agregar una compra a credito!", MsgBoxStyle.Exclamation, "Gastos")
                Exit Sub
            End If
            If DevolverDeudadefineINT(cmbdeudadefine.Text) = 0 Then
                MsgBox("¡Si la Compra es a crédito debe generar un tipo de Deuda!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "No esta definiendo el tipo de Deuda")
                Exit Sub
            End If
            If DevolverDeudadefineINT(cmbdeudadefine.Text) = 2 And CDbl(txttasacambio.Text) = 0 Then
                MsgBox("¡Si la deuda es indexada a una tasa de cambio debe definir el monto de la tasa de cambio correspondiente!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Falta tasa de cambio del valor moneda")
                Exit Sub
            End If
        End If


        ' The date in the main form's LblFecaja label serves as today's date for every date check
        ' below.
        Dim dt_actb As Date = eformatTime(Main.LblFecaja.Text)
        Dim dt_aplica As Date = eformatTime(txtdateaplica.Text)
        Dim dt_emite As Date = eformatTime(txtdateemite.Text)

        ' Emission and application dates may not be later than that date. The month test then
        ' compares only month numbers: emission month 5 with application month 3 in the same year
        ' asks for confirmation, while application month 11 of an earlier year against emission
        ' month 2 does not, since 11 < 2 is False.
        If eformatTime(txtdateemite.Text) > dt_actb Then
            MsgBox("¡La fecha seleccionada es mayor a la actual!", MsgBoxStyle.Exclamation, "Gastos")
            txtdateemite.Focus()
            Exit Sub
        ElseIf dt_aplica > dt_actb Then
            MsgBox("¡La fecha de aplicación es mayor a la actual!", MsgBoxStyle.Exclamation, "Gastos")
            txtdateaplica.Focus()
            Exit Sub
        ElseIf dt_aplica > dt_actb Then
            MsgBox("¡No puede Registrar una compra con fecha de Aplicación superior a la actual!", MsgBoxStyle.Exclamation, "Fecha de Registro: " & Me.txtdateaplica.Text & " -  Fecha de Hoy: " & Main.LblFecaja.Text)
            txtdateaplica.Focus()
            Exit Sub
        ElseIf dt_aplica.Month < dt_emite.Month And dt_aplica.Year <= dt_emite.Year Then
            MsgBox("¡El Mes (Fecha)de Aplicación de esta compra es menor al mes(Periodo) en curso!", MsgBoxStyle.Exclamation, "Fecha de Registro: " & Me.txtdateaplica.Value & " Fecha de Hoy: " & Main.LblFecaja.Text)
            Dim kj As Short
            kj = MsgBox("Fecha de Emisión: " & Me.txtdateemite.Value & ",Fecha de Aplicación: " & Me.txtdateaplica.Text & vbCrLf & "¿Desea Permitir este Cambio? ", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Fecha de Aplicación distinta a Emisión")
            If kj = vbNo Then
                txtdateaplica.Focus()
                Exit Sub
            End If
        End If

        '-----------------------------------------------------
        Dim year_ As Date = DateAdd(DateInterval.Month, 12, dt_emite)
        If year_ < dt_actb Then
            MsgBox("No puede Registrar un documento con fecha mayor a 12 meses del mes actual", MsgBoxStyle.Exclamation, "Documento Vencido por fecha")
            Exit Sub
        End If

        '______________________________________________________________
        'LoDev definiendo la forma de pago
        Dim LoDev As String
        ' The first assignment is overwritten at once. LoDev ends up as the condition text mapped
        ' back from the combo's code, and it is used in the summary box and the cash test below.
        LoDev = LoDevConditionSTR(0)
        LoDev = LoDevConditionSTR(LoDevConditionINT(cmbcondicion.Text))

        'verificar si hay o no pagos realizados, controlar si hay un retiro de saldo no definido
        If TipoDocCompraGastosINT(cmbtipodoc.Text) = 1 Then
            btnpagos.Enabled = False
            cmbcondicion.Text = LoDevConditionSTR(0)
            ClearPagosNC()
            lblpagado.Text = 0 ' las notas de credito no se agregan para afectar saldo de caja
        Else
            ' For a cash document, when nothing is paid the user may accept it anyway, and then
            ' the paid label is set to the full total so payments are still registered later. A
            ' partial payment below the total aborts.
            If LoDev = LoDevConditionSTR(0) Then
                btnpagos.Enabled = True
                If lblpagado.Text <= 0 Then
                    Dim kp As Short
                    kp = MsgBox("¿Desea Aplicar este Gasto sin definir los medios de pago?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Faltan los medios de pago")
                    If kp = vbNo Then
                        MsgBox("¡Debe definir los medios de pago de esta compra!", MsgBoxStyle.Exclamation, "Faltan los medios de pago por definir")
                        Exit Sub
                    Else
                        lblpagado.Text = lbltotalGasto.Text
                    End If
                ElseIf CDbl(lblpagado.Text) < CDbl(lbltotalGasto.Text) Then
                    MsgBox("¡El total pagado es inferior al total de esta compra!", MsgBoxStyle.Exclamation, "Falta completar el pago total previo por compra")
                    Exit Sub
                End If
            End If
        End If

        'Control de Cta de Gasto ***OBLIGATORIO***
        If cmbgastos.Text = "" Or cmbgastos.Text = "¡Personalizar la Cuenta!" Then
            MsgBox("Descripción de Gasto No Valido", MsgBoxStyle.Exclamation, "Tipo de Gasto / Servicio")
            cmbgastos.Focus()
            Exit Sub
        End If
        If Me.txtdescribo.Text = "" Then
            MsgBox("Especifique una Descipción Breve del Gasto", MsgBoxStyle.Exclamation, "Especifique Detalle de Gasto / Servicio")
            txtdescribo.Focus()
            Exit Sub
        End If
        ' Shows a read-only summary of the entered data before the final yes/no confirmation.
        MsgBox("Proveedor: " & Microsoft.VisualBasic.Left(Me.txtprov.Text.ToUpper, 30) & vbCrLf & cmbcaracteristicas.Text & " " & txtnumfac.Text & vbCrLf & "Control # " & txtcontrol.Text & vbCrLf & "Condición: " & LoDev & vbCrLf & "Fecha de Documento: " & Me.txtdateemite.Text & vbCrLf & "Fecha de Vencimiento: " & Me.txtdatevence.Text & vbCrLf & "Fecha de Aplicación: " & Me.txtdateaplica.Text & vbCrLf & Label6.Text, MsgBoxStyle.Information, "Datos del Documento")

        Dim i As Short
        i = MsgBox("¿Seguro que desea Guardar y Aplicar esta compra de Gastos?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Gastos y Servicios")
        If i = vbNo Then Exit Sub

        'Aqui generar la salida del registro
        Dim varLastIdentifica As String = "" ' variable para prevenir errores
        Dim varRegistroeningreso As Boolean = False
        Dim varCostoEquivalente As Double = 0
        Dim varSaldoajustado As Double = 0
        Dim varDocumentoPagado As Double = 0

        ' Cost and adjusted balance both start from the total and the paid amount from
        ' lblpagadodeuda. A cash document (code 0) counts as fully paid.
        varCostoEquivalente = lbltotalGasto.Text
        varSaldoajustado = lbltotalGasto.Text
        varDocumentoPagado = lblpagadodeuda.Text 'monto pagado

        If LoDevConditionINT(cmbcondicion.Text) = 0 Then 'Es de Contado
            varDocumentoPagado = lbltotalGasto.Text
        End If

        'Convertir si la Hay tasa de cambio para indexar el valor de la deuda
        If CDbl(txttasacambio.Text) > 0 And DevolverDeudadefineINT(cmbdeudadefine.Text) = 2 Then
            varSaldoajustado = My_Formati(varSaldoajustado / CDbl(txttasacambio.Text), decTot, 0)
            varDocumentoPagado = My_Formati(varDocumentoPagado / CDbl(txttasacambio.Text), decTot, 0)
        End If

        'Proceso de generacion de documento
        If Crear = 0 Then 'Generar un nuevo registro
            If VerificarSiExisteoNoGasto(Val(txtidprov.Text), txtnumfac.Text, txtcontrol.Text) = True Then
                MsgBox("¡Ya existe una compra con estos mismos datos!", MsgBoxStyle.Exclamation, "Existe una posible dualidad con esta compra")
                Exit Sub
            End If
            'Generar codigo de referencia
            varLastIdentifica = AumentarNumbers("f"c)
            ' Decimal commas are turned into dots for SQL, so 1234,5 becomes 1234.5. Text is cut
            ' to 140, 22, 70 and 15 characters, and the RIF loses its dots. Control and affected
            ' numbers go in as @p0/@p1, matching the two extra arguments passed to CrearVarios.
            If CrearVarios("INSERT INTO lista_gastos(gref,gfecha,gfechaa,gnumerof,gncontrol,gnafect,gidprov,gprovnombre,gprovrif,gfechavence,gdescribe,gstatus,gb1,gb2,gb3,gb4,gbex,gbiva1,gbiva2,gbiva3,gbiva4,gvaliv1,gvaliv2,gvaliv3,gvaliv4,gbtotal,gotrsaldoajustado,gtipo,gfiscal,gnota,gusuario,gequipo,gintro,gtasacambio,gpagado,gmoneda,g_flete2,gdefine,gpercibido,gigtf) VALUES('" & varLastIdentifica & "','" & FechaFormatedYMD(txtdateemite.Text) & "','" & FechaFormatedYMD(txtdateaplica.Text) & "','" & txtnumfac.Text & "',@p0,@p1," & Val(txtidprov.Text) & ",'" & Microsoft.VisualBasic.Left(Replace(txtprov.Text.ToUpper, "'", ""), 140) & "','" & Microsoft.VisualBasic.Left(Replace(Replace(txtrifprov.Text, ".", ""), "'", ""), 22) & "','" & FechaFormatedYMD(txtdatevence.Text) & "','" & Microsoft.VisualBasic.Left(Replace(txtdescribo.Text, "'", ""), 70) & "','" & Microsoft.VisualBasic.Left(Replace(cmbgastos.Text, "'", ""), 15) & "'," & Replace(CDbl(txtbase1.Text), ",", ".") & "," & Replace(CDbl(txtbase2.Text), ",", ".") & "," & Replace(CDbl(txtbase3.Text), ",", ".") & "," & Replace(CDbl(txtbase4.Text), ",", ".") & "," & Replace(CDbl(txtexento.Text), ",", ".") & "," & Replace(CDbl(lbli1.Text), ",", ".") & "," & Replace(CDbl(lbli2.Text), ",", ".") & "," & Replace(CDbl(lbli3.Text), ",", ".") & "," & Replace(CDbl(lbli4.Text), ",", ".") & "," & Replace((LocalIva(0)), ",", ".") & "," & Replace((LocalIva(1)), ",", ".") & "," & Replace((LocalIva(2)), ",", ".") & "," & Replace((LocalIva(3)), ",", ".") & "," & PrepararMontosDBLparaDB(varCostoEquivalente) & "," & PrepararMontosDBLparaDB(varSaldoajustado) & "," & LoDevConditionINT(cmbcondicion.Text) & "," & chkentra.CheckState & ",'" & TipoDocCompraGastosINT(cmbtipodoc.Text) & "','" & UserOnline & "','" & Yosoy & "'," & DevolverCaracteristicasINT(cmbcaracteristicas.Text) & "," & Replace(CDbl(txttasacambio.Text), ",", ".") & "," & Replace((varDocumentoPagado), ",", ".") & "," & DevMonedaID(cmbtipomenda.Text) & "," & Val(chknodeducible.CheckState) & "," & DevolverDeudadefineINT(cmbdeudadefine.Text) & "," & PrepararMontosDBLparaDB(CDbl(txtpercibido.Text)) & "," & PrepararMontosDBLparaDB(CDbl(txtigtf.Text)) & ");", 0, txtcontrol.Text, txtna.Text) = True Then
                ' Only a successful save with chkentra checked leads to a purchase-book entry. A
                ' failed save aborts before any payment or reset.
                If chkentra.CheckState = CheckState.Checked Then varRegistroeningreso = True
            Else
                MsgBox("¡Imposible almacenar este gasto,por favor verifique los datos!", MsgBoxStyle.Critical, "Gastos y Servicios")
                Exit Sub
            End If
        Else 'Aqui se Modifica el Registro
            ' In edit mode the existing gref comes from lblcompran, and the UPDATE rewrites every
            ' column of that row.
            varLastIdentifica = lblcompran.Text
            If CrearVarios("UPDATE lista_gastos set gfecha='" & FechaFormatedYMD(txtdateemite.Text) & "',gfechaa='" & FechaFormatedYMD(txtdateaplica.Text) & "',gnumerof='" & txtnumfac.Text & "',gncontrol=@p0,gnafect=@p1,gidprov='" & Val(txtidprov.Text) & "',gprovnombre='" & Microsoft.VisualBasic.Left(Replace(txtprov.Text.ToUpper, "'", ""), 140) & "',gprovrif='" & Microsoft.VisualBasic.Left(Replace(Replace(txtrifprov.Text, ".", ""), "'", ""), 22) & "',gfechavence='" & FechaFormatedYMD(txtdatevence.Text) & "',gdescribe='" & Microsoft.VisualBasic.Left(Replace(txtdescribo.Text, "'", ""), 70) & "',gstatus='" & Microsoft.VisualBasic.Left(Replace(cmbgastos.Text, "'", ""), 15) & "',gb1=" & Replace(CDbl(txtbase1.Text), ",", ".") & ",gb2=" & Replace(CDbl(txtbase2.Text), ",", ".") & ",gb3=" & Replace(CDbl(txtbase3.Text), ",", ".") & ",gb4=" & Replace(CDbl(txtbase4.Text), ",", ".") & ",gbex=" & Replace(CDbl(txtexento.Text), ",", ".") & ",gbiva1=" & Replace(CDbl(lbli1.Text), ",", ".") & ",gbiva2=" & Replace(CDbl(lbli2.Text), ",", ".") & ",gbiva3=" & Replace(CDbl(lbli3.Text), ",", ".") & ",gbiva4=" & Replace(CDbl(lbli4.Text), ",", ".") & ",gvaliv1=" & Replace((LocalIva(0)), ",", ".") & ",gvaliv2=" & Replace((LocalIva(1)), ",", ".") & ",gvaliv3=" & Replace((LocalIva(2)), ",", ".") & ",gvaliv4=" & Replace((LocalIva(3)), ",", ".") & ",gbtotal=" & PrepararMontosDBLparaDB(varCostoEquivalente) & ",gotrsaldoajustado=" & PrepararMontosDBLparaDB(varSaldoajustado) & ",gtipo=" & LoDevConditionINT(cmbcondicion.Text) & ",gnota='" & TipoDocCompraGastosINT(cmbtipodoc.Text) & "',gfiscal=" & Val(chkentra.CheckState) & ",gusuario='" & UserOnline & "',gequipo='" & Yosoy & "',gintro=" & DevolverCaracteristicasINT(cmbcaracteristicas.Text) & ",gtasacambio=" & Replace(CDbl(txttasacambio.Text), ",", ".") & ",gpagado=" & Replace(varDocumentoPagado, ",", ".") & ",gmoneda=" & DevMonedaID(cmbtipomenda.Text) & ",g_flete2=" & Val(chknodeducible.CheckState) & ",gdefine=" & DevolverDeudadefineINT(cmbdeudadefine.Text) & ",gpercibido=" & PrepararMontosDBLparaDB(CDbl(txtpercibido.Text)) & ",gigtf=" & PrepararMontosDBLparaDB(CDbl(txtigtf.Text)) & " where gref='" & varLastIdentifica & "';", 0, txtcontrol.Text, txtna.Text) = True Then
                ' The old lbcompras row with the same reference is deleted first, so the insert
                ' below replaces it instead of adding a second row. With chkentra unchecked the
                ' old row is left untouched.
                If chkentra.CheckState = CheckState.Checked Then 'borrar la entrada del producto
                    CrearVarios("delete from lbcompras where lbref='" & varLastIdentifica & "';", 1)
                    varRegistroeningreso = True
                End If
            Else
                MsgBox("¡Imposible Modificar este Gasto,por favor verifique los datos!", MsgBoxStyle.Critical, "Gastos y Servicios")
                Exit Sub
            End If
        End If

        If varRegistroeningreso = True Then 'Ingresar al Libro de Compras
            Dim varRegistroTipoADD As Integer = 0
            Dim varFacturaADDSTR As String
            Dim varNotaCreditoSTR As String
            Dim varNotaDebitoSTR As String
            Dim varTransaccion As String
            ' For a credit note the '-' prefix is placed before each amount literal, so 1500.00 is
            ' written as -1500.00. The note number goes to lbnnc and the affected document to
            ' lbnafec. A debit note keeps positive amounts with type 4, and every other type is
            ' written as an invoice with type 0.
            If cmbtipodoc.Text = TipoDocCompraGastosSTR(1) Then
                varRegistroTipoADD = 1
                varFacturaADDSTR = ""
                varNotaCreditoSTR = txtna.Text
                varNotaDebitoSTR = txtnumfac.Text
                varTransaccion = "-"
            ElseIf cmbtipodoc.Text = TipoDocCompraGastosSTR(4) Then
                varRegistroTipoADD = 4
                varFacturaADDSTR = ""
                varNotaCreditoSTR = txtna.Text
                varNotaDebitoSTR = txtnumfac.Text
                varTransaccion = ""
            Else
                varRegistroTipoADD = 0
                varFacturaADDSTR = txtnumfac.Text
                varNotaCreditoSTR = ""
                varNotaDebitoSTR = ""
                varTransaccion = ""
            End If

            Dim varSaveLBCOMPRAS As Boolean = False

            ' Amounts come from the lblpcosto labels and the lbli IVA labels. The rate columns and
            ' lbreten (0) are never negated, and lgasto records the non-deductible flag.
            If CrearVarios("INSERT INTO lbcompras(lbref,lbfecha,lbfechaa,lbrif,lbnombre,lbnfac,lbnnc,lbctrl,lbtipo,lbanula,lbnafec,lbtotal,lbexento,lbbase1,
                lbiva1,lbbase2,lbiva2,lbbase3,lbiva3,lbbase4,lbiva4,lbvaliv1,lbvaliv2,lbvaliv3,lbvaliv4,lbreten,lgasto,lbimport1,lbimport2) VALUES('" & varLastIdentifica & "','" & FechaFormatedYMD(txtdateemite.Text) & "','" & FechaFormatedYMD(txtdateaplica.Text) & "','" & Replace(txtrifprov.Text.ToUpper, "'", "") & "','" & Replace(txtprov.Text.ToUpper, "'", "") & "','" & varFacturaADDSTR & "','" & varNotaDebitoSTR & "','" & txtcontrol.Text & "'," & varRegistroTipoADD & ",0,'" & varNotaCreditoSTR & "'," & varTransaccion & PrepararMontosDBLparaDB(varCostoEquivalente) & "," & varTransaccion & Replace(CDbl(lblpcostoexento.Text), ",", ".") & "," & varTransaccion & Replace(CDbl(lblpcosto1.Text), ",", ".") & "," & varTransaccion & Replace(CDbl(lbli1.Text), ",", ".") & "," & varTransaccion & Replace(CDbl(lblpcosto2.Text), ",", ".") & "," & varTransaccion & Replace(CDbl(lbli2.Text), ",", ".") & "," & varTransaccion & Replace(CDbl(lblpcosto3.Text), ",", ".") & "," & varTransaccion & Replace(CDbl(lbli3.Text), ",", ".") & "," & varTransaccion & Replace(CDbl(lblpcosto4.Text), ",", ".") & "," & varTransaccion & Replace(CDbl(lbli4.Text), ",", ".") & "," & Replace(LocalIva(0), ",", ".") & "," & Replace(LocalIva(1), ",", ".") & "," & Replace(LocalIva(2), ",", ".") & "," & Replace(LocalIva(3), ",", ".") & ",0," & Val(chknodeducible.CheckState) & "," & PrepararMontosDBLparaDB(CDbl(lblpcostopercibido.Text)) & "," & PrepararMontosDBLparaDB(CDbl(lblpigtf.Text)) & ");", 0) = True Then
                ' The success message is shown only when the lbcompras insert returns True.
                ' Otherwise no message appears and the withholding step below still runs.
                MsgBox("¡Reporte de Gastos Modificado y Aplicado satisfactoriamente!" & vbCrLf & "(Aplicado al Libro de Compras)", MsgBoxStyle.Information, "Compras y Gastos")
                varSaveLBCOMPRAS = True ' Guardado con exito en el libro de compras la transaccion
            End If

            ' Only after a credit note reaches the purchase book is the original document looked
            ' up with the affected number, provider id, total and note number.
            If varSaveLBCOMPRAS = True And cmbtipodoc.Text = TipoDocCompraGastosSTR(1) Then
                Dim varAfectarFacturaOriginal As Short
                varAfectarFacturaOriginal = BuscarFacturaCompraOriginal(txtna.Text, txtidprov.Text, lbltotalGasto.Text, txtnumfac.Text)
            End If
            'nueva retencion 2024
            If IsAgenteRetIva = True Then
                Dim varDocNameRet As String
                'verificar el tipo de documento
                If cmbtipodoc.Text = TipoDocCompraGastosSTR(0) Then
                    varDocNameRet = "01 Factura"
                ElseIf cmbtipodoc.Text = TipoDocCompraGastosSTR(4) Then
                    varDocNameRet = "02 Nota de Débito"
                Else
                    varDocNameRet = "03 Nota de Crédito"
                End If

                Dim varRetIvaP As Double = 0
                Dim varRetBase As Double = 0
                Dim varRetIvaM As Double = 0

                ' Only the first rate bucket with IVA above 0 is reported, tried in order 1 to 4.
                ' For example, lbli1 = 0 and lbli2 = 16 selects bucket 2. If all four are 0, the
                ' base, rate and amount are written as 0.
                If lbli1.Text > 0 Then
                    varRetBase = lblpcosto1.Text
                    varRetIvaP = LocalIva(0)
                    varRetIvaM = lbli1.Text
                ElseIf lbli2.Text > 0 Then
                    varRetBase = lblpcosto2.Text
                    varRetIvaP = LocalIva(1)
                    varRetIvaM = lbli2.Text
                ElseIf lbli3.Text > 0 Then
                    varRetBase = lblpcosto3.Text
                    varRetIvaP = LocalIva(2)
                    varRetIvaM = lbli3.Text
                ElseIf lbli4.Text > 0 Then
                    varRetBase = lblpcosto4.Text
                    varRetIvaP = LocalIva(3)
                    varRetIvaM = lbli4.Text
                End If
                ' Field order: emission date, 'C', document type, provider RIF, number, control
                ' number, affected number, total, exempt amount, base, rate, IVA, company RIF, 0,
                ' percibido and IGTF.
                Save_RETENCIÓN_line(Trim(Replace(RifEmpresa.ToString(), "-", "")), txtdateemite.Text & vbTab & "C" & vbTab & varDocNameRet & vbTab & txtrifprov.Text & vbTab & txtnumfac.Text & vbTab & txtcontrol.Text & vbTab & txtna.Text & vbTab & Format(CDbl(lbltotalGasto.Text), "0.00") & vbTab & Format(CDbl(lblpcostoexento.Text), "0.00") & vbTab & Format(varRetBase, "0.00") & vbTab & varRetIvaP & vbTab & Format(varRetIvaM, "0.00") & vbTab & RifEmpresa.ToString() & vbTab & 0 & vbTab & lblpcostopercibido.Text & vbTab & lblpigtf.Text)
            End If
        Else
            MsgBox("¡Reporte de Gastos Modificado y Aplicado satisfactoriamente!" & vbCrLf & "(No ingresa al Libro de Compras)", MsgBoxStyle.Information, "Compras y Gastos")
        End If

        ' Lastprov is emptied first so it holds just this provider, as name, RIF and id joined by
        ' 'ƒ'.
        Lastprov.Length = 0
        Lastprov.Append(txtprov.Text & "ƒ" & txtrifprov.Text & "ƒ" & txtidprov.Text)

        ' Payments are registered only when paid is above 0. Credit notes were set to 0 above, and
        ' accepted unpaid cash documents were set to the total.
        If CDbl(Me.lblpagado.Text) > 0 Then AgregarPagoyRegistrar()

        ' After saving, the form is cleared and the buttons are disabled, and the defaults return
        ' to document type 0, 'Forma Libre' and 'Contado'. The list is then reloaded for the date1
        ' to date2 range with the cmbmoving filter.
        LIMPIAR_tODOS()

        Me.btnaplica.Enabled = False
        Me.btnfin.Enabled = False
        lblcompran.Text = Nothing
        Me.Panel1.Enabled = False
        Me.cmbtipodoc.Text = TipoDocCompraGastosSTR(0)
        cmbcaracteristicas.Text = "Forma Libre"
        Me.cmbcondicion.Text = "Contado"
        tledit.Enabled = False
        tlkill.Enabled = False
        CargarGastos(date1.Text, date2.Text, cmbmoving.Text)

        Exit Sub


    End Sub

End Class
