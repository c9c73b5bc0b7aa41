''' <summary>
''' Quotes: the client (found by its RIF or typed in), the lines added by product or service code or
''' barcode and by Add_EServicio, their quantities, prices and discounts, and the totals. Imprimir
''' takes the next quote number (correlative h) and prints it through PresupuestoMake in the
''' station's quote layout (ImpPres); Guardar keeps it as a text file in the company's Presupuestos
''' folder.
''' </summary>
Partial Public Class Presupuestos
    ' The columns that the quote's page layouts read by position.
    Private Shared ReadOnly Columnas As String() = {"Cantidad", "Código", "Descripción", "Extras", "Precio", "SubTotal", "Impuesto", "Medida", "Departamento",
                                                    "Empaque", "Cant. Empaque", "Garantía", "Talla", "Color", "Lote", "Vence Lote", "Desc %"}
    ' Quantity, price, line total, discount and tax columns for TotalesVenta (no third parties, cost or pieces).
    Private Shared ReadOnly ColumnasTotales As Integer() = {0, 4, 5, 16, 6, -1, -1, -1}

    ''' <summary>
    ''' Builds the grid columns from Columnas only once, because the ColumnCount guard makes repeat
    ''' calls do nothing. It runs both on Load and before each added line, so lines can arrive
    ''' through Add_EServicio or AgregarPorCodigo before the form has loaded.
    ''' </summary>
    Private Sub PrepararLineas()
        If db1.ColumnCount > 0 Then Exit Sub
        For Each c As String In Columnas
            db1.Columns.Add(c, c)
        Next
        db1.ReadOnly = False
        For Each Columna As DataGridViewColumn In db1.Columns
            ' Only Cantidad (0), Precio (4) and Desc % (16) stay editable, so db1_CellEndEdit only
            ' ever sees numeric entries.
            Columna.ReadOnly = Not {0, 4, 16}.Contains(Columna.Index)
        Next
    End Sub

    Private Sub Presupuestos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        PrepararLineas()
    End Sub

    Private Sub AgregarLinea(ByVal Cantidad As Double, ByVal Codigo As String, ByVal Describe As String, ByVal Extras As String, ByVal Precio As Double,
                             ByVal Impuesto As String, ByVal Medida As String, ByVal Departamento As String, ByVal Garantia As String)
        PrepararLineas()
        ' Values follow the order of Columnas: SubTotal starts at 0, Cant. Empaque at 1, and
        ' Talla, Color and Desc % at 0. Lote and its expiry stay empty.
        db1.Rows.Add(Cantidad, Codigo, Describe, Extras, Precio, 0, Impuesto, Medida, Departamento, "", 1, Garantia, 0, 0, "", "", 0)
        Totalizar()
    End Sub

    Public Sub Add_EServicio(ByVal Describe As String, ByVal Cantidad As Double, ByVal Precio As Double, ByVal Impuesto As String, ByVal Medida As String,
                             ByVal Extras As String, ByVal Aterceros As Short, ByVal IdTercero As Integer)
        ' Service lines carry no code, department or warranty, so they go in with empty strings
        ' for those columns.
        AgregarLinea(Cantidad, "", Describe, Extras, Precio, Impuesto, Medida, "", "")
    End Sub

    ''' <summary>Adds the product or service of the code or barcode; False when none fits.</summary>
    Friend Function AgregarPorCodigo(ByVal Codigo As String) As Boolean
        Dim Cantidad As Double
        ' Cantidad is handed to BuscarArticulo, and whatever it holds afterwards becomes the
        ' line's quantity. Only the first row returned is used.
        Dim Articulo As DataTable = ventas.BuscarArticulo(Trim(Codigo), Cantidad)
        If Articulo.Rows.Count = 0 Then
            MsgBox("¡No existe ningún producto o servicio con el código " & Codigo & "!", MsgBoxStyle.Exclamation, "No encontrado")
            ' The failed code stays selected so it can be retyped, while a successful add clears
            ' the box instead.
            txtcodigo.SelectAll()
            Return False
        End If
        Dim d As DataRow = Articulo.Rows(0)
        AgregarLinea(Cantidad, d("codigo").ToString, d("detalle").ToString, d("extras").ToString, CDbl(d("precio")), d("impuesto").ToString,
                     d("medida").ToString, d("depa").ToString, d("garantia").ToString)
        txtcodigo.Clear()
        Return True
    End Function

    Private Sub txtcodigo_KeyDown(sender As Object, e As KeyEventArgs) Handles txtcodigo.KeyDown
        If e.KeyCode <> Keys.Enter Or Trim(txtcodigo.Text) = "" Then Exit Sub
        ' Blank input and keys other than Enter are ignored, and suppressing the Enter keeps it
        ' from reaching the text box.
        e.SuppressKeyPress = True
        AgregarPorCodigo(txtcodigo.Text)
    End Sub

    Private Sub txtrif_KeyDown(sender As Object, e As KeyEventArgs) Handles txtrif.KeyDown
        If e.KeyCode <> Keys.Enter Then Exit Sub
        e.SuppressKeyPress = True
        Dim cadena As String = ObtenerDatosdeClientes(Trim(txtrif.Text), 1)
        ' An empty answer means no client has that RIF, so focus moves to the name box for typing
        ' the client by hand.
        If cadena = "" Then
            txtcliente.Focus()
            Exit Sub
        End If
        Dim Datos() As String = Split(cadena, "|")
        ' The answer is split on "|", and fields 1 to 4 fill name, RIF, address and phone; field 0
        ' is not used.
        txtcliente.Text = Datos(1) : txtrif.Text = Datos(2) : txtdir.Text = Datos(3) : txttel.Text = Datos(4)
        txtcodigo.Focus()
    End Sub

    Private Function Totalizar() As TotalesVenta
        ' ColumnasTotales tells TotalesVenta to read quantity from column 0, price from 4, line
        ' total from 5, discount from 16 and tax from 6. The three -1 entries mark columns that
        ' quotes lack.
        Dim t As New TotalesVenta(db1, 0, 0, ColumnasTotales)
        lbltotal.Text = "Sub Total " & My_Formati(t.SubTotal, decTot, 1) & "   " & IVApais.ToString & " " & My_Formati(t.Impuestos, decTot, 1) &
                        "   Total " & Mone.ToString & " " & My_Formati(t.Total, decTot, 1)
        Return t
    End Function

    Private Sub db1_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles db1.CellEndEdit
        ' A negative or non-numeric entry becomes 0 before retotalling, so typing -3 or "abc" in
        ' Cantidad leaves 0.
        If Not IsNumeric(db1.Item(e.ColumnIndex, e.RowIndex).Value) OrElse CDbl(db1.Item(e.ColumnIndex, e.RowIndex).Value) < 0 Then db1.Item(e.ColumnIndex, e.RowIndex).Value = 0
        Totalizar()
    End Sub

    Private Sub btnquitar_Click(sender As Object, e As EventArgs) Handles btnquitar.Click
        If db1.CurrentRow Is Nothing Then Exit Sub
        db1.Rows.Remove(db1.CurrentRow)
        Totalizar()
    End Sub

    Private Function Completo() As Boolean
        ' Saving and printing both refuse a quote with no lines or a blank client name.
        If db1.Rows.Count = 0 Or Trim(txtcliente.Text) = "" Then
            MsgBox("¡Indique el cliente y al menos una línea!", MsgBoxStyle.Exclamation, Text)
            Return False
        End If
        Return True
    End Function

    Private Sub btnguardar_Click(sender As Object, e As EventArgs) Handles btnguardar.Click
        If Not Completo() Then Exit Sub
        ' The name is P plus the time down to the second, and the Presupuestos folder is created
        ' first if it is missing.
        Dim archivo As String = RutaMain.ToString & EmpFolder & "Presupuestos\P" & Now.ToString("yyyyMMddHHmmss") & ".txt"
        My.Computer.FileSystem.CreateDirectory(IO.Path.GetDirectoryName(archivo))
        ' The file is tab-separated, headed by client, RIF and the date in Main's label, with the
        ' totals line as footer. The message appears only when the export returns True.
        If ExportarReporteS(db1, "Presupuesto " & txtcliente.Text & " " & txtrif.Text & " " & Main.LblFecaja.Text, archivo, lbltotal.Text, vbTab, False) Then
            MsgBox("¡Presupuesto guardado en " & archivo & "!", MsgBoxStyle.Information, Text)
        End If
    End Sub

    Private Sub btnimprimir_Click(sender As Object, e As EventArgs) Handles btnimprimir.Click
        If Not Completo() Then Exit Sub
        ' Totals are recomputed here so the printed bases and taxes match the grid as it is now.
        Dim t As TotalesVenta = Totalizar()
        Dim Numero As Integer = AumentarNumbers("h"c)
        ' AumentarNumbers advances counter h, and a result of 0 stops printing before anything is
        ' sent.
        If Numero = 0 Then
            MsgBox("¡No se pudo tomar el número del presupuesto!", MsgBoxStyle.Exclamation, Text)
            Exit Sub
        End If
        ' The same number goes in both as text and as an integer, and Main's date label serves as
        ' both dates. Bases 0 to 4 and taxes 0 to 2 come from the totals.
        Call New Facturacion().PresupuestoMake(CStr(Numero), ImpPres.ToString, ImpNpre.ToString, "", db1, t.SubTotal, t.Total, 0, 0, 0, 0, False,
                                               txtcliente.Text, txtrif.Text, txtdir.Text, txttel.Text, Main.LblFecaja.Text, Main.LblFecaja.Text, "", "", "", 0, "", Numero,
                                               t.Bases(0), t.Bases(1), t.Bases(2), t.Bases(3), t.Bases(4), t.Impuesto(0), t.Impuesto(1), t.Impuesto(2), Mone.ToString, 0, 0, 0, 0, False)
        ' The window title then shows the number just used.
        Text = "Cotizaciones y Presupuestos - Presupuesto " & Numero
    End Sub
End Class
