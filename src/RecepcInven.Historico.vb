' Manages a purchase receipt form: it loads purchase-order files into the item grid db1, lists and
' reopens saved receipts, and closes a receipt with or without posting stock. The filter menus
' write a mode into lblque, and Nbuscar passes that mode and txtbuscar to ListadodeRecepciones to
' fill dbhistoric. Click and KeyUp on dbhistoric store the row in Slrow1, and double-click or
' Enter reopens that row through Hacerlo. Both closing menus validate the form and then call
' Preparar, which saves, reopens, optionally posts stock and resets the controls. An enabled
' tlsave works as an edit-in-progress flag, and both listing and reopening do nothing while it is
' set.
Imports System.Text

Partial Public Class RecepcInven
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripButton15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton15.Click
        ' Printing needs grid rows and a saved receipt; Val of lblrecepnro is 0 until a save
        ' assigns a number, so an unsaved receipt is stopped here with a message.
        If db1.Rows.Count = 0 Then Exit Sub
        If Val(lblrecepnro.Text) = 0 Then MsgBox("¡Debe guardar la Recepción de Compra antes de Imprimir!", MsgBoxStyle.Exclamation, "Recepción sin número") : Exit Sub
        Dim impfac As New Facturacion
        ' Passes the header fields, the grid, the article total label and the order currency
        ' label, plus the internal exchange rate looked up for Mone; the remaining numeric
        ' arguments are zeros.
        impfac.RecepciiondeMercancia(lblrecepnro.Text, "", db1, 0, 0, 0, 0, 0, 0, False, txtprov.Text.ToUpper, txtrifprov.Text, cmbtipodoc.Text, txtnumfac.Text, txtdaterecibe.Text, lbldate.Text, txtobservadoc.Text, txthora.Text, txttransporte.Text, "", 0, lbltotalarticulos.Text, 0, 0, 0, 0, 0, 0, 0, 0, 0, LblMonedaOrden.Text, DevMonedaValorcambioInternaDBL(Mone.ToString), 0, 0, txtobservaciones.Text, False)

    End Sub
    ''' <summary>
    ''' When a provider ID is typed, the order list opens already filtered by that ID with its
    ''' filter button disabled; otherwise it opens unfiltered and filtering is left to the user.
    ''' </summary>
    Private Sub Tlfind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlfind.Click
        ListOc.txtbuscar.Enabled = False
        If Val(txtidprov.Text) > 0 Then
            ListOc.txtbuscar.Text = Val(txtidprov.Text)
            ListOc.lblque.Text = "Por ID proveedor"
            ListOc.tlfiltrar.Enabled = False
        Else
            ListOc.txtbuscar.Text = ""
            ListOc.lblque.Text = "No filtrar"
            ListOc.tlfiltrar.Enabled = True
        End If
        ListOc.Preparic(0)
        ListOc.Tag = "13"
        ListOc.ShowDialog()
        ' If the grid holds rows once the dialog closes, focus goes to the document type so header
        ' entry can continue.
        If db1.RowCount > 0 Then
            cmbtipodoc.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Loads the order file &lt;RutaMain&gt;&lt;EmpFolder&gt;OrBuy\&lt;enfile&gt;.Ddo into the
    ''' header controls and db1; it returns False when the file is missing or reading throws, and
    ''' True after totals are recomputed.
    ''' </summary>
    Friend Function PrepararOrdenNro(ByVal enfile As String) As Boolean
        Dim AQUIadr As String = RutaMain.ToString & EmpFolder & "OrBuy\"
        ' Creates the OrBuy folder if it does not exist, so a first run finds an empty folder and
        ' reports False instead of failing on the path.
        If My.Computer.FileSystem.DirectoryExists(AQUIadr) = False Then
            My.Computer.FileSystem.CreateDirectory(AQUIadr)
        End If


        If My.Computer.FileSystem.FileExists(AQUIadr & enfile & ".Ddo") = False Then
            Return False
        End If
        Try
            ' The form and grid are cleared before reading, so rows from a previously loaded order
            ' are not mixed with this one.
            LimpiarTodo()
            db1.Rows.Clear()
            Dim unvender As String = ""
            Dim buf As New StringBuilder
            ' Uses the fixed file number 1; both the normal path and the Catch close it, so the
            ' handle is released even when a malformed line throws.
            FileOpen(1, AQUIadr & enfile & ".Ddo", OpenMode.Input)
            While EOF(1) = False
                Dim Bu(0 To 20) As String
                buf.Length = 0
                buf.Append(LineInput(1))
                ' The first character of each line picks its kind: "*" is the header, "~" extra
                ' header text, "{" an item line; lines starting with anything else are skipped.
                If Microsoft.VisualBasic.Left(buf.ToString, 1) = "*" Then
                    'Cargar los datos de la cabecera
                    Bu = Split(Mid(buf.ToString & "^^", 2), "^")
                    ' Header fields by position: 0 order number, 1 date, 2 provider ID, 3 provider
                    ' tax ID, 4 provider name. Mid drops the marker and "^^" adds two empty
                    ' fields, so "*5^x" splits into 4 parts; a header with fewer than 9 fields
                    ' throws on Bu(8), and the load returns False.
                    lblordencompra.Text = Val(Bu(0))
                    lbldate.Text = Bu(1)
                    txtidprov.Text = Bu(2)
                    txtrifprov.Text = Bu(3)
                    txtprov.Text = Bu(4)
                    ' A currency code above 100 is treated as 0 before it is converted to a
                    ' currency name.
                    If Val(Bu(8)) > 100 Then Bu(8) = 0
                    LblMonedaOrden.Text = DevMonedaSTR(Val(Bu(8)))

                    ' The grid columns are rebuilt when the order currency differs from Mone.
                    If LblMonedaOrden.Text <> Mone.ToString Then
                        PrepararColumnas()
                    End If
                    ' A status of 2 in field 9 builds a note with the document number from field
                    ' 10 and its date from field 11.
                    If Val(Bu(9)) = 2 Then
                        unvender = " " & lblstatusret.Text & " en Documento # " & Bu(10) & " de fecha " & Bu(11)

                    End If

                    ' The whole header after the marker, padding included, is kept in
                    ' lblfeetanother.
                    lblfeetanother.Text = Mid(buf.ToString & "^^", 2)
                ElseIf Microsoft.VisualBasic.Left(buf.ToString, 1) = "~" Then
                    lblanotherheads.Text = Mid(buf.ToString & "^^", 2)
                ElseIf Microsoft.VisualBasic.Left(buf.ToString, 1) = "{" Then
                    ' Item lines are tab-separated; with eight tabs appended, a line needs at
                    ' least five tabs of its own to reach index 13. Fields 9 and 10 go through
                    ' CDbl, so an empty or non-numeric value there ends the load with False.
                    Bu = Split(Mid(buf.ToString & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab, 2), vbTab)
                    Dim AddIT As Boolean = True
                    ' Items whose field 12 equals 2 are not added to the grid.
                    If Val(Bu(12)) = 2 Then AddIT = False
                    If AddIT = True Then
                        ' Field 0 is formatted with the unit format derived from field 7, and
                        ' fields 5 and 6 with decTot decimals. Column 14, which
                        ' AplicarExistenciasenINventario posts as the quantity, starts at 0.
                        db1.Rows.Add(My_Formati(Bu(0), DevFormatoUnidadINT(Bu(7)), 1), Bu(1), Bu(2), Bu(3), Bu(4), My_Formati(Bu(5), decTot, 1), My_Formati(Bu(6), decTot, 1), Bu(7), Bu(8), CDbl(Bu(9)), CDbl(Bu(10)), Bu(11), Val(Bu(12)), Val(Bu(13)), 0)
                    End If
                End If
            End While

            FileClose(1)
            ' Editing is enabled and the totals labels are recomputed from the rows just loaded.
            tledit.Enabled = True
            SumaRecepción()
            Return True
        Catch ex As Exception
            FileClose(1)
            Return False
        End Try

    End Function
    Private Sub ToolStripDropDownButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripDropDownButton2.Click
        Exportarlo(0)
    End Sub
    ''' <summary>
    ''' Enter moves focus along a fixed chain: cmbtipodoc, txtnumfac, txtcontrolnro, txtemite,
    ''' txtobservadoc, txtdaterecibe, txthora, txttransporte and then txtsearch.
    ''' </summary>
    Private Sub Txtcontrolnro_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtcontrolnro.KeyPress
        If e.KeyChar = Chr(13) Then
            txtemite.Focus()
        End If
    End Sub

    Private Sub Txtnumfac_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtnumfac.KeyPress
        If e.KeyChar = Chr(13) Then
            txtcontrolnro.Focus()
        End If
    End Sub
    Private Sub cmbtipodoc_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cmbtipodoc.KeyPress
        If e.KeyChar = Chr(13) Then
            txtnumfac.Focus()
        End If
    End Sub

    Private Sub Txttransporte_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txttransporte.KeyPress
        If e.KeyChar = Chr(13) Then
            txtsearch.Focus()
        End If
    End Sub

    Private Sub Txtemite_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtemite.KeyPress
        If e.KeyChar = Chr(13) Then
            txtobservadoc.Focus()
        End If
    End Sub

    Private Sub Txtdaterecibe_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtdaterecibe.KeyPress
        If e.KeyChar = Chr(13) Then
            txthora.Focus()
        End If
    End Sub

    Private Sub Txthora_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txthora.KeyPress
        If e.KeyChar = Chr(13) Then
            txttransporte.Focus()
        End If
    End Sub

    Private Sub Txtobservadoc_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtobservadoc.KeyPress
        If e.KeyChar = Chr(13) Then
            txtdaterecibe.Focus()
        End If
    End Sub
    Private Sub Hacerlo()
        If dbhistoric.Rows.Count = 0 Then Exit Sub
        ' A receipt that is being edited (tlsave enabled) is not replaced by reopening another
        ' one.
        If tlsave.Enabled = True Then
            Exit Sub
        End If
        ' Column 1 holds the receipt number and column 6 the currency code. Slrow1 keeps its last
        ' value until a click or key-up, and is 0 after the list is refilled, so before any
        ' selection it is 0.
        If AbrirRecepciones(Val(dbhistoric.Item(1, Slrow1).Value), DevMonedaSTR(Val(dbhistoric.Item(6, Slrow1).Value))) = True Then
            ' The first tab is selected only when AbrirRecepciones reports success.
            TabControl1.SelectTab(0)
        End If

    End Sub
    ''' <summary>
    ''' Click and KeyUp only record the current row in Slrow1; double-click and Enter open the
    ''' receipt through Hacerlo.
    ''' </summary>
    Private Sub Dbhistoric_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles dbhistoric.Click
        If dbhistoric.Rows.Count = 0 Then Exit Sub
        'LOCALIZAr EL NRO DE LADA EN LA QUE ESTA POSCIONADO 
        Slrow1 = dbhistoric.CurrentRow.Index
    End Sub
    Private Sub Dbhistoric_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dbhistoric.DoubleClick
        Hacerlo()
    End Sub
    Private Sub Dbhistoric_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles dbhistoric.KeyPress
        If dbhistoric.Rows.Count = 0 Then Exit Sub
        If e.KeyChar = Chr(13) Then
            Hacerlo()
        End If
    End Sub
    Private Sub Dbhistoric_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles dbhistoric.KeyUp
        If dbhistoric.Rows.Count = 0 Then Exit Sub
        Slrow1 = dbhistoric.CurrentRow.Index
    End Sub

    ''' <summary>
    ''' Converts an order status text into its code 1 to 4; any other text, including "En Proceso",
    ''' gives 0.
    ''' </summary>
    Function LoStatusOrdenCompraINT(ByVal alu1 As String) As Integer
        If alu1 = "Sin Aplicar" Then LoStatusOrdenCompraINT = 1 : Exit Function
        If alu1 = "Ya Aplicada" Then LoStatusOrdenCompraINT = 2 : Exit Function
        If alu1 = "Aplicada parcialmente" Then LoStatusOrdenCompraINT = 3 : Exit Function
        If alu1 = "Incluida Existencia, Documento sin Aplicar" Then LoStatusOrdenCompraINT = 4 : Exit Function
        LoStatusOrdenCompraINT = 0
        Exit Function
    End Function
    ''' <summary>
    ''' Inverse of LoStatusOrdenCompraINT, except that 0 and any code outside 1 to 4 give "En
    ''' Proceso"; for example, 7 gives "En Proceso", and that text maps back to 0.
    ''' </summary>
    Function LoStatusOrdenCompraSTR(ByVal alu1 As Integer) As String
        If alu1 = 1 Then LoStatusOrdenCompraSTR = "Sin Aplicar" : Exit Function
        If alu1 = 2 Then LoStatusOrdenCompraSTR = "Ya Aplicada" : Exit Function
        If alu1 = 3 Then LoStatusOrdenCompraSTR = "Aplicada parcialmente" : Exit Function
        If alu1 = 4 Then LoStatusOrdenCompraSTR = "Incluida Existencia, Documento sin Aplicar" : Exit Function
        LoStatusOrdenCompraSTR = "En Proceso"
        Exit Function
    End Function
    ''' <summary>
    ''' The lblque text is the filter mode passed to ListadodeRecepciones. Modes that need no value
    ''' disable txtbuscar and search at once; modes that need one enable and focus txtbuscar, and
    ''' the search runs when Enter is pressed there.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem1.Click
        txtbuscar.Enabled = False
        lblque.Text = "No filtrar"
        txtbuscar.Text = ""
        Nbuscar()
    End Sub
    Private Sub ToolStripMenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem5.Click
        txtbuscar.Enabled = True
        txtbuscar.Text = ""
        lblque.Text = "Por fecha"
        txtbuscar.Focus()
    End Sub

    Private Sub ToolStripMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem4.Click
        txtbuscar.Enabled = True
        txtbuscar.Text = ""
        lblque.Text = "Por proveedor"
        txtbuscar.Focus()
    End Sub
    Private Sub mnuporidprovee_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuporidprovee.Click
        txtbuscar.Enabled = True
        txtbuscar.Text = ""
        ' This mode label contains the value of IDpais, so its exact text depends on that value.
        lblque.Text = "Por " + IDpais.ToString + " proveedor"
        txtbuscar.Focus()
    End Sub

    Private Sub Txtbuscar_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtbuscar.KeyPress
        If e.KeyChar = Chr(13) Then
            Nbuscar()
        End If
    End Sub
    ''' <summary>
    ''' Does nothing while a receipt is being edited; otherwise it lists receipts by the typed text
    ''' and the mode label, passing 1 as the third argument.
    ''' </summary>
    Public Sub Nbuscar()
        If tlsave.Enabled = True Then
            Exit Sub
        End If
        ListadodeRecepciones(txtbuscar.Text, lblque.Text, 1)
    End Sub
    Private Sub PorIdProveedorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PorIdProveedorToolStripMenuItem.Click
        txtbuscar.Enabled = True
        txtbuscar.Text = ""
        lblque.Text = "Por ID proveedor"
        txtbuscar.Focus()
    End Sub

    Private Sub MostrarTodoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MostrarTodoToolStripMenuItem.Click
        txtbuscar.Enabled = False
        lblque.Text = "Mostrar Todo"
        txtbuscar.Text = ""
        Nbuscar()
    End Sub

    Private Sub PorAplicarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PorAplicarToolStripMenuItem.Click
        txtbuscar.Enabled = False
        lblque.Text = "Por aplicar"
        txtbuscar.Text = ""
        Nbuscar()
    End Sub

    Private Sub ParcialmenteAplicadaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ParcialmenteAplicadaToolStripMenuItem.Click
        txtbuscar.Enabled = False
        lblque.Text = "Parcialmente aplicada"
        txtbuscar.Text = ""
        Nbuscar()
    End Sub

    Private Sub TotalmenteAplicadaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TotalmenteAplicadaToolStripMenuItem.Click
        txtbuscar.Enabled = False
        lblque.Text = "Totalmente aplicada"
        txtbuscar.Text = ""
        Nbuscar()
    End Sub
    ''' <summary>
    ''' Closes the receipt without posting stock. The order check compares lbltiporecep with the
    ''' exact text "Rcepeción con OC #", so any other label text skips it.
    ''' </summary>
    Private Sub YPrepararParaCargaPorComprasToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles YPrepararParaCargaPorComprasToolStripMenuItem.Click
        If txtprov.Text = "" Then MsgBox("No puede almacenar una Recepción sin datos del proveedor", MsgBoxStyle.Exclamation, "Datos incompletos") : txtrifprov.Focus() : Exit Sub
        If db1.Rows.Count = 0 Then MsgBox("No puede almacenar una Recepción sin los datos de compra", MsgBoxStyle.Exclamation, "Datos incompletos") : lbltipoproducto.Focus() : Exit Sub
        If lbltiporecep.Text = "Rcepeción con OC #" And Val(lblordencompra.Text) = 0 Then MsgBox("No puede almacenar una Recepción con Orden de Compra sin definir la misma!", MsgBoxStyle.Exclamation, "Falta orden de Compra") : txtprov.Focus() : Exit Sub
        Dim totkey As Short
        ' 36 is Yes/No buttons plus a question icon. Equal declared and accepted quantities need
        ' one confirmation; otherwise excess and failed quantities each add a warning.
        If CDbl(lblquanty1.Text) = CDbl(lblqtyOK.Text) Then
            totkey = MsgBox("¿Desea dar por terminada la Recepción de Mercancia y prepararla para la compras?", 36, "Terminar proceso Sin aplicar al inventario")
            If totkey = vbNo Then Exit Sub
        Else
            ' hay diferencias, andamos en problemas
            Dim hayproblemas As Integer = 0
            If CDbl(lblqtyOK.Text) > CDbl(lblquanty1.Text) Then
                MsgBox("¡No coinciden las existencias declaradas con las existencias recibidas!", MsgBoxStyle.Exclamation, "Proceso incompleto")
                hayproblemas += 1
            End If
            If lblqtyfail.Text > 0 Then
                MsgBox("¡El proceso no esta culminado aun, hay " & lblqtyfail.Text & " existencias fallidas" & vbNewLine & "Contacte a un supervisor con permisos para modificar la Orden de compra o solicite la edición de la misma!", MsgBoxStyle.Exclamation, "Proceso incompleto")
                hayproblemas += 1
            End If
            ' The extra confirmation and the Seguro(117) check apply only when a warning was
            ' shown. With 10 declared, 8 accepted and 0 failed, no warning is shown and the
            ' receipt goes straight to Preparar(1).
            If hayproblemas > 0 Then
                totkey = MsgBox("¿Desea dar por terminada la Recepción de Mercancia (Sin aplicar al inventario) de igual manera aunque las cantidades no estan exactas?", 36, "Terminar proceso sin aplicar de todos modos")
                If totkey = vbNo Then Exit Sub
                Seguro(117, "Terminar Recepción de Mercancia de manera incompleta en Orden " & lblordencompra.Text)
                ' HrespA is read right after Seguro; False cancels the close.
                If HrespA = False Then Exit Sub
            End If
        End If

        Preparar(1)
    End Sub
    ''' <summary>
    ''' nye is passed to GuardaRecepcCompraAqui, and 4 also posts the stock; if the save returns
    ''' False, nothing else happens.
    ''' </summary>
    Sub Preparar(ByVal nye As Int16)
        If GuardaRecepcCompraAqui(nye) Then
            ' The receipt is reopened right after saving, so the grid and lblrecepnro show the
            ' saved receipt before the message and any stock posting use them.
            AbrirRecepciones(Val(lblrecepnro.Text), LblMonedaOrden.Text)
            MsgBox("Recepción terminada satisfactoriamente bajo el numero " & lblrecepnro.Text, vbInformation + vbOKOnly, "Proceso Terminado")
            tlterminar.Enabled = False
            If nye = 4 Then
                If AplicarExistenciasenINventario() = True Then
                    MsgBox("¡Aplicadas las existencias al inventario satisfactoriamente!", vbInformation + vbOKOnly, "Aplicación de existencias")
                Else
                    MsgBox("¡Ocurrió un error al aplicar las exitencias al inventario!", MsgBoxStyle.Exclamation, "Aplicación de existencias fallida")
                End If
            End If

            ' After clearing, the receipt is loaded again and the form is locked read-only, with
            ' only New left enabled.
            Clear1()
            AbrirRecepciones(Val(lblrecepnro.Text), LblMonedaOrden.Text)
            lockpanel(True)
            LockFunciones(True)
            locksearch(True)
            tlfind.Enabled = False
            tlsave.Enabled = False
            tlcancel.Enabled = False
            tlnew.Enabled = True
            EsMuyNuevo = 0

            ' The list refresh comes after tlsave is disabled, because Nbuscar does nothing while
            ' tlsave is enabled.
            Nbuscar()


        End If
    End Sub
    ''' <summary>
    ''' Posts each grid row to stock through a new Stock object and logs each row that posts. An
    ''' exception returns False, and rows already posted before it stay posted.
    ''' </summary>
    Function AplicarExistenciasenINventario() As Boolean
        Try
            Dim conx As Integer = 0
            Dim CuantasOK As Integer = 0
            For conx = 0 To db1.Rows.Count - 1
                Dim IngresarInv As New Stock
                ' Purchase and sale prices come from columns 5 and 6 and are converted with the
                ' order currency rate only when that currency is not Mone.
                Dim EnPrice As Double = db1.Item(5, conx).Value
                Dim EnVenta As Double = db1.Item(6, conx).Value
                Dim Valorcambio As Double = DevMonedaValorcambioInternaDBL(LblMonedaOrden.Text)
                If LblMonedaOrden.Text <> Mone.ToString Then
                    EnPrice = PriceInDifMoneyUPS(EnPrice, Valorcambio)
                    EnVenta = PriceInDifMoneyUPS(EnVenta, Valorcambio)
                End If
                ' The cost is the price, converted to the local currency when needed, times the
                ' column 14 quantity. For example, 2.5 × 4 = 10.
                Dim Totalgasto As Double = EnPrice * CDbl(db1.Item(14, conx).Value)

                Dim desde As String = db1.Item(15, conx).Value
                Dim Elarray(0 To 11) As Double
                Dim Cantidaditems As Double = db1.Item(14, conx).Value
                Dim FactorUnids As Double = db1.Item(9, conx).Value
                ' Column 15 picks the stock slot: a text starting with "Deposito" uses the number
                ' after it, so "Deposito3" fills slot 3; any other text fills slot 0. A number
                ' above 11 throws and ends the method with False.
                If Microsoft.VisualBasic.Left(desde, 8).ToUpper = "Deposito".ToUpper Then
                    Dim adonde As Integer = Val(Replace(desde.ToUpper, "Deposito".ToUpper, ""))
                    Elarray(adonde) = Cantidaditems
                Else
                    Elarray(0) = Cantidaditems
                End If

                ' Only slots 0 to 10 are passed on. The stock quantity comes from column 14, while
                ' the log below uses column 14 times column 9.
                If IngresarInv.Set_IncluirExcluirExistProducts(db1.Item(1, conx).Value, Cantidaditems, FactorUnids, EnPrice, Elarray(0), Elarray(1), Elarray(2), Elarray(3), Elarray(4), Elarray(5), Elarray(6), Elarray(7), Elarray(8), Elarray(9), Elarray(10), "Recepción a: " & Microsoft.VisualBasic.Left(txtprov.Text, 40), txtnumfac.Text, 0, Val(lblrecepnro.Text)) = True Then
                    CuantasOK += 1
                    ' The logged quantity is in base units: column 14 times the factor in column 9.
                    ' For example, 3 received at factor 12 logs 36.
                    InformaAlModificarInventario(Main.LblFecaja.Text, 0, db1.Item(1, conx).Value, db1.Item(2, conx).Value, Cantidaditems * FactorUnids, Totalgasto, Totalgasto, Main.LblFecaja.Text, PrepararFormatoTimeFree(Main.lblhora.Text), "Recepción de Factura " & txtnumfac.Text & " " & Microsoft.VisualBasic.Left(txtprov.Text, 20), UsuarioEnMemoriaTemporal, YoSoy, False, 0)
                End If
            Next

            ' True only if every row posted. Any row whose posting returned False makes the
            ' result False.
            If CuantasOK > 0 AndAlso CuantasOK = db1.Rows.Count Then Return True Else Return False


        Catch ex As Exception
            Return False
        End Try


    End Function
    ''' <summary>
    ''' Closes the receipt and posts stock. Unlike the close without posting, any failed quantity
    ''' blocks it outright, and an excess only adds a phrase to the confirmation.
    ''' </summary>
    Private Sub AplicarExistenciasAlInventarioToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AplicarExistenciasAlInventarioToolStripMenuItem.Click
        If txtprov.Text = "" Then MsgBox("No puede almacenar una Recepción sin datos del proveedor", MsgBoxStyle.Exclamation, "Datos incompletos") : txtrifprov.Focus() : Exit Sub
        If db1.Rows.Count = 0 Then MsgBox("No puede almacenar una Recepción sin los datos de compra", MsgBoxStyle.Exclamation, "Datos incompletos") : lbltipoproducto.Focus() : Exit Sub
        If lbltiporecep.Text = "Rcepeción con OC #" And Val(lblordencompra.Text) = 0 Then MsgBox("No puede almacenar una Recepción con Orden de Compra sin definir la misma!", MsgBoxStyle.Exclamation, "Falta orden de Compra") : txtprov.Focus() : Exit Sub
        If lblqtyfail.Text > 0 Then
            MsgBox("¡El proceso no esta culminado aun, hay " & lblqtyfail.Text & " existencias fallidas, No puede continuar en este modo mientras existan existencias fallidas!", MsgBoxStyle.Exclamation, "Proceso incompleto")
            Exit Sub
        End If
        Dim hayproblemas As Short = 0
        If CDbl(lblqtyOK.Text) > CDbl(lblquanty1.Text) Then
            MsgBox("¡No coinciden las existencias declaradas con las existencias recibidas!", MsgBoxStyle.Exclamation, "Proceso incompleto")
            hayproblemas += 1
        End If
        Dim aguas As String = ""
        If hayproblemas > 0 Then
            aguas = " aunque las cantidades recibidas son superiores a las esperadas"
        End If

        Dim totkey As Short = MsgBox("¿Desea dar por terminada la Recepción de Mercancia y aplicar cantidades en Existencia local del inventario" & aguas & "?", 36, "Terminar proceso y aplicar existencias al inventario")
        If totkey = vbNo Then Exit Sub

        ' The supervisor check Seguro(117) is always required here, and HrespA False cancels
        ' before anything is saved.
        Seguro(117, "Terminar Recepción Y aplicar las existencias al inventario en Orden " & lblordencompra.Text)
        If HrespA = False Then Exit Sub

        Preparar(4)
    End Sub

    ''' <summary>
    ''' Starts a new receipt with mode 3 through NuewRecepción.
    ''' </summary>
    Private Sub MnuFileFromFilial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MnuFileFromFilial.Click
        NuewRecepción(3)
    End Sub

End Class
