Imports MySql.Data.MySqlClient

''' <summary>
''' The sales screen. The client is picked by its RIF or name, the lines are added by code, barcode
''' (pseudoprod) or by searching the description, and the grid keeps the column layout that
''' ELocal_inicia gives it, which the document makers and GuardaVenta_New read by position.
''' AutosumaFac works the totals out of the grid; the payment screen PagoNew takes the sale from
''' here and calls ListoII once the document is issued, which saves it.
''' </summary>
Partial Public Class ventas

    ''' <summary>
    ''' ELocal_inicia creates the grid's columns; every other method here reads and writes cells by
    ''' the positions it sets, so the read-only locks below depend on that layout.
    ''' </summary>
    Private Sub ventas_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ELocal_inicia(db1)
        For Each Columna As DataGridViewColumn In db1.Columns
            Columna.ReadOnly = True
        Next
        ' Quantity, price and the line discount are edited in the grid.
        db1.Columns(0).ReadOnly = False
        db1.Columns(3).ReadOnly = False
        db1.Columns(16).ReadOnly = False
        EnMonedaAToolStripMenuItem.Text = "En " & Monex1.ToString
        EnMonedaBToolStripMenuItem.Text = "En " & Monex2.ToString
        ' A currency with an empty name has no menu item, so its conversion cannot be chosen.
        EnMonedaAToolStripMenuItem.Visible = Monex1.ToString <> ""
        EnMonedaBToolStripMenuItem.Visible = Monex2.ToString <> ""
        ' False, because there is no earlier order to delete yet; this only gives the first sale
        ' its order number.
        Local_Clears(False)
    End Sub

    ''' <summary>
    ''' Anything that is not numeric, such as an empty cell, Nothing or text, counts as 0, so totals
    ''' and checks never fail on a blank cell.
    ''' </summary>
    Private Shared Function Num(ByVal Valor As Object) As Double
        If IsNumeric(Valor) Then Return CDbl(Valor)
        Return 0
    End Function

    Private Shared Function Consultar(ByVal Sentencia As String, ByVal Valor As Object) As DataTable
        Dim Tabla As New DataTable
        Using con As MySqlConnection = NuevaConexionDB()
            con.Open()
            Dim micommand As New MySqlCommand(Sentencia, con)
            micommand.Parameters.AddWithValue("@valor", Valor)
            Using Adaptador As New MySqlDataAdapter(micommand)
                Adaptador.Fill(Tabla)
            End Using
        End Using
        Return Tabla
    End Function

    ''' <summary>
    ''' A new sale takes the number after the highest one that orders, sales and payments already
    ''' use.
    ''' </summary>
    Friend Shared Function NuevoPedido() As Integer
        Try
            ' @valor is passed as 0, so the result is at least 1. For example, with highest
            ' numbers 40, 42 and 41 the new order is 43. A failed query returns 0, which
            ' GuardarPedidoActual rejects.
            Dim Tabla As DataTable = Consultar("select greatest(ifnull((select max(jid) from listadopedidos),0), ifnull((select max(fpedid) from ventas),0), ifnull((select max(sidped) from ispagos),0), @valor) + 1", 0)
            Return CInt(Tabla.Rows(0)(0))
        Catch ex As Exception
            Return 0
        End Try
    End Function

#Region "Cliente"
    Private Sub TxtRif_KeyDown(sender As Object, e As KeyEventArgs) Handles TxtRif.KeyDown
        If e.KeyCode <> Keys.Enter Then Exit Sub
        ' Suppressing the key stops the Enter from reaching the text box after the search.
        e.SuppressKeyPress = True
        BuscarCliente(TxtRif.Text)
    End Sub

    ''' <summary>
    ''' Finds the client by RIF; failing that, the clients whose name holds the text are listed to
    ''' pick from. With neither, the RIF stays as a new client whose data are typed in, and the
    ''' payment screen registers it.
    ''' </summary>
    Friend Function BuscarCliente(ByVal Bfind As String) As Boolean
        Bfind = Trim(Bfind)
        If Bfind = "" Then
            MsgBox("¡Indique el " & IDpais.ToString & " o el nombre del cliente!", MsgBoxStyle.Exclamation, "Clientes")
            TxtRif.Focus()
            Return False
        End If
        ' Mode 1 returns the client's fields joined by "|", which are read below by position: id,
        ' name, RIF, address and phone. An empty string means no client has that RIF.
        Dim cadena As String = ObtenerDatosdeClientes(Bfind, 1)
        If cadena <> "" Then
            Dim Datos() As String = Split(cadena, "|")
            lblidcl.Text = Val(Datos(0))
            LblNcliente.Text = Datos(1)
            ' The RIF box takes the stored form of the RIF, replacing what was typed.
            TxtRif.Text = Datos(2)
            TxtDirv.Text = Datos(3)
            TxtTelV.Text = Datos(4)
            lstBuscar.Visible = False
            txtsearch.Focus()
            Return True
        End If
        ' Id 0 marks a client that is not saved; PagoNew receives it that way.
        lblidcl.Text = 0
        ' Names that contain the text anywhere, at most 100. The list is shown in mode "C", so
        ' picking a row calls BuscarCliente again with that row's RIF, which then matches exactly.
        Dim Tabla As DataTable = Consultar("select crif, cnombre from clientes where cnombre like @valor order by cnombre limit 100", "%" & Bfind & "%")
        If Tabla.Rows.Count > 0 Then
            MostrarLista("C", Tabla)
            Return False
        End If
        ' The typed RIF is kept while the other fields are cleared for the new client's data.
        LblNcliente.Clear() : TxtDirv.Clear() : TxtTelV.Clear()
        MsgBox("¡Cliente nuevo! Escriba su nombre, dirección y teléfono.", MsgBoxStyle.Information, "Clientes")
        LblNcliente.Focus()
        Return False
    End Function
#End Region

#Region "Productos"
    Private Sub txtsearch_KeyDown(sender As Object, e As KeyEventArgs) Handles txtsearch.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            AgregarPorCodigo(txtsearch.Text)
        ElseIf e.KeyCode = Keys.Down And lstBuscar.Visible Then
            lstBuscar.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Each item is "first column | second column", and ElegirDeLista takes the part before "|".
    ''' The Tag tells whether the list holds clients ("C") or articles ("P"). Setting SelectedIndex
    ''' to 0 needs at least one row; both callers pass only tables that have rows.
    ''' </summary>
    Private Sub MostrarLista(ByVal Modo As String, ByVal Tabla As DataTable)
        lstBuscar.Tag = Modo
        lstBuscar.Items.Clear()
        For Each Fila As DataRow In Tabla.Rows
            lstBuscar.Items.Add(Fila(0).ToString & " | " & Fila(1).ToString)
        Next
        lstBuscar.SelectedIndex = 0
        lstBuscar.Visible = True
        lstBuscar.BringToFront()
        lstBuscar.Focus()
    End Sub

    Private Sub lstBuscar_KeyDown(sender As Object, e As KeyEventArgs) Handles lstBuscar.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            ElegirDeLista()
        ElseIf e.KeyCode = Keys.Escape Then
            lstBuscar.Visible = False
            txtsearch.Focus()
        End If
    End Sub

    Private Sub lstBuscar_DoubleClick(sender As Object, e As EventArgs) Handles lstBuscar.DoubleClick
        ElegirDeLista()
    End Sub

    Private Sub ElegirDeLista()
        If lstBuscar.SelectedIndex < 0 Then Exit Sub
        ' The code or RIF is the text before the first "|".
        Dim Codigo As String = Trim(Split(lstBuscar.SelectedItem.ToString, "|")(0))
        lstBuscar.Visible = False
        If lstBuscar.Tag = "C" Then
            BuscarCliente(Codigo)
        Else
            AgregarPorCodigo(Codigo)
        End If
    End Sub

    ''' <summary>
    ''' Adds the product or service whose code is given; a barcode of pseudoprod stands for its main
    ''' product with its quantity. Text that is no code lists the articles whose description holds
    ''' it. Returns True when a line was added.
    ''' </summary>
    Friend Function AgregarPorCodigo(ByVal Codigo As String) As Boolean
        Codigo = Trim(Codigo)
        If Codigo = "" Then Return False
        ' When a client is required, the check runs before any lookup, so nothing is searched
        ' without one.
        If exigeClienteVentas And Trim(TxtRif.Text) = "" Then
            MsgBox("¡Debe indicar el cliente antes de agregar productos!", MsgBoxStyle.Exclamation, "Cliente requerido")
            TxtRif.Focus()
            Return False
        End If
        Dim Cantidad As Double = 1
        ' Cantidad is passed by reference; BuscarArticulo sets it to the quantity of a pseudoprod
        ' barcode.
        Dim Articulo As DataTable = BuscarArticulo(Codigo, Cantidad)
        If Articulo.Rows.Count = 0 Then
            ' No exact code matched, so the description is searched. Products with pden equal to 1
            ' are left out, and services are included unless DesactivarCTRS is set. Both halves of
            ' the union return code and description, and "order by 2" sorts them by description.
            Dim Sentencia As String = "select pcode, pdescribe from productos where pdescribe like @valor and pden<>1"
            If Not DesactivarCTRS Then Sentencia &= " union select scode, sdescribe from servicios where sdescribe like @valor"
            Dim Hallados As DataTable = Consultar(Sentencia & " order by 2 limit 100", "%" & Codigo & "%")
            If Hallados.Rows.Count = 0 Then
                MsgBox("¡No existe ningún producto o servicio con el código o la descripción " & Codigo & "!", MsgBoxStyle.Exclamation, "No encontrado")
                txtsearch.SelectAll()
                txtsearch.Focus()
                Return False
            End If
            MostrarLista("P", Hallados)
            Return False
        End If
        Dim Dato As DataRow = Articulo.Rows(0)
        Dim Servicio As Boolean = Num(Dato("servicio")) = 1
        Dim CodigoReal As String = Dato("codigo").ToString
        ' Counts the units already in the grid for the same code plus the new ones. For example,
        ' with stock 5, 4 units already in the sale and 2 more added, 5 < 6 and the line is
        ' refused. Services skip this check.
        If Not Servicio And Not VenderSinExiste Then
            If Num(Dato("existe")) < CantidadEnVenta(CodigoReal) + Cantidad Then
                MsgBox("¡No hay existencia suficiente de " & Dato("detalle").ToString & "!", MsgBoxStyle.Exclamation, "Sin existencia")
                txtsearch.SelectAll()
                Return False
            End If
        End If
        Dim Impuesto As String = Dato("impuesto").ToString
        ' Each value goes to a fixed column position: 0 quantity, 1 code, 2 description, 3 unit
        ' price, 5 tax name, 11 cost, 16 line discount, 17 commission, 25 tax rate, 28 reference,
        ' 29 sub-department, and 33 a second copy of the quantity. GuardarPedidoActual,
        ' CantidadEnVenta and ListoII read the same positions, so a column inserted in the middle
        ' shifts all of them.
        db1.Rows.Add(Cantidad, CodigoReal, Dato("detalle").ToString, Num(Dato("precio")), 0, Impuesto, Dato("medida").ToString, Dato("garantia").ToString,
                     Val(Dato("depa").ToString), Dato("extras").ToString, "", Num(Dato("costo")), 0, 0, "", 0, 0, Num(Dato("comision")), "", "",
                     0, 0, "", 1, "", DevTaxNowValorDbl(Impuesto), 0, 0, Dato("ref").ToString, Val(Dato("subdepa").ToString), 0, 0, "", Cantidad)
        AutosumaFac()
        txtsearch.Clear()
        txtsearch.Focus()
        Return True
    End Function

    ''' <summary>
    ''' The product or service whose code is given, as a table of one row with its price (precio)
    ''' and tax name (impuesto, exempt when SinImp); a barcode of pseudoprod stands for its main
    ''' product and sets Cantidad to the quantity it holds. The table is empty when no code fits.
    ''' </summary>
    Friend Shared Function BuscarArticulo(ByVal Codigo As String, ByRef Cantidad As Double) As DataTable
        ' Reset first, so an ordinary code always means one unit.
        Cantidad = 1
        Dim Articulo As DataTable = Consultar("select pcode as codigo, pdescribe as detalle, piva as iva, pmedida as medida, pgarantia as garantia, pdepaid as depa, plinid as subdepa, pcosto as costo, pextras as extras, preferencia as ref, pcomision as comision, pexiste as existe, 0 as servicio from productos where pcode=@valor and pden<>1", Codigo)
        If Articulo.Rows.Count = 0 Then
            ' Only the first matching barcode row is used. A pqtyby that is 0, negative or not
            ' numeric leaves the quantity at 1; a barcode with pqtyby 12 adds its main product
            ' with quantity 12.
            Dim Asociado As DataTable = Consultar("select pcodemain, pqtyby from pseudoprod where pcodeasoc=@valor", Codigo)
            If Asociado.Rows.Count > 0 Then
                If Num(Asociado.Rows(0)("pqtyby")) > 0 Then Cantidad = Num(Asociado.Rows(0)("pqtyby"))
                Articulo = Consultar("select pcode as codigo, pdescribe as detalle, piva as iva, pmedida as medida, pgarantia as garantia, pdepaid as depa, plinid as subdepa, pcosto as costo, pextras as extras, preferencia as ref, pcomision as comision, pexiste as existe, 0 as servicio from productos where pcode=@valor and pden<>1", Asociado.Rows(0)("pcodemain").ToString)
            End If
        End If
        ' Services are tried only when no product matched. They return the same column names, with
        ' servicio 1 and existe 0, so callers read either kind the same way.
        If Articulo.Rows.Count = 0 And Not DesactivarCTRS Then
            Articulo = Consultar("select scode as codigo, sdescribe as detalle, siva as iva, smedida as medida, '' as garantia, 0 as depa, 0 as subdepa, scosto as costo, sextras as extras, '' as ref, scomision as comision, 0 as existe, 1 as servicio from servicios where scode=@valor", Codigo)
        End If
        ' The columns are added even to an empty table, and the loop then fills them for each row
        ' found.
        Articulo.Columns.Add("precio", GetType(Double))
        Articulo.Columns.Add("impuesto", GetType(String))
        For Each Dato As DataRow In Articulo.Rows
            If Num(Dato("servicio")) = 1 Then
                Dato("precio") = DevPrecioPVP_Servicio(Dato("codigo").ToString, 1)
            Else
                Dato("precio") = DevPrecioPVP_Producto(Dato("codigo").ToString, 1)
            End If
            ' With SinImp the tax name is taken for index 0, whatever the article's own tax is.
            Dato("impuesto") = DevTaxNameSTR(If(SinImp, 0, Val(Dato("iva").ToString)))
        Next
        Return Articulo
    End Function

    ''' <summary>
    ''' Adds up column 0 of every line whose code matches; a line just edited in the grid is
    ''' included.
    ''' </summary>
    Private Function CantidadEnVenta(ByVal Codigo As String) As Double
        Dim Total As Double = 0
        For Each Fila As DataGridViewRow In db1.Rows
            If CStr(Fila.Cells(1).Value) = Codigo Then Total += Num(Fila.Cells(0).Value)
        Next
        Return Total
    End Function

    ''' <summary>
    ''' Adds a line with no code of its own, such as a professional's fee: description, quantity,
    ''' unit price, tax name, unit, extras, third-party mark (1) and third party's id.
    ''' </summary>
    Public Sub Add_EServicio(ByVal Describe As String, ByVal Cantidad As Double, ByVal Precio As Double, ByVal Impuesto As String, ByVal Medida As String,
                             ByVal Extras As String, ByVal Aterceros As Short, ByVal IdTercero As Integer)
        ' With SinImp the line takes the tax name of index 0, as articles do.
        If SinImp Then Impuesto = DevTaxNameSTR(0)
        ' The code is left empty. The third-party mark goes to column 27 and the third party's id
        ' to column 31, among the positions set by ELocal_inicia.
        db1.Rows.Add(Cantidad, "", Describe, Precio, 0, Impuesto, Medida, "", 0, Extras, "", 0, 0, 0, "", 0, 0, 0, "", "",
                     0, 0, "", 1, "", DevTaxNowValorDbl(Impuesto), 0, Aterceros, "", 0, 0, IdTercero, "", Cantidad)
        AutosumaFac()
    End Sub

    ''' <summary>
    ''' Column 0 is the quantity. A value of 0 or less becomes 1. Otherwise the stock is compared
    ''' with the grid total for that code, which already includes the new value; with stock 10,
    ''' another line of 4 and this one set to 7, 10 &lt; 11 and it falls back to 1. The result is
    ''' copied to column 33 as well. Column 16 takes a discount from 0 to Max_des, or 0 if outside.
    ''' Any other editable cell, such as the price, cannot go negative.
    ''' </summary>
    Private Sub db1_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles db1.CellEndEdit
        Dim Celda As DataGridViewCell = db1.Item(e.ColumnIndex, e.RowIndex)
        Dim Valor As Double = Num(Celda.Value)
        If e.ColumnIndex = 0 Then
            If Valor <= 0 Then
                MsgBox("¡La cantidad debe ser mayor que cero!", MsgBoxStyle.Exclamation, "Cantidad inválida")
                Valor = 1
            ElseIf Not VenderSinExiste Then
                ' A service code has no row in productos, so its quantity is not checked against
                ' stock.
                Dim Existe As DataTable = Consultar("select pexiste from productos where pcode=@valor", CStr(db1.Item(1, e.RowIndex).Value))
                If Existe.Rows.Count > 0 AndAlso Num(Existe.Rows(0)(0)) < CantidadEnVenta(CStr(db1.Item(1, e.RowIndex).Value)) Then
                    MsgBox("¡No hay existencia suficiente para esa cantidad!", MsgBoxStyle.Exclamation, "Sin existencia")
                    Valor = 1
                End If
            End If
            db1.Item(33, e.RowIndex).Value = Valor
        ElseIf e.ColumnIndex = 16 Then
            If Valor < 0 Or Valor > Max_des Then
                MsgBox("¡El descuento debe estar entre 0 y " & Max_des & " %!", MsgBoxStyle.Exclamation, "Descuento inválido")
                Valor = 0
            End If
        ElseIf Valor < 0 Then
            Valor = 0
        End If
        Celda.Value = Valor
        AutosumaFac()
    End Sub

    Private Sub db1_UserDeletingRow(sender As Object, e As DataGridViewRowCancelEventArgs) Handles db1.UserDeletingRow
        ' Runs before the row leaves the grid, so the line can still be read by its index together
        ' with the order and client. RowsRemoved then refreshes the totals.
        InforMarDevolucionesFromVentas(db1, e.Row.Index, Val(lblpedido.Text), Val(lblidcl.Text), 0)
    End Sub

    Private Sub db1_RowsRemoved(sender As Object, e As DataGridViewRowsRemovedEventArgs) Handles db1.RowsRemoved
        AutosumaFac()
    End Sub
#End Region

#Region "Totales"
    ''' <summary>
    ''' Shows the totals of the grid (TotalesVenta) with the global discount and surcharge
    ''' percentages of lbldpor and lblprr.
    ''' </summary>
    Public Sub AutosumaFac()
        ' TotalesVenta works the totals out of the grid with the global discount (lbldpor) and
        ' surcharge (lblprr) percentages. Indexes 0 to 3 of the bases are the taxed bases and 4
        ' the exempt one.
        Dim t As New TotalesVenta(db1, Num(lbldpor.Text), Num(lblprr.Text))
        Dim f = Function(Valor As Double) My_Formati(Valor, decTot, 0)
        LBLSUBtotal.Text = f(t.SubTotal)
        lbldesc.Text = f(t.Descuento)
        lblrecarga.Text = f(t.Recargo)
        lblb1.Text = f(t.Bases(0)) : lblb2.Text = f(t.Bases(1)) : lblb3.Text = f(t.Bases(2)) : lblb4.Text = f(t.Bases(3)) : lblex.Text = f(t.Bases(4))
        lbli1.Text = f(t.Impuesto(0)) : lbli2.Text = f(t.Impuesto(1)) : lbli3.Text = f(t.Impuesto(2))
        lblB1T.Text = f(t.BasesT(0)) : lblb2T.Text = f(t.BasesT(1)) : lblb3T.Text = f(t.BasesT(2)) : lblb4T.Text = f(t.BasesT(3)) : lblexT.Text = f(t.BasesT(4))
        lbli1T.Text = f(t.ImpuestoT(0)) : lbli2T.Text = f(t.ImpuestoT(1)) : lbli3T.Text = f(t.ImpuestoT(2))
        lblimpuestos.Text = f(t.Impuestos)
        lbliva.Text = Iva1
        lbltotAterceros.Text = f(t.BaseTerceros)
        lblTotalTerceros.Text = f(t.TotalTerceros)
        Lbltotalventa.Text = f(t.Total)
        lbltotalatercerosmas.Text = f(t.Total + t.TotalTerceros)
        lbldesproTot.Text = f(t.DescProductos)
        lbltotcosto.Text = f(t.Costo)
        lblQtyPiezas.Text = t.Piezas
        ' When the chosen currency has a rate above 0, the total including third parties is also
        ' shown converted at that rate; otherwise the line stays empty.
        Dim Tasa As Double = DevMonedaValorcambioDeCobroDBL(lblmoneda.Text)
        lbltasa.Text = ""
        If Tasa > 0 Then lbltasa.Text = "Tasa " & Tasa & ": " & lblmoneda.Text & " " & My_Formati(LTmonedaCH(Tasa, t.Total + t.TotalTerceros, lblmoneda.Text), decTot, 1)
    End Sub

    ''' <summary>
    ''' Both menu items share this handler and act as one choice that can be turned off: clicking
    ''' the checked item unchecks both, which returns the sale to the local currency.
    ''' </summary>
    Private Sub EnMonedaAToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EnMonedaAToolStripMenuItem.Click, EnMonedaBToolStripMenuItem.Click
        Dim Elegido As ToolStripMenuItem = sender
        Dim Marcar As Boolean = Not Elegido.Checked
        EnMonedaAToolStripMenuItem.Checked = False
        EnMonedaBToolStripMenuItem.Checked = False
        Elegido.Checked = Marcar
        ElegirMoneda()
    End Sub

    Private Sub ElegirMoneda()
        ' Starts from the local currency Mone and lets the checked item, if any, override it.
        lblmoneda.Text = Mone.ToString
        If EnMonedaAToolStripMenuItem.Checked Then lblmoneda.Text = Monex1.ToString
        If EnMonedaBToolStripMenuItem.Checked Then lblmoneda.Text = Monex2.ToString
        AutosumaFac()
    End Sub
#End Region

#Region "Pedido y venta"
    ''' <summary>
    ''' Keeps the sale as an order (listadopedidos and its lines in pedidos), which the payments and
    ''' the delivery note are tied to.
    ''' </summary>
    Friend Function GuardarPedidoActual() As Boolean
        Dim Pedido As Integer = Val(lblpedido.Text)
        ' An order number of 0 or less, as NuevoPedido returns on failure, cannot be saved.
        If Pedido <= 0 Then Return False
        ' The order header is created only the first time this sale is saved.
        If Not CheckIndicePedido(Pedido) Then
            If Not CrearelIndicedePedidos(Pedido, Main.LblFecaja.Text, Num(Lbltotalventa.Text), YoSoy, 1, Val(lblidcl.Text), LblNcliente.Text, TxtRif.Text, TxtDirv.Text, TxtTelV.Text,
                                          "", 0, Num(lbldpor.Text), Num(lblprr.Text), "", "", lblmoneda.Text, "", "", "", "", "", MyCodeCountry) Then Return False
        End If
        ' The header is kept and its lines are deleted, then all lines are written again from the
        ' grid, so saving more than once replaces the lines instead of adding them twice.
        BorrarPedido(False)
        For Each Fila As DataGridViewRow In db1.Rows
            ' Reads a cell of this row as text by its column position.
            Dim c = Function(i As Integer) CStr(Fila.Cells(i).Value)
            If Not AddItemsInPedido(Pedido, Main.LblFecaja.Text, Num(c(0)), c(1), c(2), Num(c(3)), Num(c(4)), c(5), c(6), c(7), c(8), c(29), c(28), c(9), c(10), Num(c(11)), Num(c(16)),
                                    Num(c(17)), lblidcl.Text, "", "", 0, 0, 0, c(18), c(14), 0, 0, 0, c(22), Num(c(23)), c(24), "0", CShort(Num(c(27))), "", Num(c(33))) Then Return False
        Next
        Return True
    End Function

    Private Sub BorrarPedido(ByVal ConIndice As Boolean)
        Try
            Using con As MySqlConnection = NuevaConexionDB()
                con.Open()
                Dim Sentencia As String = "delete from pedidos where jid=@valor;"
                If ConIndice Then Sentencia &= " delete from listadopedidos where jid=@valor;"
                Dim micommand As New MySqlCommand(Sentencia, con)
                micommand.Parameters.AddWithValue("@valor", Val(lblpedido.Text))
                micommand.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            Errores_locales(Err.Number, ex.Message, "Borrando pedido " & lblpedido.Text)
        End Try
    End Sub

    Private Sub ProcesarVentaFacturarToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ProcesarVentaFacturarToolStripMenuItem.Click
        If db1.RowCount = 0 Then
            MsgBox("¡No hay productos ni servicios en la venta!", MsgBoxStyle.Exclamation, "Venta vacía")
            txtsearch.Focus()
            Exit Sub
        End If
        ' Totals are refreshed so the labels the order and PagoNew read are current.
        AutosumaFac()
        If Not GuardarPedidoActual() Then
            MsgBox("¡No se pudo guardar el pedido " & lblpedido.Text & "!", MsgBoxStyle.Exclamation, "Pedido")
            Exit Sub
        End If
        ' PagoNew receives the client, the subtotal, the final total and the order number through
        ' its own controls, and then opens as a modal dialog.
        PagoNew.lblidcl.Text = Val(lblidcl.Text)
        PagoNew.TxtRif.Text = TxtRif.Text
        PagoNew.LblNcliente.Text = LblNcliente.Text
        PagoNew.TxtDirv.Text = TxtDirv.Text
        PagoNew.TxtTelV.Text = TxtTelV.Text
        PagoNew.lblsub.Text = LBLSUBtotal.Text
        PagoNew.LblFinal.Text = Lbltotalventa.Text
        PagoNew.LblPedidoE.Text = lblpedido.Text
        PagoNew.LblPedidoE.Tag = lblpedido.Text
        PagoNew.ShowDialog()
    End Sub

    ''' <summary>
    ''' Called by the payment screen once the document is issued (NFacturaGeneral holds its number):
    ''' saves the sale with its lines, takes the units out of stock, opens the client's debt for a
    ''' credit sale, and starts a new sale. MontoCredito is the total on credit, 0 for a cash sale.
    ''' </summary>
    Public Function ListoII(ByVal TipoDocumento As String, ByVal Condicion As String, ByVal MontoCredito As Double, ByVal FechaVence As String,
                            ByVal IdVende As Integer, ByVal NomVende As String, ByVal BaseIGTF As Double, ByVal MetValCredit As Boolean) As Boolean
        ' ClonarCliente runs only while PagoNew is open, before this screen's labels are read.
        If Application.OpenForms("PagoNew") IsNot Nothing Then PagoNew.ClonarCliente()
        AutosumaFac()
        Dim Pedido As Integer = Val(lblpedido.Text)
        Dim Fecha As String = Main.LblFecaja.Text
        Dim Tasa As Double = DevMonedaValorcambioDeCobroDBL(lblmoneda.Text)
        Dim Total As Double = Num(Lbltotalventa.Text)
        ' The sale header is built from the labels AutosumaFac just refreshed. The amount paid now
        ' is the total minus the credit; for example, a total of 100 with 30 on credit gives 70.
        ' If it fails, nothing else is written and the order stays saved.
        If Not Inst_int_Ventas(Pedido, NFacturaGeneral, NControlft, "", Fecha, TipoDocumento, PrepararFormatoTimeFree(Main.lblhora.Text), Val(lblidcl.Text),
                               LblNcliente.Text, TxtRif.Text, TxtDirv.Text, TxtTelV.Text, "", Num(lbltotcosto.Text), Total, Num(lbldpor.Text), Num(lblprr.Text),
                               Num(lblb1.Text), Num(lblb2.Text), Num(lblb3.Text), Num(lblb4.Text), Num(lblex.Text), Num(lbli1.Text), Num(lbli2.Text), Num(lbli3.Text),
                               Iva1, Iva2, Iva3, Num(lblB1T.Text), Num(lblb2T.Text), Num(lblb3T.Text), Num(lblb4T.Text), Num(lblexT.Text),
                               Num(lblTotalTerceros.Text), Num(lbldesc.Text), Num(lblrecarga.Text), MontoCredito, Tasa, Condicion, FechaVence, "", IdVende, NomVende, "",
                               TipoDocumento, SerialMaquinaN.ToString, Total - MontoCredito, 0, 0, "", 0, lblmoneda.Text, FechaVence, Num(lbligtf.Text), 0, 0,
                               YoSoy, OperadorDiariodeTurno, 0) Then
            MsgBox("¡No se pudo guardar la venta del pedido " & Pedido & "!", MsgBoxStyle.Critical, "Ventas")
            Return False
        End If
        GuardaVenta_New(db1, Pedido, TipoDocumento, Fecha, Num(lbldpor.Text), Tasa, 0)
        Try
            Using con As MySqlConnection = NuevaConexionDB()
                con.Open()
                For Each Fila As DataGridViewRow In db1.Rows
                    ' Each line sends both updates with its own code: a product code changes
                    ' productos and a service code changes servicios, while the other update
                    ' matches no row. @q is the quantity from column 0 and @t the amount from
                    ' column 4. An error stops the loop and is logged, and the sale stays saved.
                    Dim micommand As New MySqlCommand("update productos set pexiste=pexiste-@q, psalidasx=psalidasx+@q, ptotalsalidas=ptotalsalidas+@t, phoy=phoy+@q, ptotalhoy=ptotalhoy+@t where pcode=@c;" &
                                                      " update servicios set ssalidasx=ssalidasx+@q, stotalsalidas=stotalsalidas+@t where scode=@c;", con)
                    micommand.Parameters.AddWithValue("@q", Num(Fila.Cells(0).Value))
                    micommand.Parameters.AddWithValue("@t", Num(Fila.Cells(4).Value))
                    micommand.Parameters.AddWithValue("@c", CStr(Fila.Cells(1).Value))
                    micommand.ExecuteNonQuery()
                Next
            End Using
        Catch ex As Exception
            Errores_locales(Err.Number, ex.Message, "Descargando existencias del pedido " & Pedido)
        End Try
        ' A debt is opened only for a credit sale; a cash sale passes 0.
        If MontoCredito > 0 Then
            Inst_CrearEditarDeudaClientexDocs(0, 0, Val(lblidcl.Text), Pedido, DevTipoDocumentoSoloPagosByte(TipoDocumento), NFacturaGeneral, Fecha, FechaVence,
                                              DevMonedaID(lblmoneda.Text), MontoCredito, 0, Tasa, 0, IdVende, "", 0, OperadorDiariodeTurno, 0, TipoDocumento)
        End If
        ' True deletes the order, since it has now become a saved sale.
        Local_Clears(True)
        Return True
    End Function

    ''' <summary>
    ''' Starts a new sale. With BorrarPedidoActual the order of the sale being left is deleted, as
    ''' when it has become a saved sale; without it the order stays saved.
    ''' </summary>
    Public Sub Local_Clears(ByVal BorrarPedidoActual As Boolean)
        ' BorrarPedido reads the number in lblpedido, so it must run before that number is
        ' replaced below.
        If BorrarPedidoActual Then BorrarPedido(True)
        db1.Rows.Clear()
        lblidcl.Text = 0
        TxtRif.Clear() : LblNcliente.Clear() : TxtDirv.Clear() : TxtTelV.Clear()
        lbldpor.Text = 0 : lblprr.Text = 0 : lbligtf.Text = 0
        lblislr.Text = 0 : lblivaret.Text = 0
        lblnlote.Text = "" : lblnlote.Tag = "" : lblfechalote.Text = ""
        lstBuscar.Visible = False
        ' The new number comes from the database, after any deletion above.
        lblpedido.Text = NuevoPedido()
        ' Sets lblmoneda from the menu's checked item and refreshes the totals of the now empty
        ' grid.
        ElegirMoneda()
        txtsearch.Clear()
    End Sub
#End Region

End Class
