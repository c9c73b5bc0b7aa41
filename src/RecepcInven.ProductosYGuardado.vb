' Handles the product lines and storage of a goods-receiving form. It builds the sixteen-column
' grid db1 and looks up a typed code in two places: among the grid's existing rows and in the
' productos table. It then writes a received quantity and a location into the matching row. Saving
' writes the header to the ordencyr table, then passes a caret-joined header and the grid to
' GuardaOrdenCompraoRecepction; reopening reads a text file from the RecpMer folder back into the
' form. Enter in txtsearch runs Majoni, which sets Slselect and fills the product labels that
' Yesadd then relies on; a separate region lists stored receipts into dbhistoric.
Imports MySql.Data.MySqlClient
Imports System.IO

Partial Public Class RecepcInven
    Inherits Form

    ''' <summary>
    ''' Rebuilds db1 from nothing, and the column positions are a contract: Yesadd writes to 14 and
    ''' 15, EncontrarEnOC reads 1, and AbrirRecepciones adds row values in exactly this order, so
    ''' moving a column misplaces loaded data. The headers of columns 3, 5 and 6 take IVApais and
    ''' LblMonedaOrden as they stand at call time, so they only follow a currency change if this
    ''' runs again.
    ''' </summary>
    Private Sub PrepararColumnas()
        db1.Columns.Clear()
        db1.Columns.Add(0, "Cantidad")
        db1.Columns.Add(1, "Código")
        db1.Columns.Add(2, "Descripción")
        db1.Columns.Add(3, IVApais.ToString)
        db1.Columns.Add(4, "Presentación")
        db1.Columns.Add(5, "Costo " & LblMonedaOrden.Text)
        db1.Columns.Add(6, "Sub Total " & LblMonedaOrden.Text)
        db1.Columns.Add(7, "Tipo")
        db1.Columns.Add(8, "CCE")
        db1.Columns.Add(9, "Qty")
        db1.Columns.Add(10, "VTax")
        db1.Columns.Add(11, "Empty")
        db1.Columns.Add(12, "PR")
        db1.Columns.Add(13, "check")
        db1.Columns.Add(14, "Diferencia")
        db1.Columns.Add(15, "Ubicación")
        db1.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        db1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        db1.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        db1.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        db1.Columns(8).Width = 80
        db1.Columns(2).Width = 200
        db1.Columns(2).Width = 200
        ' Columns 8 to 12 still hold values loaded from file and passed on when saving; they are
        ' only hidden from view.
        db1.Columns(8).Visible = False
        db1.Columns(9).Visible = False
        db1.Columns(10).Visible = False
        db1.Columns(11).Visible = False
        db1.Columns(12).Visible = False
        ' Rows are cleared before totalling so the totals match the empty grid.
        db1.Rows.Clear()
        SumaRecepción()
    End Sub
    ''' <summary>
    ''' Updates an existing row only, never adds one: it writes the quantity into column 14 and the
    ''' origin combo's text into 15. It exits early, returning False, when no product is loaded,
    ''' when the quantity is not numeric (focus goes back to it) or when the quantity is zero. For
    ''' example, typing "5" stores 5.0 in column 14 of the selected row.
    ''' </summary>
    Private Function Yesadd() As Boolean
        If lblproductos.Text = "" Then Exit Function
        If Not IsNumeric(txtcant.Text) Then
            txtcant.Focus() : Exit Function
        Else
            ' CDbl is only reached after IsNumeric has passed, so it cannot fail on text here.
            If CDbl(txtcant.Text) = 0 Then
                MsgBox("¿Olvidaste definir la cantidad en " & cmbuni.Text & "?", MsgBoxStyle.Exclamation, "Cantidad Inválida")
                txtcant.Focus() : Exit Function
            End If
        End If
        Dim Yrows As Integer
        Dim Yfound As Boolean = False
        For Yrows = 0 To db1.RowCount - 1
            ' Both tests are needed: the code match guards against Slselect pointing at a row of
            ' another code if txtsearch changed, and the index picks one row when the same code
            ' appears more than once.
            If Trim(txtsearch.Text.ToUpper) = CStr(db1.Item(1, Yrows).Value).ToUpper And Slselect = Yrows Then
                db1.Item(14, Yrows).Value = CDbl(txtcant.Text)
                db1.Item(15, Yrows).Value = Cmborigena.Text
            End If
        Next
        ' Entry fields are reset and totals recomputed whether or not any row matched.
        Clear1() : txtsearch.Clear() : txtsearch.Focus() : SumaRecepción()
        Return Yfound
    End Function
    Private Sub Txtsearch_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtsearch.KeyPress
        ' Character 13 is Enter; apostrophes are stripped before searching and an empty box does
        ' nothing.
        If e.KeyChar = Chr(13) Then
            txtsearch.Text = Replace(txtsearch.Text, "'", "")
            If txtsearch.Text = "" Then Exit Sub
            Majoni()
        End If
    End Sub
    ''' <summary>
    ''' Combines the two lookups into one number: 1 for a match in the grid and 10 for a match in
    ''' productos, so only 11 (both) unlocks quantity and location entry. A code in the grid but not
    ''' in productos gives 1 and a warning; a code in neither gives 0, which clears the labels and
    ''' resets Slselect to 0.
    ''' </summary>
    Public Sub Majoni()
        Dim conres As Int16 = 0
        ' Inputs are locked first so every outcome other than 11 leaves them disabled.
        txtcant.Enabled = False : Cmborigena.Enabled = False
        ' Nothing is searched while the save button is off, as it is after cancelling or saving
        ' until Tledit_Click turns it on again.
        If Not tlsave.Enabled Then Exit Sub
        If EncontrarEnOC(txtsearch.Text) Then conres += 1
        If BuscarPorProductosOC(txtsearch.Text) Then conres += 10
        If conres = 11 Then
            txtcant.Enabled = True : Cmborigena.Enabled = True : txtcant.Focus()
        Else
            If conres = 1 Then
                MsgBox("¡Código encontrado en la Orden de compra mas no en el Inventario!", MsgBoxStyle.Exclamation, "Debe existir el producto en el Inventario")
            ElseIf conres = 10 Then
                MsgBox("¡Código encontrado en el Inventario mas no en la Orden de compra!", MsgBoxStyle.Exclamation, "Debe existir el producto en la Orden de compra")
            Else
                LimpiarCamposProd() : Slselect = 0 : txtsearch.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Scans column 1 top-down and stops at the first match, storing its index in Slselect as a
    ''' side effect; with no match Slselect keeps its previous value. Only the search code is
    ''' trimmed, not the cell text.
    ''' </summary>
    Public Function EncontrarEnOC(ncode As String) As Boolean
        Dim Yrows As Integer
        Dim Yfound = False
        For Yrows = 0 To db1.RowCount - 1
            If Trim(ncode.ToUpper) = CStr(db1.Item(1, Yrows).Value).ToUpper Then
                Yfound = True : Slselect = Yrows : Exit For
            End If
        Next
        Return Yfound
    End Function
    ''' <summary>
    ''' Looks up one product by exact pcode through a parameter and fills the code, description,
    ''' unit and package labels. It returns False when the connection fails (Exit Function leaves
    ''' the default False), when no row comes back, when the product is composite or when any
    ''' exception occurs.
    ''' </summary>
    Friend Function BuscarPorProductosOC(bfind As String) As Boolean
        If Not ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) Then Exit Function
        MyData = New DataTable
        MyCommand.Connection = CoN
        MyCommand.CommandText = "select pcode, pdescribe, pdepartamento, pcostoreal, pempaque, pmedida, pmedempaque, piva, pden,pmoneydif FROM productos where pcode=@pcode;"
        MyCommand.Parameters.Clear()
        MyCommand.Parameters.AddWithValue("@pcode", bfind)
        Try
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            ' Labels are cleared before the result is checked, so a miss leaves them empty rather
            ' than showing the previous product.
            LimpiarCamposProd()
            Dim yfound As Boolean = False
            If MyData.Rows.Count > 0 Then
                lblsearch.Text = MyData.Rows(0)!pcode.ToString.ToUpper
                lblproductos.Text = MyData.Rows(0)!pdescribe.ToString.ToUpper
                cmbuni.Text = MyData.Rows(0)!pmedida.ToString
                lblqtyempaque.Text = Reemplazardecimales(MyData.Rows(0)!pempaque.ToString)
                yfound = True
                ' A pden value of 1 marks a composite product, which is refused and cleared even
                ' though a row was found.
                If Val(MyData.Rows(0)!pden.ToString) = 1 Then
                    MsgBox("¡No puede incluir un producto Compuesto a una Recepción de Mercancía!", MsgBoxStyle.Exclamation, "Producto Inválido") : yfound = False : LimpiarCamposProd()
                End If
            End If
            CN_Close(CoN)
            Return yfound
        Catch ex As Exception
            CN_Close(CoN) : Return False
        End Try
    End Function
    Public Sub LimpiarCamposProd()
        lblsearch.Text = ""
        lblproductos.Text = ""
        ' The numeric 0 is converted to the text "0" by assignment.
        lblqtyempaque.Text = 0
        cmbuni.Text = ""
        lbltipoproducto.Text = ""
    End Sub
    Private Sub Tlcancel_Click(sender As Object, e As EventArgs) Handles tlcancel.Click
        ' Setting both numbers to 0 makes the next save create a new record instead of updating
        ' one.
        lblrecepnro.Text = 0 : lblordencompra.Text = 0
        lockpanel(True) : LockFunciones(True) : locksearch(True) : LimpiarTodo()
        tlfind.Enabled = False : tlsave.Enabled = False : tlcancel.Enabled = False
        ' After this only the New button stays enabled.
        tlnew.Enabled = True : EsMuyNuevo = 0 : Nbuscar() : SumaRecepción()
    End Sub
    ''' <summary>
    ''' Uses the main form's date, then creates the RecpMer folder if needed. A receipt number of 0
    ''' means a new receipt: a number is taken from AumentarNumbers("s"c) and the ordencyr row is
    ''' created through CrearOrdenesOCandMore with type 1. Otherwise the existing type-1 row is
    ''' updated, and any update error is swallowed so the file save still runs. The function's
    ''' result is whatever GuardaOrdenCompraoRecepction returns.
    ''' </summary>
    Function GuardaRecepcCompraAqui(nstatush As Int16)
        lbldate.Text = Main.LblFecaja.Text
        Dim cpath As String = RutaMain.ToString & EmpFolder & "RecpMer\"
        If Not My.Computer.FileSystem.DirectoryExists(cpath) Then
            My.Computer.FileSystem.CreateDirectory(cpath)
        End If
        If Val(lblrecepnro.Text) = 0 Then
            lblrecepnro.Text = AumentarNumbers("s"c)
            CrearOrdenesOCandMore(1, CInt(Val(lblrecepnro.Text)), lbldate.Text, CInt(Val(txtidprov.Text)), txtrifprov.Text, txtprov.Text, 0, nstatush, TipoDocCompraGastosINT(cmbtipodoc.Text))
        Else
            If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) Then
                MyCommand.Connection = CoN
                ' otipo=1 limits the update to receipts, the same type passed to
                ' CrearOrdenesOCandMore and GuardaOrdenCompraoRecepction.
                MyCommand.CommandText = "update ordencyr Set odate=@odate,oidprov=@oidprov,orifprov=@orifprov,onombreprov=@onombreprov,omoneda=@omoneda,ostatus=@ostatus,oidea=@oidea where otipo=1 and oidlist=@oidlist;"
                MyCommand.Parameters.Clear()
                MyCommand.Parameters.AddWithValue("@odate", FechaFormatedYMD(lbldate.Text))
                MyCommand.Parameters.AddWithValue("@oidprov", Val(txtidprov.Text))
                MyCommand.Parameters.AddWithValue("@orifprov", Replace(txtrifprov.Text, "'", ""))
                ' The provider name loses its apostrophes and is cut to its first 70 characters.
                MyCommand.Parameters.AddWithValue("@onombreprov", Strings.Left(Replace(txtprov.Text, "'", ""), 70))
                MyCommand.Parameters.AddWithValue("@omoneda", DevMonedaID(LblMonedaOrden.Text))
                MyCommand.Parameters.AddWithValue("@ostatus", nstatush)
                MyCommand.Parameters.AddWithValue("@oidea", TipoDocCompraGastosINT(cmbtipodoc.Text))
                MyCommand.Parameters.AddWithValue("@oidlist", Val(lblrecepnro.Text))
                Try
                    MyCommand.ExecuteNonQuery()
                Catch ex As Exception
                End Try
                CN_Close(CoN)
            End If
        End If
        ' Field order here is what AbrirRecepciones reads by index: number at 0, receive date at 1
        ' and so on, status at 13 and order number at 14. Adding or moving a field means changing
        ' both places, and since reading splits on "^", a caret typed inside a text field becomes
        ' an extra field.
        Dim mgeneral As String = Val(lblrecepnro.Text) & "^" & txtdaterecibe.Value & "^" & txtidprov.Text & "^" & txtrifprov.Text & "^" & txtprov.Text & "^" & txtobservadoc.Text & "^" & cmbtipodoc.Text & "^" & txtnumfac.Text & "^" & txtemite.Value & "^" & txthora.Text & "^" & txttransporte.Text & "^" & txtobservaciones.Text & "^" & txtcontrolnro.Text & "^" & nstatush & "^" & Val(lblordencompra.Text)
        Dim mcontrol As String = "^" & 0 & "^" & "" & "^" & "" & "^" & "" & "^"
        'y luego, el resto de los datos de la recepciòn
        Dim mRstatusitem As Int16 = 0
        ' Only header status 4 is passed on to the items; any other status gives items status 0.
        If nstatush = 4 Then mRstatusitem = 4
        RedefinirItems(mRstatusitem)
        Return GuardaOrdenCompraoRecepction(1, db1, CInt(Val(lblrecepnro.Text)), mgeneral, mcontrol, lblfeetanother.Text, lblanotherheads.Text)
    End Function
    Private Sub Tlsave_Click(sender As Object, e As EventArgs) Handles tlsave.Click
        ' Three checks come before saving: a provider name, at least one grid row, and an order
        ' number when the receipt type label says it uses one.
        If txtprov.Text = "" Then
            MsgBox("No puede almacenar una Recepción sin datos del proveedor", MsgBoxStyle.Exclamation, "Datos incompletos") : txtrifprov.Focus() : Exit Sub
        End If
        If db1.Rows.Count = 0 Then
            MsgBox("No puede almacenar una Recepción sin los datos de compra", MsgBoxStyle.Exclamation, "Datos incompletos") : lbltipoproducto.Focus() : Exit Sub
        End If
        ' This is an exact comparison against the label text, spelling included.
        If lbltiporecep.Text = "Rcepeción con OC #" And Val(lblordencompra.Text) = 0 Then
            MsgBox("No puede almacenar una Recepción con Orden de Compra sin definir la misma!", MsgBoxStyle.Exclamation, "Falta orden de Compra")
            txtprov.Focus() : Exit Sub
        End If
        If GuardaRecepcCompraAqui(0) Then
            lbldate.Text = Main.LblFecaja.Text
            ' After a successful save the receipt is reloaded from its file, so the grid shows
            ' what was actually stored.
            AbrirRecepciones(Val(lblrecepnro.Text), LblMonedaOrden.Text)
            lockpanel(True) : LockFunciones(True) : locksearch(True)
            tlfind.Enabled = False : tlsave.Enabled = False : tlcancel.Enabled = False
            tlnew.Enabled = True : EsMuyNuevo = 0 : Nbuscar()
        End If
    End Sub
    ''' <summary>
    ''' Returns False without touching the form when &lt;number&gt;.Ddo is missing. Otherwise it
    ''' clears the form and reads the file line by line: "*" lines hold the header, "~" lines are
    ''' ignored, "{" lines are tab-separated items, and any other line is skipped. On a parse error
    ''' the file is closed and False is returned, leaving whatever was already loaded.
    ''' </summary>
    Friend Function AbrirRecepciones(enfile As String, Nmomenda As String) As Boolean
        Dim cpath As String = RutaMain.ToString & EmpFolder & "RecpMer\"
        If Not My.Computer.FileSystem.DirectoryExists(cpath) Then
            My.Computer.FileSystem.CreateDirectory(cpath)
        End If
        If Not My.Computer.FileSystem.FileExists(cpath & enfile & ".Ddo") Then
            Return False
        End If
        Try
            LimpiarTodo() : db1.Rows.Clear()
            Dim Sh As String = ""
            Dim utext As New System.Text.StringBuilder
            ' Fixed file number 1 is closed on both the success and error paths.
            FileOpen(1, cpath & enfile & ".Ddo", OpenMode.Input)
            Do While Not EOF(1)
                Dim arrItemsgnral(20) As String
                utext.Length = 0
                utext.Append(LineInput(1))
                If Strings.Left(utext.ToString, 1) = "*" Then 'Guardamos encabezado
                    ' Mid from position 2 drops the "*", and the two extra carets add two empty
                    ' fields, so a header with 13 fields still splits into the 15 that indexes 0
                    ' to 14 need.
                    arrItemsgnral = Split(Mid(utext.ToString & "^^", 2), "^")
                    lblrecepnro.Text = Val(arrItemsgnral(0))
                    txtdaterecibe.Value = arrItemsgnral(1)
                    txtidprov.Text = arrItemsgnral(2)
                    txtrifprov.Text = arrItemsgnral(3)
                    txtprov.Text = arrItemsgnral(4)
                    txtobservadoc.Text = arrItemsgnral(5)
                    cmbtipodoc.Text = arrItemsgnral(6)
                    txtnumfac.Text = arrItemsgnral(7)
                    txtemite.Value = arrItemsgnral(8)
                    txthora.Text = arrItemsgnral(9)
                    txttransporte.Text = arrItemsgnral(10)
                    txtobservaciones.Text = arrItemsgnral(11)
                    txtcontrolnro.Text = arrItemsgnral(12)
                    lblstatusret.Text = LoStatusOrdenCompraSTR(CInt(Val(arrItemsgnral(13))))
                    lblordencompra.Text = Val(arrItemsgnral(14))
                    ' The currency comes from the caller, not from the file.
                    LblMonedaOrden.Text = Nmomenda
                ElseIf Strings.Left(utext.ToString, 1) = "~" Then 'Reservado

                ElseIf Strings.Left(utext.ToString, 1) = "{" Then
                    ' Eight extra tabs add eight empty fields so index 15 exists on shorter lines;
                    ' for example, a line with 12 fields becomes 20 elements.
                    arrItemsgnral = Split(Mid(utext.ToString & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab, 2), Chr(9))
                    ' A missing or non-numeric difference falls back to the quantity, so quantity
                    ' 12 with an empty field 14 loads a difference of 12.
                    If Not IsNumeric(arrItemsgnral(14)) Then arrItemsgnral(14) = arrItemsgnral(0)
                    ' Quantity and difference are formatted with the decimals for the unit type in
                    ' field 7, and the cost columns with decTot.
                    db1.Rows.Add(My_Formati(CDbl(arrItemsgnral(0)), DevFormatoUnidadINT(arrItemsgnral(7)), 1),
                                 arrItemsgnral(1),
                                 arrItemsgnral(2),
                                 arrItemsgnral(3),
                                 arrItemsgnral(4),
                                 My_Formati(CDbl(arrItemsgnral(5)), decTot, 1),
                                 My_Formati(CDbl(arrItemsgnral(6)), decTot, 1),
                                 arrItemsgnral(7),
                                 arrItemsgnral(8),
                                 CDbl(arrItemsgnral(9)),
                                 CDbl(arrItemsgnral(10)),
                                 arrItemsgnral(11),
                                 Val(arrItemsgnral(12)),
                                 arrItemsgnral(13),
                                 My_Formati(CDbl(arrItemsgnral(14)), DevFormatoUnidadINT(arrItemsgnral(7)), 1),
                                 arrItemsgnral(15))
                End If
            Loop
            ' The window title shows the loaded number and totals are recomputed before returning
            ' True.
            FileClose(1) : Text = "Recepción de Merccancía Número # " & lblrecepnro.Text & Sh : SumaRecepción() : Return True
        Catch ex As Exception
            FileClose(1) : Return False
        End Try
    End Function

    Public Sub lockpanel(fc As Boolean)
        ToolStrip2.Enabled = fc
    End Sub
    Public Sub locksearch(fc As Boolean)
        ' Read-only blocks typing codes, and with it the Enter-key search.
        txtsearch.ReadOnly = fc
    End Sub
    ''' <summary>
    ''' Ignored while EsMuyNuevo is 1 or the receipt has no number. A receipt whose status text
    ''' matches status 0 is opened for editing directly; any other status first needs a Yes answer
    ''' and a pass through Seguro(117, …), checked through HrespA.
    ''' </summary>
    Private Sub Tledit_Click(sender As Object, e As EventArgs) Handles tledit.Click
        If EsMuyNuevo = 1 Then Exit Sub
        If Val(lblrecepnro.Text) = 0 Then Exit Sub
        ' For status 2 the edit button is disabled, but the edit goes on in this call.
        If lblstatusret.Text = LoStatusOrdenCompraSTR(2) Then tledit.Enabled = False
        If lblstatusret.Text <> LoStatusOrdenCompraSTR(0) Then
            Dim yhelpme As Int16 = MsgBox("¿Desea Modificar la información de esta Recepción de Compra?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Editar Recepción de Compra")
            If yhelpme = vbNo Then Exit Sub
            Seguro(117, "Editando Recepción de Compra #" & lblrecepnro.Text)
            If Not HrespA Then Exit Sub
        End If
        Text = "Editando Recepción de Compra #" & lblrecepnro.Text
        LockFunciones(False) : lockpanel(False) : tlsave.Enabled = True : tlcancel.Enabled = True : tledit.Enabled = False
        tlnew.Enabled = False : SumaRecepción() : txtrifprov.Focus()
    End Sub
    ''' <summary>
    ''' Needs at least one row and a saved receipt number. The footer passed to the exporter is the
    ''' total-items label followed by six tabs. Cancelling the dialog shows no message, and
    ''' exceptions are reported with their text.
    ''' </summary>
    Public Sub Exportarlo(ilo As Integer)
        If db1.Rows.Count = 0 Then Exit Sub
        If Val(lblrecepnro.Text) = 0 Then
            MsgBox("¡Debe guardar la Recepción de Mercancía antes de ejecutar esta Operación!", MsgBoxStyle.Exclamation, "Recepción no almacenada")
        Else
            Dim Rutaces As New SaveFileDialog
            Rutaces.Title = "Exportar Recepción"
            Rutaces.Filter = "Archivo de Excell(*.xls) |*.xls"
            Try
                Dim Nreproes As Boolean = False
                If Rutaces.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    If ExportarReporteS(db1, "Recepción de Compra " & lblrecepnro.Text, Rutaces.FileName, lbltotalarticulos.Text & Chr(9) & Chr(9) & Chr(9) & Chr(9) & Chr(9) & Chr(9), vbTab, False) = True Then Nreproes = True
                End If
                If Nreproes = True Then MsgBox("Archivo Exportado Satisfactoriamente", MsgBoxStyle.Information, "Proceso Satisfactorio")
            Catch ex As Exception
                MsgBox("No se pudo exportar el archivo: " & ex.Message, MsgBoxStyle.Critical, "Error al Exportar")
            End Try
        End If
    End Sub
    Private Sub Txtcant_MouseHover(sender As Object, e As EventArgs) Handles txtcant.MouseHover
        ' The tooltip is set again on each hover.
        Dim ToolTipInfo As String = "Indique la cantidad y presione Enter para agregar" : tpl1.SetToolTip(txtcant, ToolTipInfo)
        tpl1.ToolTipTitle = "Cantidad de Items" : tpl1.ToolTipIcon = ToolTipIcon.Info
    End Sub
    Private Sub Txtsearch_MouseHover(sender As Object, e As EventArgs) Handles txtsearch.MouseHover
        Dim ToolTipInfo As String = "Escriba el Código y presione Enter para Buscar" : tpl1.SetToolTip(txtsearch, ToolTipInfo)
        tpl1.ToolTipTitle = "Busqueda de productos" : tpl1.ToolTipIcon = ToolTipIcon.Info
    End Sub
#Region "Funciones y Add para deteccion y ubicacion rapida a recepciones de Mercancía buscado"
    ''' <summary>
    ''' Rebuilds the dbhistoric columns, resets Slrow1 and loads ordencyr rows of type nkey. One
    ''' extra filter is chosen by the exact text of opcbuscas; an option that matches none gets no
    ''' extra filter and no ordering. Text searches are prefix matches because "%" is added to the
    ''' value. Returns True only when at least one row is loaded, and False on connection failure,
    ''' no rows or an exception.
    ''' </summary>
    Public Function ListadodeRecepciones(bfind As String, opcbuscas As String, nkey As Int16) As Boolean
        dbhistoric.Rows.Clear() : dbhistoric.Columns.Clear()
        Slrow1 = 0
        dbhistoric.Columns.Add(0, "Fecha Recepción")
        dbhistoric.Columns.Add(1, "Número Recepción")
        dbhistoric.Columns.Add(2, "Proveedor")
        dbhistoric.Columns.Add(3, IDpais.ToString)
        dbhistoric.Columns.Add(4, "ID Prov")
        dbhistoric.Columns.Add(5, "Status")
        dbhistoric.Columns.Add(6, "Moneda")
        dbhistoric.Columns.Add(7, "TipoDoc")
        dbhistoric.Columns(0).DefaultCellStyle.Format = "dd/MM/yyyy"
        dbhistoric.Columns(0).Width = 100 : dbhistoric.Columns(2).Width = 300 : dbhistoric.Columns(6).Visible = False
        If Not ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) Then Exit Function
        MyData = New DataTable
        MyCommand.Connection = CoN
        MyCommand.Parameters.Clear()
        Dim cWhere As String = ""
        If opcbuscas = "Por " & IDpais.ToString & " proveedor" Then
            ' Dots and hyphens are removed from both the input and the stored RIF, so "J-12.3"
            ' becomes "J123" and matches a stored "J-1234567" through LIKE "J123%".
            bfind = Replace(Trim(bfind), ".", "") : bfind = Replace(bfind, "-", "")
            cWhere = " and replace(replace(orifprov,'-',''),'.','') like @bfind ORDER BY orifprov asc"
            MyCommand.Parameters.AddWithValue("@bfind", bfind & "%")
        ElseIf opcbuscas = "Por fecha" Then
            cWhere = " and odate=@bfind ORDER BY odate asc"
            MyCommand.Parameters.AddWithValue("@bfind", FechaFormatedYMD(bfind) & "%")
        ElseIf opcbuscas = "Por ID proveedor" Then
            cWhere = " and oidprov like @bfind ORDER BY onombreprov asc"
            MyCommand.Parameters.AddWithValue("@bfind", bfind & "%")
        ElseIf opcbuscas = "Por proveedor" Then
            cWhere = " and onombreprov like @bfind ORDER BY onombreprov asc"
            MyCommand.Parameters.AddWithValue("@bfind", bfind & "%")
        ElseIf opcbuscas = "Totalmente aplicada" Then
            cWhere = " and ostatus=2 order by onombreprov asc"
        ElseIf opcbuscas = "Parcialmente aplicada" Then
            cWhere = " and ostatus=3 order by onombreprov asc"
        ElseIf opcbuscas = "Por aplicar" Then
            cWhere = " and ostatus=0 order by onombreprov asc"
        End If
        ' The text is built only after cWhere has been chosen, so the type filter always comes
        ' first.
        MyCommand.CommandText = "select otipo,oidlist,odate,oidprov,orifprov,onombreprov,omoneda,ostatus,oidea from ordencyr where otipo=" & nkey & cWhere & ";"
        Try
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            Dim yFOUND As Boolean = False
            If MyData.Rows.Count > 0 Then
                dbhistoric.Rows.Clear()
                Dim yrows As Integer
                For yrows = 0 To MyData.Rows.Count - 1
                    Dim nstatus As Int16 = Val(MyData.Rows(yrows)!ostatus.ToString)
                    dbhistoric.Rows.Add(FechaFormatedCustomFromYMD(MyData.Rows(yrows)!odate.ToString),
                    MyData.Rows(yrows)!oidlist.ToString.ToUpper,
                    MyData.Rows(yrows)!onombreprov.ToString.ToUpper,
                    Replace(MyData.Rows(yrows)!orifprov.ToString, "-", ""),
                    MyData.Rows(yrows)!oidprov.ToString,
                    nstatus,
                    MyData.Rows(yrows)!omoneda.ToString,
                    MyData.Rows(yrows)!oidea.ToString)
                    ' Rows are tinted by status: 2 light green, 3 light yellow, 4 light blue;
                    ' other statuses keep the default colour.
                    If nstatus = 2 Then
                        ColorearUnaLinea(dbhistoric, dbhistoric.Rows.Count - 1, Color.LightGreen)
                    ElseIf nstatus = 3 Then
                        ColorearUnaLinea(dbhistoric, dbhistoric.Rows.Count - 1, Color.LightYellow)
                    ElseIf nstatus = 4 Then
                        ColorearUnaLinea(dbhistoric, dbhistoric.Rows.Count - 1, Color.LightBlue)
                    End If
                Next : yFOUND = True
            End If
            CN_Close(CoN) : Return yFOUND
        Catch ex As Exception
            CN_Close(CoN) : Return False
        End Try
    End Function
    Private Sub ConOrdenDeCompraToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ConOrdenDeCompraToolStripMenuItem.Click
        ' The three menu items differ only in the value passed to NuewRecepción: 1, 2 or 3.
        NuewRecepción(1)
    End Sub
    Private Sub ConArchivoDeProductosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ConArchivoDeProductosToolStripMenuItem.Click
        NuewRecepción(2)
    End Sub
    Private Sub SinOrdenDeCompraToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SinOrdenDeCompraToolStripMenuItem.Click
        NuewRecepción(3)
    End Sub
    Private Sub ToolStripButton16_Click(sender As Object, e As EventArgs) Handles ToolStripButton16.Click
        ' Runs the exit menu item's own click handler.
        SalirToolStripMenuItem.PerformClick()
    End Sub
#End Region
End Class
