' Runs the purchase-entry form's exchange-rate field, report printing, collapsible sections and
' import-tax inputs, and loads saved purchase orders or goods receptions from text files into the
' dbocitems grid. Each loader clears the previous order, creates its folder if missing, and reads
' the file line by line. The first character of each line decides whether it fills header controls
' or adds an item row. Header lines trigger DeterminaElCambio and PreparaCondicion or
' PreparaTipoDoc, so those must already work when the file is read. The section links share
' TableLayoutPanel6's row heights, where 24 means collapsed, and each one ends by calling
' Ajustarpanel1 so the panel height tracks the rows.
Imports Clinicas.ModMain
Imports Clinicas.ClsMain.Temas
Imports Clinicas.ClsMain
Imports QuadaRix
Imports System.Text
Imports MySql.Data.MySqlClient
Imports System.IO
Partial Public Class compraspro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Replaces non-numeric text with 0 so the recalculation works from a number. It only undoes
    ''' the green highlight from GotFocus when the box is editable.
    ''' </summary>
    Private Sub Txttasacambio_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txttasacambio.LostFocus
        If Not IsNumeric(txttasacambio.Text) Then
            txttasacambio.Text = 0
        End If

        If Not txttasacambio.ReadOnly Then
            txttasacambio.BackColor = SystemColors.Window
        End If
        DeterminaElCambio()
    End Sub

    ''' <summary>
    ''' Highlights the box and selects all its text, so typing replaces the whole rate instead of
    ''' adding to it.
    ''' </summary>
    Private Sub Txttasacambio_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txttasacambio.GotFocus
        If Not txttasacambio.ReadOnly Then
            txttasacambio.BackColor = Color.LightGreen
            If txttasacambio.Text <> "" Then
                txttasacambio.SelectionStart = 0
                txttasacambio.SelectionLength = Len(txttasacambio.Text)
            End If
        End If
    End Sub

    Private Sub Txttasacambio_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txttasacambio.TextChanged
        ' The Focused check limits recalculation to user typing. Assignments made in code, such as
        ' in the loaders or LimpiarOrdenesdeCompraPrev, change the text without re-running the
        ' formulas.
        If txttasacambio.Focused Then
            AplicarFormula()
            CalculoPreciosVenta()
        End If
    End Sub

    ''' <summary>
    ''' With i = 0 this prints the Dbcompra document list, and with i = 1 it prints the DbProductos
    ''' items of the current purchase. Any other value prints nothing. The six arrays are parallel,
    ''' one entry per printed column: 8 for the list and 13 for the items. ColSizeP gives the grid
    ''' column indexes, and a 1 in ColTotal marks the columns to total.
    ''' </summary>
    Public Sub Imprimirtodos(ByVal i As Int16, ByVal iNorma As Boolean)
        Dim ColSizeP() As Integer
        Dim ColSize() As Integer
        Dim ColAlign() As Integer
        Dim ColTotal() As Integer
        Dim Colpont As Boolean = False
        Dim ColSizeT() As String
        Dim ColSizeR() As Integer
        Dim CodPr As OpcionPrint = New OpcionPrint
        If i = 0 Then
            ColSizeP = New Integer() {0, 1, 2, 3, 4, 5, 7, 11}
            ColSize = New Integer() {80, 200, 100, 100, 100, 100, 80, 150}
            ColAlign = New Integer() {0, 80, 200, 100, 100, 100, 100, 80}
            ColTotal = New Integer() {0, 0, 0, 0, 0, 0, 0, 1}
            ' Footer row: the second cell shows the document count and the last cell the grand
            ' total label.
            ColSizeT = New String(7) {"", "Total Documentos (" & lblitemsall.Text & ")", "", "-", "", "", "", lbtotalg.Text}
            ColSizeR = New Integer() {80, 200, 100, 100, 100, 100, 80, 150}
            CodPr.MadeReportPrinted(iNorma, Dbcompra, Dbcompra.RowCount - 1, lblopcione.Text.ToUpper, "", 6, 7, True, ColSizeP, ColSize, ColAlign, ColTotal, ColSizeT, ColSizeR, 0, True)
        ElseIf i = 1 Then
            ColSizeP = New Integer() {1, 34, 35, 2, 3, 4, 5, 6, 7, 10, 18, 20, 21}
            ColSize = New Integer() {50, 30, 30, 100, 160, 90, 90, 90, 100, 100, 100, 40, 70}
            ColAlign = New Integer() {0, 55, 30, 30, 100, 160, 90, 90, 90, 100, 100, 110, 40}
            ColTotal = New Integer() {1, 0, 1, 0, 0, 1, 1, 1, 1, 1, 1, 0, 1}
            ' The fifth footer cell joins the final total in Mone and the converted total in
            ' Monex1, each formatted with decTot decimals.
            ColSizeT = New String(12) {"", "Totales", "", "", Mone.ToString & " " & My_Formati(lbltotalfinal.Text, decTot, 1) & "   / " & Monex1.ToString & " " & My_Formati(lbltotramon.Text, decTot, 1), "", "", "", "", "", "", "", ""}
            ColSizeR = New Integer() {55, 30, 30, 100, 160, 100, 90, 90, 100, 100, 100, 50, 80}
            CodPr.MadeReportPrinted(iNorma, DbProductos, DbProductos.RowCount - 1, "Productos Listados en Compra - Doc. " & label55.Text & " Nro. " & lblfact1.Text & "Control Nro. " & txtcontrol.Text, "Proveedor: " & lblprov1.Text.ToUpper & " de Fecha: " & lblfecha1.Text, 6, 7, True, ColSizeP, ColSize, ColAlign, ColTotal, ColSizeT, ColSizeR, 0, True)
        End If
    End Sub

    ''' <summary>
    ''' Sums the eight row heights into the panel height. With the defaults from IniciarPpanel1 this
    ''' is 24+52+220+24+24+24+24+190 = 582.
    ''' </summary>
    Public Sub Ajustarpanel1()
        Dim CompleteSize As Integer = 582
        Dim newSize As Integer = 0
        newSize += TableLayoutPanel6.RowStyles(0).Height
        newSize += TableLayoutPanel6.RowStyles(1).Height
        newSize += TableLayoutPanel6.RowStyles(2).Height
        newSize += TableLayoutPanel6.RowStyles(3).Height
        newSize += TableLayoutPanel6.RowStyles(4).Height
        newSize += TableLayoutPanel6.RowStyles(5).Height
        newSize += TableLayoutPanel6.RowStyles(6).Height
        newSize += TableLayoutPanel6.RowStyles(7).Height
        TableLayoutPanel6.Height = newSize
    End Sub

    ''' <summary>
    ''' Sets the default layout. Rows 0 and 3 to 6 start at the collapsed height of 24, which the
    ''' link handlers test with "&lt;= 24", and rows 1, 2 and 7 start expanded. The fixed 582 equals
    ''' the sum Ajustarpanel1 would compute.
    ''' </summary>
    Public Sub IniciarPpanel1()
        TableLayoutPanel6.RowStyles(0).Height = 24
        TableLayoutPanel6.RowStyles(1).Height = 52
        TableLayoutPanel6.RowStyles(2).Height = 220
        TableLayoutPanel6.RowStyles(3).Height = 24
        TableLayoutPanel6.RowStyles(4).Height = 24
        TableLayoutPanel6.RowStyles(5).Height = 24
        TableLayoutPanel6.RowStyles(6).Height = 24
        TableLayoutPanel6.RowStyles(7).Height = 190
        TableLayoutPanel6.Height = 582
    End Sub

    Private Sub Txtnaci_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtnaci.KeyPress
        ' Dot and comma first go through Cambiadecimales, whose result becomes the typed
        ' character.
        If e.KeyChar = "." Or e.KeyChar = "," Then
            e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        End If
        ' Any other key that is not a digit, backspace or Enter is cancelled by setting it to
        ' Chr(0).
        If (e.KeyChar < "0" OrElse e.KeyChar > "9") _
            AndAlso e.KeyChar <> vbBack AndAlso e.KeyChar <> Chr(13) AndAlso e.KeyChar <> "," AndAlso e.KeyChar <> "." Then
            e.KeyChar = Chr(0)
        End If
        ' Enter moves to txtajus2i, so the field works like a data-entry sequence.
        If e.KeyChar = Chr(13) Then
            txtajus2i.Focus()
        End If
    End Sub

    Private Sub Txtnaci_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtnaci.TextChanged
        ' Only recomputes the import sums when the user is typing here, not when code fills the
        ' box.
        If txtnaci.Focused Then
            sumarImporta()
        End If
    End Sub

    Private Sub cmbivaImporta1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbivaImporta1.SelectedIndexChanged
        ' Same focus guard as the text box, so setting the combo in code (for example in
        ' DterminarIvaImport) does not re-run sumarImporta.
        If cmbivaImporta1.Focused Then
            sumarImporta()
        End If
    End Sub
    ''' <summary>
    ''' Maps a tax rate to the combo entry and label by exact Double comparison: 0 gives entry 0,
    ''' Iva1 gives entry 1 and Iva2 gives entry 2. Any other rate falls back to entry 1 and Iva1.
    ''' For example, a rate of 7 shows Iva1 unless Iva1 or Iva2 is exactly 7.
    ''' </summary>
    Private Sub DterminarIvaImport(ByVal MONTOIVA As Double)
        If MONTOIVA = 0 Then
            cmbivaImporta1.Text = DevTaxNameSTR(0)
            lblivaimporta.Text = 0
        ElseIf MONTOIVA = Iva1 Then
            cmbivaImporta1.Text = DevTaxNameSTR(1)
            lblivaimporta.Text = Iva1
        ElseIf MONTOIVA = Iva2 Then
            cmbivaImporta1.Text = DevTaxNameSTR(2)
            lblivaimporta.Text = Iva2
        Else
            cmbivaImporta1.Text = DevTaxNameSTR(1)
            lblivaimporta.Text = Iva1
        End If
    End Sub

    Private Sub linklabelimporta_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles linklabelimporta.LinkClicked
        ' Any height above 24 counts as expanded. Expanding sets 388 (400 - 12), refreshes the
        ' exchange values and focuses the first import field.
        If TableLayoutPanel6.RowStyles(6).Height <= 24 Then
            TableLayoutPanel6.RowStyles(6).Height = 400 - 12
            DeterminaElCambio()
            txtfobi.Focus()
        Else
            TableLayoutPanel6.RowStyles(6).Height = 24
        End If
        ' Runs on both branches so the panel grows or shrinks with the row.
        Ajustarpanel1()
    End Sub

    Private Sub linklabelcostos_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles linklabelcostos.LinkClicked
        ' Toggles the costs row between 24 and 161.
        If TableLayoutPanel6.RowStyles(5).Height <= 24 Then
            TableLayoutPanel6.RowStyles(5).Height = 161
            txtprobase.Focus()
        Else
            TableLayoutPanel6.RowStyles(5).Height = 24
        End If
        Ajustarpanel1()
    End Sub

    ''' <summary>
    ''' Loads purchase order enfile from the OrBuy folder. It returns False when the file is missing
    ''' or any read or parse step throws, and True once the header and items are on screen.
    ''' </summary>
    Friend Function TraerOrdendeCompra(ByVal enfile As String) As Boolean
        Dim pathfile As String
        pathfile = RutaMain.ToString & EmpFolder & "OrBuy\"
        If Not My.Computer.FileSystem.DirectoryExists(pathfile) Then
            My.Computer.FileSystem.CreateDirectory(pathfile)
        End If
        ' Clears before the existence check, so a missing file still leaves the form empty.
        LimpiarOrdenesdeCompraPrev()
        If My.Computer.FileSystem.FileExists(pathfile & enfile & ".Ddo") Then
            Try
                ' Rebuilds the 15 columns on each load. The Rows.Add calls below supply exactly 15
                ' values in this column order.
                dbocitems.Columns.Clear()
                dbocitems.Columns.Add(0, "Cantidad")
                dbocitems.Columns.Add(1, "Código")
                dbocitems.Columns.Add(2, "Descripción")
                dbocitems.Columns.Add(3, IVApais.ToString)
                dbocitems.Columns.Add(4, "Presentación")
                dbocitems.Columns.Add(5, "Costo " & Mone.ToString)
                dbocitems.Columns.Add(6, "Sub Total " & Mone.ToString)
                dbocitems.Columns.Add(7, "Tipo")
                dbocitems.Columns.Add(8, "CCE")
                dbocitems.Columns.Add(9, "Qty")
                dbocitems.Columns.Add(10, "VTax")
                dbocitems.Columns.Add(11, "Empty")
                dbocitems.Columns.Add(12, "Moneda")
                dbocitems.Columns.Add(13, "vacio")
                dbocitems.Columns.Add(14, "a montar")
                Dim sb As New StringBuilder
                ' Uses file number 1. Both the success path and the Catch close it, so a failed
                ' parse does not leave the handle open.
                FileOpen(1, pathfile & enfile & ".Ddo", OpenMode.Input)
                While Not EOF(1)
                    Dim req(20) As String
                    sb.Length = 0
                    sb.Append(LineInput(1))
                    ' Dispatches on the line's first character: "*" is the header, "~" holds
                    ' retentions and the payment condition, and "{" is an item. Any other line is
                    ' ignored.
                    Select Case Microsoft.VisualBasic.Left(sb.ToString, 1)
                        Case "*"
                            ' Mid drops the marker, and the appended "^" yields a trailing empty
                            ' field. For example, "*12^A" becomes "12^A^" and splits into
                            ' {"12","A",""}. Split replaces the 21-slot array, so a header with
                            ' fewer than 10 fields throws here and the load returns False.
                            req = Microsoft.VisualBasic.Split(Mid(sb.ToString & "^", 2), "^")
                            txtnrordene.Text = Val(req(0))
                            lblfechaordenc.Text = req(1)
                            txtidprov.Text = req(2)
                            txtrifprov.Text = req(3)
                            txtprov.Text = req(4)
                            txtdir.Text = req(5)
                            txtmail.Text = req(6)
                            txttelef.Text = req(7)
                            lblmonedaordenc.Text = DevMonedaSTR(Val(req(8)))
                            cmbambito.Text = lblmonedaordenc.Text
                            cmbtipomenda.Text = lblmonedaordenc.Text
                            Label129.Text = "Moneda"
                            lblstatusoc.Text = LoStatusOrdenCompraSTR(Val(req(9)))
                            ' The rate comes from the currency just chosen. The box is not
                            ' focused, so its TextChanged formulas do not run, and
                            ' DeterminaElCambio is called explicitly.
                            txttasacambio.Text = DevMonedaValorcambioInternaDBL(cmbtipomenda.Text)
                            DeterminaElCambio()
                        Case "~"
                            req = Microsoft.VisualBasic.Split(Mid(sb.ToString & "^", 2), "^")
                            lblivaret.Text = My_Formati(req(0), decTot, 1)
                            lblislrret.Text = My_Formati(req(1), decTot, 1)
                            ' Only condition code 1 selects condition 1; every other code selects
                            ' condition 0.
                            If LoDevConditionINT(req(5)) = 1 Then
                                cmbcondicion.Text = LoDevConditionSTR(1)
                            Else
                                cmbcondicion.Text = LoDevConditionSTR(0)
                            End If
                            PreparaCondicion()
                        Case "{"
                            ' The eight extra tabs pad short lines so indexes up to 12 exist once
                            ' a line has 5 fields. Fields 9 and 10 still go through CDbl, so if
                            ' either is empty or padding, the load throws and returns False.
                            req = Microsoft.VisualBasic.Split(Mid(sb.ToString & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab, 2), vbTab)
                            Dim SeknWe As Boolean = True
                            ' Items whose field 12 is 1 are skipped; every other code is added.
                            If Val(req(12)) = 1 Then
                                SeknWe = False
                            End If
                            If SeknWe Then
                                ' Quantity is formatted with 3 decimals, and cost and subtotal
                                ' with decTot. Column 13 starts empty and column 14 starts at 0.
                                dbocitems.Rows.Add(My_Formati(req(0), 3, 0), req(1), req(2), req(3), req(4),
                                                   My_Formati(req(5), decTot, 1), My_Formati(req(6), decTot, 1), req(7), req(8), CDbl(req(9)), CDbl(req(10)),
                                                   req(11), Val(req(12)), "", 0)
                            End If
                    End Select
                End While
                FileClose(1)
                lbldetordenc.Text = "Orden " & enfile
                ' Counts only the rows actually added, so skipped items are not included.
                lblitemsordenc.Text = dbocitems.Rows.Count
                cmbtipodoc.Focus()
                Return True
            Catch ex As Exception
                FileClose(1)
                Return False
            End Try
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Loads a goods reception from the RecpMer folder with the same return rules as
    ''' TraerOrdendeCompra. It reads a different line layout: "*" for document data, "£" for contact
    ''' and currency, "Ç" for retentions and "{" for items.
    ''' </summary>
    Friend Function TraerOrdendeRecepcion(ByVal enfile As String) As Boolean
        Dim pathfile As String
        pathfile = RutaMain.ToString + EmpFolder + "RecpMer\"
        If Not My.Computer.FileSystem.DirectoryExists(pathfile) Then
            My.Computer.FileSystem.CreateDirectory(pathfile)
        End If
        LimpiarOrdenesdeCompraPrev()
        If Not My.Computer.FileSystem.FileExists(pathfile & enfile & ".Ddo") Then
            Return False
        Else

            Try
                dbocitems.Columns.Clear()
                dbocitems.Columns.Add(0, "Cantidad")
                dbocitems.Columns.Add(1, "Código")
                dbocitems.Columns.Add(2, "Descripción")
                dbocitems.Columns.Add(3, IVApais.ToString)
                dbocitems.Columns.Add(4, "Presentación")
                dbocitems.Columns.Add(5, "Costo " & Mone.ToString)
                dbocitems.Columns.Add(6, "Sub Total " & Mone.ToString)
                dbocitems.Columns.Add(7, "Tipo")
                dbocitems.Columns.Add(8, "CCE")
                dbocitems.Columns.Add(9, "Qty")
                dbocitems.Columns.Add(10, "VTax")
                dbocitems.Columns.Add(11, "Empty")
                dbocitems.Columns.Add(12, "Moneda")
                dbocitems.Columns.Add(13, "vacio")
                dbocitems.Columns.Add(14, "a montar")
                ' Reset here and set by any item with code 4. The message after the loop depends
                ' on it.
                PreAplicado = False
                Dim sb As New StringBuilder
                FileOpen(1, pathfile & enfile & ".Ddo", OpenMode.Input)
                While Not EOF(1)
                    Dim req(20) As String
                    sb.Length = 0
                    sb.Append(LineInput(1))
                    Select Case Microsoft.VisualBasic.Left(sb.ToString, 1)
                        Case "*"
                            req = Microsoft.VisualBasic.Split(Mid(sb.ToString & "^", 2), "^")
                            txtnrordene.Text = Val(req(0))
                            lblfechaordenc.Text = req(1)
                            txtidprov.Text = Val(req(2))

                            ' RIF and name are only copied when the provider id is positive.
                            If Val(txtidprov.Text) > 0 Then
                                txtrifprov.Text = req(3)
                                txtprov.Text = req(4)
                            End If

                            lblocreg.Text = req(14)
                            lblobservaciones.Text = req(11)
                            lblobservadoc.Text = req(5)
                            lblhora.Text = req(9)
                            lbltransporte.Text = req(10)
                            lblstatusoc.Text = LoStatusOrdenCompraSTR(Val(req(13)))
                            ' Uses whatever currency cmbtipomenda holds at this point, which is
                            ' Mone right after clearing. A "£" line read later sets the currency
                            ' and rate again, so line order decides which rate stays.
                            txttasacambio.Text = DevMonedaValorcambioInternaDBL(cmbtipomenda.Text)
                            cmbtipodoc.Text = req(6)
                            ' PreparaTipoDoc runs right after the document type is set and before
                            ' the invoice and control numbers are filled.
                            PreparaTipoDoc()
                            txtnumfac.Text = req(7)
                            txtcontrol.Text = req(12)
                            ' The emission and due dates are both set to the same date, and only
                            ' when field 8 parses as a date. Otherwise they keep their previous
                            ' values.
                            If IsDate(req(8)) Then
                                txtdateemite.Text = req(8)
                                txtdatevence.Text = req(8)
                            End If

                        Case "£"
                            req = Microsoft.VisualBasic.Split(Mid(sb.ToString & "^", 2), "^")
                            txtdir.Text = req(5)
                            txtmail.Text = req(6)
                            txttelef.Text = req(7)
                            lblmonedaordenc.Text = DevMonedaSTR(Val(req(8)))
                            cmbambito.Text = lblmonedaordenc.Text
                            cmbtipomenda.Text = lblmonedaordenc.Text
                            Label129.Text = "Moneda"
                            txttasacambio.Text = DevMonedaValorcambioInternaDBL(cmbtipomenda.Text)
                            DeterminaElCambio()

                        ' "~" lines are matched but ignored here. In this layout the retentions
                        ' come from "Ç" lines.
                        Case "~"

                        Case "Ç"
                            req = Microsoft.VisualBasic.Split(Mid(sb.ToString & "^", 2), "^")
                            lblivaret.Text = My_Formati(req(0), decTot, 1)
                            lblislrret.Text = My_Formati(req(1), decTot, 1)
                            If LoDevConditionINT(req(5)) = 1 Then
                                cmbcondicion.Text = LoDevConditionSTR(1)
                            Else
                                cmbcondicion.Text = LoDevConditionSTR(0)
                            End If
                            PreparaCondicion()
                        Case "{"
                            req = Microsoft.VisualBasic.Split(Mid(sb.ToString & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab, 2), vbTab)
                            Dim SeknWe As Boolean = True
                            ' Code 1 skips the item. Code 4 still loads it but marks the reception
                            ' as already counted in stock.
                            If Val(req(12)) = 1 Then
                                SeknWe = False
                            ElseIf Val(req(12)) = 4 Then
                                PreAplicado = True
                            End If
                            If SeknWe Then
                                ' Unlike purchase orders, the quantity shown and column 14 both
                                ' come from field 14, not field 0.
                                dbocitems.Rows.Add(My_Formati(req(14), 3, 0), req(1), req(2), req(3), req(4),
                                                   My_Formati(req(5), decTot, 1), My_Formati(req(6), decTot, 1), req(7), req(8), CDbl(req(9)), CDbl(req(10)),
                                                   req(11), Val(req(12)), "", CDbl(req(14)))
                            End If
                    End Select
                End While
                FileClose(1)
                lbldetordenc.Text = "Recepción " & enfile
                lblitemsordenc.Text = dbocitems.Rows.Count
                ' Falls back to the base currency Mone when the file did not set a currency.
                If lblmonedaordenc.Text = "" Then
                    lblmonedaordenc.Text = Mone.ToString
                End If
                ' Shows the reception observations in a message box before the user continues.
                If lblobservaciones.Text <> "" Then
                    MsgBox(lblobservaciones.Text, MsgBoxStyle.Information, "Observaciones de Recepción # " & enfile)
                End If
                ' Warns that stock for these products is already in inventory and only their other
                ' attributes will be applied.
                If PreAplicado Then
                    MsgBox("¡Las existencias de los productos de esta compra ya fueron incluidas en el inventario, solo se aplicaran las caracteristicas sin existencias!", MsgBoxStyle.Exclamation, "Existencia de productos ya incluida")
                End If
                cmbtipodoc.Focus()
                Return True
            Catch ex As Exception
                FileClose(1)
                Return False
            End Try
        End If
    End Function

    ''' <summary>
    ''' Resets every header control, the item rows (the columns are kept), the currency to Mone, the
    ''' rate to 0 and PreAplicado. Numeric values such as 0 are stored as the text "0". The hour is
    ''' copied from the main form's label.
    ''' </summary>
    Public Sub LimpiarOrdenesdeCompraPrev()
        Label129.Text = ""
        lblmonedaordenc.Text = ""
        lblstatusoc.Text = ""
        lbldetordenc.Text = "No Definida"
        txtnrordene.Text = ""
        lblfechaordenc.Text = ""
        lblitemsordenc.Text = ""
        txtrifprov.Text = ""
        txtprov.Text = ""
        txtidprov.Text = ""
        txtdir.Clear()
        txttelef.Clear()
        txtmail.Clear()
        lblivaret.Text = 0
        lblislrret.Text = 0
        dbocitems.Rows.Clear()
        cmbtipomenda.Text = Mone.ToString
        txttasacambio.Text = 0
        PreAplicado = False
        lblocreg.Text = 0
        lblobservaciones.Text = 0
        lblobservadoc.Text = 0
        lblhora.Text = My.Forms.Main.lblhora.Text
        lbltransporte.Text = ""
    End Sub

    Private Sub LinkLabel4_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel4.LinkClicked
        ' Only recomputes the panel height; it does not toggle any row.
        Ajustarpanel1()
    End Sub

    Private Sub LinkLabel5_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel5.LinkClicked
        ' Toggles the discount row between 24 and 80 and focuses its first field when opening.
        If TableLayoutPanel6.RowStyles(3).Height <= 24 Then
            TableLayoutPanel6.RowStyles(3).Height = 80
            txtdesc1.Focus()
        Else
            TableLayoutPanel6.RowStyles(3).Height = 24
        End If
        Ajustarpanel1()
    End Sub

    Private Sub LinkLabel3_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        ' Toggles the document row between 24 and 220, the same expanded height IniciarPpanel1
        ' uses.
        If TableLayoutPanel6.RowStyles(2).Height <= 24 Then
            TableLayoutPanel6.RowStyles(2).Height = 220
            cmbtipodoc.Focus()
        Else
            TableLayoutPanel6.RowStyles(2).Height = 24
        End If
        Ajustarpanel1()
    End Sub

    Private Sub LinkLabel2_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        ' Toggles row 1 between 24 and 52 and focuses Button10 when opening.
        If TableLayoutPanel6.RowStyles(1).Height <= 24 Then
            TableLayoutPanel6.RowStyles(1).Height = 52
            Button10.Focus()
        Else
            TableLayoutPanel6.RowStyles(1).Height = 24
        End If
        Ajustarpanel1()
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' Expands row 0 to 52, although IniciarPpanel1 starts it collapsed at 24.
        If TableLayoutPanel6.RowStyles(0).Height <= 24 Then
            TableLayoutPanel6.RowStyles(0).Height = 52
            txtnrordene.Focus()
        Else
            TableLayoutPanel6.RowStyles(0).Height = 24
        End If
        Ajustarpanel1()
    End Sub

    Private Sub linklabel1_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabel1.MouseHover
        ' Hovering turns the link red.
        LinkLabel1.ForeColor = Color.Red
    End Sub
    Private Sub linklabel2_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabel2.MouseHover
        LinkLabel2.ForeColor = Color.Red
    End Sub
    Private Sub linklabel3_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabel3.MouseHover
        LinkLabel3.ForeColor = Color.Red
    End Sub
    Private Sub linklabel4_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabel4.MouseHover
        LinkLabel4.ForeColor = Color.Red
    End Sub
    Private Sub linklabel5_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkLabel5.MouseHover
        LinkLabel5.ForeColor = Color.Red
    End Sub
    Private Sub linklabelcostos_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles linklabelcostos.MouseHover
        linklabelcostos.ForeColor = Color.Red
    End Sub

    Private Sub linklabelcostos_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles linklabelcostos.MouseLeave
        ' Restores the theme colour MyColorD3xD when the pointer leaves.
        linklabelcostos.ForeColor = MyColorD3xD
    End Sub

    ''' <summary>
    ''' Reacts to the pointer on linklabelbase, but recolours linklabelimporta.
    ''' </summary>
    Private Sub linklabelimporta_MouseHover(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles linklabelbase.MouseHover
        linklabelimporta.ForeColor = Color.Red

    End Sub

    Private Sub linklabelimporta_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles linklabelbase.MouseLeave
        linklabelimporta.ForeColor = MyColorD3xD
    End Sub

End Class
