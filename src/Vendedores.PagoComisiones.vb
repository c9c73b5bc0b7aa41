' Builds a per-seller report of net sales and commissions in Db2, records a commission payment,
' and prints or previews reports and payment receipts. Rep_VentasyComisionesAgrup walks the
' sellers in Db1 and asks Rep_VentasyComisionesAgrup_trama for each seller's net total from
' VirtualGridBackup. TlPagar_Click updates the seller's database row, appends a summary line to
' Nlist<id>.dat, and has SalvaUltimoPago write a snapshot of the header labels and the Db2 rows.
' AbrirHistPay then reads that snapshot back into NmainPrint and DbClonar before
' PrintDataVendedorX(1, ...) prints the receipt, so a receipt always comes from the file on disk.
' NdonpageEstoy is set when a tab is entered and decides which print or export routine the toolbar
' buttons run.
Imports System.Drawing.Printing

Partial Public Class Vendedores
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds Db2's columns on every call, so earlier rows and headers are discarded. An
    ''' idvendedor of 0 means one row for each seller in Db1; any other value gives a single row
    ''' taken from the seller shown on the form. Returns True only when at least one row was added;
    ''' any exception returns False.
    ''' </summary>
    Friend Function Rep_VentasyComisionesAgrup(ByVal idvendedor As Integer) As Boolean
        Db2.Columns.Clear()
        Db2.Rows.Clear()
        Db2.Columns.Add(0, "ID")
        Db2.Columns.Add(1, "Vendedor")
        ' The header of the tax-id column is the text of IDpais, not a fixed label.
        Db2.Columns.Add(2, IDpais.ToString)
        Db2.Columns.Add(3, "Total Venta Bruta " & lblmoneda.Text)
        Db2.Columns.Add(4, "Porcentaje %")
        Db2.Columns.Add(5, "T. Comision " & lblmoneda.Text)
        Db2.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Db2.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Db2.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Try
            If idvendedor = 0 Then
                Dim i As Integer
                For i = 0 To Db1.RowCount - 1
                    ' Column 0 of Db1 holds the seller id; Val turns an empty or non-numeric cell
                    ' into 0.
                    Dim DoubleVendeTrama As Double = Rep_VentasyComisionesAgrup_trama(Val(Db1.Item(0, i).Value))
                    Dim LonMontoComision As Double = 0
                    ' Db1 column 4 supplies the default percentage. A positive number in
                    ' TxtComiCalculo overrides it for every seller: with 5 in the grid and "3" in
                    ' the box, 3 is used.
                    Dim LonPOrcent As Double = Db1.Item(4, i).Value
                    If IsNumeric(TxtComiCalculo.Text) Then
                        ' IsNumeric runs first so that the implicit string-to-number comparison
                        ' and the assignment cannot fail on text.
                        If TxtComiCalculo.Text > 0 Then
                            LonPOrcent = TxtComiCalculo.Text
                        End If
                    End If
                    LonMontoComision = CalcularComisionTodas(DoubleVendeTrama, 0, 0, LonPOrcent)
                    ' Sellers whose net total is zero or negative get no row, so they do not
                    ' appear in the report.
                    If DoubleVendeTrama > 0 Then
                        Db2.Rows.Add(Val(Db1.Item(0, i).Value), Db1.Item(1, i).Value, Db1.Item(2, i).Value, My_Formati(DoubleVendeTrama, decTot, 1),
                                     Format(LonPOrcent, "00.00"), My_Formati(LonMontoComision, decTot, 1))
                    End If
                Next
            Else
                Dim DoubleVendeTrama As Double = Rep_VentasyComisionesAgrup_trama(idvendedor)
                ' This branch reads no per-seller default. When the box is empty, non-numeric or
                ' not above zero, the percentage stays at 0.
                Dim LonPOrcent As Double
                If IsNumeric(TxtComiCalculo.Text) Then
                    If TxtComiCalculo.Text > 0 Then
                        LonPOrcent = TxtComiCalculo.Text
                    End If
                End If
                Dim LonMontoComision As Double
                LonMontoComision = CalcularComisionTodas(DoubleVendeTrama, 0, 0, LonPOrcent)
                If DoubleVendeTrama > 0 Then
                    ' Name and tax id come from the form's text boxes instead of Db1, so they
                    ' reflect the seller currently loaded.
                    Db2.Rows.Add(idvendedor, Txtvendedor.Text, txtrif.Text, My_Formati(DoubleVendeTrama, decTot, 1),
                                 Format(LonPOrcent, "00.00"), My_Formati(LonMontoComision, decTot, 1))
                End If
            End If
            ' Called only after every row has been added, so it works on the complete contents of
            ' Db2.
            Suma_Inf_VentasyComis()
            Return If(Db2.Rows.Count > 0, True, False)
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Sums column 7 of VirtualGridBackup after removing the percentage in column 12. For example,
    ''' 200 with 10 loses 20 and adds 180. Rows whose column 0 is not a positive id count toward
    ''' every seller's total. Rows with a different positive id add nothing.
    ''' </summary>
    Friend Function Rep_VentasyComisionesAgrup_trama(ByVal idvendedor As Integer) As Double
        Dim LonDouble As Double = 0
        Dim i As Integer
        For i = 0 To VirtualGridBackup.RowCount - 1
            Dim LonDouFCSC As Double = VirtualGridBackup.Item(7, i).Value
            Dim LonFCF As Double = 0
            Dim LonDoublePorcentF1 As Double = VirtualGridBackup.Item(12, i).Value
            ' A zero or negative percentage means no deduction.
            If LonDoublePorcentF1 > 0 Then LonFCF = LonDouFCSC * LonDoublePorcentF1 / 100
            LonDouFCSC -= LonFCF
            ' Only a positive id that differs from the requested seller zeroes the row.
            If Val(VirtualGridBackup.Item(0, i).Value) > 0 Then
                If Val(VirtualGridBackup.Item(0, i).Value) <> idvendedor Then LonDouFCSC = 0
            End If
            LonDouble += LonDouFCSC
        Next
        Return LonDouble
    End Function

    ''' <summary>
    ''' i selects the layout: 0 prints pages through VendeYOMIsmo and 1 prints the payment receipt
    ''' through ReciboPagoVendedor. Any other value prints nothing. When iNorma is True the printer
    ''' dialog opens and printing starts directly; when it is False a preview window opens instead.
    ''' Nothing happens while cmdsalvar is enabled or no seller id is loaded.
    ''' </summary>
    Private Sub PrintDataVendedorX(ByVal i As Short, ByVal iNorma As Boolean) 'indica el tipo de encabezado 
        If cmdsalvar.Enabled = True Then Return
        If Val(LblIdVende.Text) = "0" Then Return

        Dim doc1 As PageSettings = New PageSettings()
        Dim vistaprevia As PrintPreviewDialog = New PrintPreviewDialog
        Dim setup1 As PrintDialog = New PrintDialog
        Dim documentoaimprimir As PrintDocument = New PrintDocument

        setup1.UseEXDialog = True

        Try
            ' Page1 is reset before any PrintPage handler runs, so every job starts on page 1.
            Page1 = 1
            documentoaimprimir.DefaultPageSettings = doc1
            setup1.Document = documentoaimprimir
            If i = 0 Then
                documentoaimprimir.DefaultPageSettings.Landscape = False
                If iNorma = True Then
                    Dim resultado As DialogResult = setup1.ShowDialog()
                    If resultado = DialogResult.OK Then
                        AddHandler documentoaimprimir.PrintPage, AddressOf VendeYOMIsmo
                        ' StandardPrintController prints without the progress dialog that WinForms
                        ' shows by default.
                        documentoaimprimir.PrintController = New StandardPrintController
                        documentoaimprimir.Print()
                    End If
                Else
                    AddHandler documentoaimprimir.PrintPage, AddressOf VendeYOMIsmo
                    vistaprevia.Document = documentoaimprimir
                    vistaprevia.ShowDialog()
                End If
            ElseIf i = 1 Then
                documentoaimprimir.DefaultPageSettings.Landscape = False
                ' MaximoTotal is the last row index of DbClonar, which AbrirHistPay fills. The
                ' receipt layout therefore has to follow a successful AbrirHistPay.
                MaximoTotal = DbClonar.Rows.Count - 1
                If iNorma = True Then
                    Dim resultado As DialogResult = setup1.ShowDialog()
                    If resultado = DialogResult.OK Then
                        AddHandler documentoaimprimir.PrintPage, AddressOf ReciboPagoVendedor
                        documentoaimprimir.PrintController = New StandardPrintController
                        documentoaimprimir.Print()
                    End If
                Else
                    AddHandler documentoaimprimir.PrintPage, AddressOf ReciboPagoVendedor
                    vistaprevia.Document = documentoaimprimir
                    vistaprevia.ShowDialog()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            ' A new document gets each handler, and the document is disposed after every call, so
            ' handlers never pile up across jobs.
            vistaprevia.Dispose()
            setup1.Dispose()
            documentoaimprimir.Dispose()
        End Try
    End Sub

    Private Sub ImprimirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImprimirToolStripMenuItem.Click
        If cmdsalvar.Enabled = True Then Return
        If Db1.Rows.Count < 1 Then Return
        Imprimirtodos(2, True)
    End Sub

    Private Sub ToolStripMenuItem5_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem5.Click
        If Txtvendedor.Text = "" Then
            MsgBox("¡No hay ningún vendedor seleccionado!", MsgBoxStyle.Exclamation, "Vendedor no definido")
        Else
            LblNombreVende.Text = Txtvendedor.Text
            ClearReport()
            Cargar_HistPay(Val(LblIdVende.Text))
        End If
    End Sub

    Private Sub ToolStripMenuItem6_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem6.Click
        LblNombreVende.Text = "Todos los Vendedores"
        ClearReport()
    End Sub

    ''' <summary>
    ''' Deletes the loaded seller after a Yes answer and a further check through Seguro. HrespA is
    ''' set to False first, so the delete runs only if Seguro sets it to True. After a No answer the
    ''' form is left as it is. Otherwise the form is cleared and the seller list reloaded whether or
    ''' not the delete succeeded.
    ''' </summary>
    Private Sub TlKill_Click(sender As Object, e As EventArgs) Handles TlKill.Click
        If Val(LblIdVende.Text) = 0.0# Then Return
        If cmdsalvar.Enabled = True Then Return
        Dim LintAnsw As String

        LintAnsw = MsgBox("¿Desea Eliminar este Vendedor?" & vbCrLf & "#" & Val(LblIdVende.Text) & ", " & Microsoft.VisualBasic.Left(Txtvendedor.Text, 30) & "...", vbYesNo + vbQuestion, "Eliminar Vendedor")
        ' 7 is the value MsgBox returns for No.
        If LintAnsw = 7 Then Return
        HrespA = False
        Seguro(48, "")
        If HrespA = True Then
            If CrearVarios("DELETE FROM vendedores where vidvende ='" & Val(LblIdVende.Text) & "'", 0) = True Then
                MsgBox("¡Vendedor Eliminado Satisfactoriamente!", vbInformation + vbOKOnly, "Eliminación de Vendedores")
            Else
                MsgBox("¡Petición no realizada!", vbInformation + vbOKOnly, "Error al Eliminar")
            End If
        End If
        LimpiarCtrl()
        TlNuevo.Enabled = True
        TlEdit.Enabled = False
        TlKill.Enabled = False
        Tlcalcular.Enabled = False
        Cargar_Vendedores()
    End Sub


    Private Sub TxtPOrcent_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtPOrcent.KeyPress
        ' Either decimal key is replaced by the character Cambiadecimales returns. Only digits,
        ' Backspace, Enter, comma and period get through. Enter moves focus to the toolbar.
        If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        Select Case e.KeyChar
            Case "0"c To "9"c, ChrW(Keys.Back), ChrW(Keys.Enter), ","c, "."c
            Case Else
                e.KeyChar = ""
        End Select
        If e.KeyChar = Chr(13) Then
            ToolStrip1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The four menu handlers that follow differ only in the period (current or previous month) and
    ''' the filter (documents or products and services). Each copies the seller's stored percentage
    ''' into TxtComiCalculo, mirrors the choices into the answer labels, opens tab index 2 and runs
    ''' the query.
    ''' </summary>
    Private Sub TodasLasVentasDelMesActualToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TodasLasVentasDelMesActualToolStripMenuItem.Click
        LblNombreVende.Text = Txtvendedor.Text
        Cmbmoving.Text = "MES ACTUAL"
        Seleccionar(False)
        TxtComiCalculo.Text = TxtPOrcent.Text

        CmbOrigen.Text = "Todas las Ventas"
        CmbFiltros.Text = "Documentos"

        LblorigenAnsw.Text = CmbOrigen.Text
        LblFilstroAnsw.Text = CmbFiltros.Text

        TabControl1.SelectTab(2)
        BtnConsulta.PerformClick()
    End Sub


    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        LblNombreVende.Text = Txtvendedor.Text
        Cmbmoving.Text = "MES ANTERIOR"
        Seleccionar(False)
        TxtComiCalculo.Text = TxtPOrcent.Text

        CmbOrigen.Text = "Todas las Ventas"
        CmbFiltros.Text = "Documentos"

        LblorigenAnsw.Text = CmbOrigen.Text
        LblFilstroAnsw.Text = CmbFiltros.Text

        TabControl1.SelectTab(2)
        BtnConsulta.PerformClick()
    End Sub

    ''' <summary>
    ''' Same as the previous handler but filters by products and services.
    ''' </summary>
    Private Sub TodosLosProductosEnElMesActualToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TodosLosProductosEnElMesActualToolStripMenuItem.Click
        LblNombreVende.Text = Txtvendedor.Text
        Cmbmoving.Text = "MES ACTUAL"
        Seleccionar(False)
        TxtComiCalculo.Text = TxtPOrcent.Text

        CmbOrigen.Text = "Todas las Ventas"
        CmbFiltros.Text = "Productos y Servicios"

        LblorigenAnsw.Text = CmbOrigen.Text
        LblFilstroAnsw.Text = CmbFiltros.Text

        TabControl1.SelectTab(2)
        BtnConsulta.PerformClick()
    End Sub

    Private Sub ToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem2.Click
        LblNombreVende.Text = Txtvendedor.Text
        Cmbmoving.Text = "MES ANTERIOR"
        Seleccionar(False)
        TxtComiCalculo.Text = TxtPOrcent.Text

        CmbOrigen.Text = "Todas las Ventas"
        CmbFiltros.Text = "Productos y Servicios"

        LblorigenAnsw.Text = CmbOrigen.Text
        LblFilstroAnsw.Text = CmbFiltros.Text

        TabControl1.SelectTab(2)
        BtnConsulta.PerformClick()
    End Sub

    Private Sub ToolStripButton12_Click(sender As Object, e As EventArgs) Handles ToolStripButton12.Click
        SalirToolStripMenuItem.PerformClick()
    End Sub

    ''' <summary>
    ''' NdonpageEstoy is set by the tab Enter handlers. On 3 the current view is printed, on 2 the
    ''' summary layout is printed after the printer dialog, and on anything else the print menu item
    ''' runs.
    ''' </summary>
    Private Sub Tlprint_Click(sender As Object, e As EventArgs) Handles Tlprint.Click
        If NdonpageEstoy = 3 Then
            LoimprimoAqui(True)
        ElseIf NdonpageEstoy = 2 Then
            PrintDataVendedorX(0, True)
        Else
            ImprimirToolStripMenuItem.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' On tab 2 there is nothing to export.
    ''' </summary>
    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        If NdonpageEstoy = 3 Then
            LexportSat()
        ElseIf NdonpageEstoy = 2 Then
            Exit Sub
        Else
            ExportarToolStripMenuItem.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Exports the rows of Db2 to the file the user chooses and returns at once if Db2 has no rows.
    ''' Success or failure is reported from ExportarReporteS's return value; exceptions are shown as
    ''' a message.
    ''' </summary>
    Public Sub LexportSat()
        If Db2.Rows.Count = 0 Then Exit Sub
        Dim savefile1 As New SaveFileDialog()
        savefile1.Title = "Exportar Consulta"
        savefile1.Filter = "Archivo de Excel (*.csv) |*.csv| Archivo de texto delimitado por tabulaciones (*.txt) |*.txt"
        Try
            If savefile1.ShowDialog() = DialogResult.OK Then
                If ExportarReporteS(Db2, LblOpcione.Text, savefile1.FileName, vbCrLf & " - " & vbTab & vbTab & vbTab & vbTab & vbTab, vbTab, False) = True Then
                    MsgBox("¡Exportado satisfactoriamente!", vbInformation, "Exportar")
                Else
                    MsgBox("¡Imposible exportar información!", MsgBoxStyle.Exclamation, "Exportar")
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Exportar")
        End Try

    End Sub

    Private Sub Txtnnomina_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Txtnnomina.KeyPress
        If e.KeyChar = Chr(13) Then TxtPOrcent.Focus()
    End Sub

    Private Sub TabPage3_Enter(sender As Object, e As EventArgs) Handles TabPage3.Enter
        NdonpageEstoy = 3
    End Sub

    Private Sub TabPage2_Enter(sender As Object, e As EventArgs) Handles TabPage2.Enter
        NdonpageEstoy = 2
    End Sub

    ''' <summary>
    ''' Clears both the query options and the current report.
    ''' </summary>
    Private Sub ToolStripButton1_Click_1(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        ClearConsult()
        ClearReport()
    End Sub


    ''' <summary>
    ''' The currency text is part of the Db2 headers and of the saved payment line, so changing the
    ''' currency discards the report built for the old one.
    ''' </summary>
    Private Sub tlmonea_Click(sender As Object, e As EventArgs) Handles tlmonea.Click
        lblmoneda.Text = tlmonea.Text
        ClearReport()
    End Sub

    Private Sub Tlmoneb_Click(sender As Object, e As EventArgs) Handles tlmoneb.Click
        lblmoneda.Text = tlmoneb.Text
        ClearReport()
    End Sub

    Private Sub Tlmonec_Click(sender As Object, e As EventArgs) Handles tlmonec.Click
        lblmoneda.Text = tlmonec.Text
        ClearReport()
    End Sub

    Private Sub CmbOrigen_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbOrigen.SelectedIndexChanged
        ' The Focused check limits this to changes the user makes. When the menu handlers set the
        ' text while focus is elsewhere, the report is not cleared.
        If CmbOrigen.Focused = False Then Return
        LblorigenAnsw.Text = CmbOrigen.Text
        ClearReport()
    End Sub

    Private Sub CmbFiltros_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CmbFiltros.SelectedIndexChanged
        If CmbFiltros.Focused = False Then Return
        LblFilstroAnsw.Text = CmbFiltros.Text
        ClearReport()
    End Sub

    Private Sub TabPage1_Enter(sender As Object, e As EventArgs) Handles TabPage1.Enter
        NdonpageEstoy = 1
    End Sub

    Private Sub TlPagar_Click(sender As Object, e As EventArgs) Handles TlPagar.Click
        If Db2.Rows.Count = 0 Then Return
        If LblNombreVende.Text = "Todos los Vendedores" Then Return
        If Val(LblIdVende.Text) = 0 Then Return

        ' A last payment dated the same as the cash date in Main triggers a warning. The user can
        ' still confirm a second payment for that date.
        If LblFechaLastCom.Text = Main.LblFecaja.Text Then
            MsgBox("¡Ya existe un cálculo de comisión pagado para esta fecha!", MsgBoxStyle.Information, "Ya fue realizado un pago de comisiones para esta fecha")
            Dim LintAnsw2 As Short
            LintAnsw2 = MsgBox("¿Desea hacer otro pago con la misma fecha para el mismo Vendedor?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Validación de posible duplicidad")
            If LintAnsw2 = 7 Then Return
        End If

        ' Ltot3 holds the total commission. The numeric check lets the string-to-number comparison
        ' with 0 below succeed.
        If Not IsNumeric(Ltot3.Text) Then Return
        If Ltot3.Text = 0 Then
            MsgBox("¡No hay monto valor de comisión para pagar!", MsgBoxStyle.Information, "Sin monto de comisiones totalizadas")
            Exit Sub
        End If
        ' The button stays disabled while the payment is processed and after a successful one.
        ' Only a No answer or a failed update enables it again.
        TlPagar.Enabled = False
        Dim LintAnsw As Short
        Dim Lmontocomision, lmontosintarjeta As Double
        Dim LinRecibo As Integer
        LintAnsw = MsgBox("¿Desea marcar como pagadas todas las comisiones resultantes de esta consulta?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "Marcar comisiones como pagadas")
        If LintAnsw = 7 Then
            TlPagar.Enabled = True
            Return
        End If
        Lmontocomision = Ltot3.Text
        lmontosintarjeta = Ltot2.Text
        ' Receipt number is the last one plus 1: "41" gives 42, and an empty label gives 1.
        LinRecibo = Val(LblNroUltimoRecibo.Text) + 1

        If CrearVarios("UPDATE vendedores SET vcomiantes=" & PrepararMontosDBLparaDB(Lmontocomision) &
                       ",vfecha1='" & FechaFormatedYMD(Main.LblFecaja.Text) & "',vtotalanulado=" & PrepararMontosDBLparaDB(lmontosintarjeta) &
                       ",vminomina=" & LinRecibo & " WHERE  VIDVENDE=" & Val(LblIdVende.Text), 0) = True Then
            Dim LinRutaVendedor As String = RutaMain.ToString & EmpFolder & "Cuentas\Sealers\"
            If Not My.Computer.FileSystem.DirectoryExists(LinRutaVendedor) Then
                My.Computer.FileSystem.CreateDirectory(LinRutaVendedor)
            End If

            ' The date and receipt number are passed as one string, so the snapshot file name is
            ' id-dateReceipt with '/' and '-' removed. AbrirHistPay builds the same name from the
            ' same two values. Seller 7, receipt 42 and a date text of the form aa/bb/cccc give
            ' 7-aabbcccc42.dat.
            SalvaUltimoPago(Val(LblIdVende.Text), Main.LblFecaja.Text & LinRecibo)
            Dim LinLine As String
            ' Ten fields separated by '|', appended to the seller's Nlist<id>.dat. The receipt
            ' number is the last field.
            LinLine = Main.LblFecaja.Text & "|" & Date1.Value & "|" & Date2.Value & "|" & My_Formati(Lmontocomision, decTot, 1) &
                "|" & My_Formati(lmontosintarjeta, decTot, 1) & "|" & lblmoneda.Text & "|" & Ltot1.Text & "|" &
                Ltot4.Text & "|" & Ltot5.Text & "|" & LinRecibo

            GuardarCualquierDato_Append(LinRutaVendedor & "Nlist" & Val(LblIdVende.Text) & ".dat", LinLine)
            ' The seller, the seller list and the history are reloaded first. The receipt is then
            ' printed from the snapshot just written, read back through AbrirHistPay.
            FindVende(Val(LblIdVende.Text))
            Cargar_Vendedores()
            Cargar_HistPay(Val(LblIdVende.Text))
            If AbrirHistPay(Val(LblIdVende.Text), Main.LblFecaja.Text, LinRecibo) = True Then
                PrintDataVendedorX(1, True)
            End If
        Else
            TlPagar.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Reads the snapshot that SalvaUltimoPago wrote. The '*' line fills NmainPrint and each '{'
    ''' line becomes a row of DbClonar. Db2 is only cleared here. Returns False on any error,
    ''' including a missing file.
    ''' </summary>
    Private Function AbrirHistPay(idvende As Integer, nfecha As String, Nidrecibo As Integer) As Boolean
        PreparaColumnasClon()
        Dim LinRutaVendedor As String = RutaMain.ToString & EmpFolder & "Cuentas\Sealers\"
        Dim LinNom As String = idvende & "-" & Replace(Replace(nfecha & Nidrecibo, "/", ""), "-", "")
        Try
            Dim linea As String

            Db2.Rows.Clear()

            ' File number 1 is also used by SalvaUltimoPago. Both functions close it on success
            ' and on error, so the two calls must not overlap.
            FileOpen(1, LinRutaVendedor & LinNom & ".dat", OpenMode.Input)
            Do While Not EOF(1)
                linea = LineInput(1)
                If Microsoft.VisualBasic.Left(linea, 1) = "*" Then
                    ' The appended '^' adds an empty trailing element. A header with fewer than 18
                    ' fields throws on the indexing below, and the Catch turns that into False.
                    Dim campos() As String = Split(Mid(linea & "^", 2), "^")
                    NmainPrint(0) = campos(0)
                    ' Slot 1 takes the receipt argument, so stored fields 1 to 17 move up one
                    ' slot. The stored field 18, the receipt label at save time, is never read.
                    NmainPrint(1) = Nidrecibo
                    NmainPrint(2) = campos(1)
                    NmainPrint(3) = campos(2)
                    NmainPrint(4) = campos(3)
                    NmainPrint(5) = campos(4)
                    NmainPrint(6) = campos(5)
                    NmainPrint(7) = campos(6)
                    NmainPrint(8) = campos(7)
                    NmainPrint(9) = campos(8)
                    NmainPrint(10) = campos(9)
                    NmainPrint(11) = campos(10)
                    NmainPrint(12) = campos(11)
                    NmainPrint(13) = campos(12)
                    NmainPrint(14) = campos(13)
                    NmainPrint(15) = campos(14)
                    NmainPrint(16) = campos(15)
                    NmainPrint(17) = campos(16)
                    NmainPrint(18) = campos(17)
                ElseIf Microsoft.VisualBasic.Left(linea, 1) = "{" Then
                    Dim filas() As String = Split(Mid(linea, 2), vbTab)
                    ' One value a column: the line also ends with a tab.
                    ReDim Preserve filas(DbClonar.ColumnCount - 1)
                    DbClonar.Rows.Add(filas)
                End If
            Loop
            FileClose(1)
            Return True
        Catch ex As Exception
            FileClose(1)
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Output mode creates the file or overwrites it. The header line holds 19 '^'-separated
    ''' fields. Each Db2 row follows as a '{' line with a tab after every cell, which is the layout
    ''' AbrirHistPay parses. Errors are shown, logged through Errores_locales and returned as False.
    ''' </summary>
    Private Function SalvaUltimoPago(idvende As Integer, nfecha As String) As Boolean
        Dim LinRutaVendedor As String = RutaMain.ToString & EmpFolder & "Cuentas\Sealers\"
        Dim LinNom As String = idvende & "-" & Replace(Replace(nfecha, "/", ""), "-", "")
        Try
            FileOpen(1, LinRutaVendedor & LinNom & ".dat", OpenMode.Output)
            PrintLine(1, "*" & Main.LblFecaja.Text & "^" & Main.lblhora.Text() & "^" &
                      TxtComiCalculo.Text & "^" & Cmbmoving.Text & "^" & Date1.Value & "^" & Date2.Value & "^" &
                      CmbOrigen.Text & "^" & CmbFiltros.Text & "^" & lb1.Text & "^" & lb2.Text & "^" & lb3.Text & "^" &
                      lb4.Text & "^" & lb5.Text & "^" & Ltot1.Text & "^" & Ltot2.Text & "^" & Ltot3.Text & "^" & Ltot4.Text & "^" &
                      Ltot5.Text & "^" & LblNroUltimoRecibo.Text)
            Dim ifilas, iColumns As Integer
            Dim LinLine2 As String
            For ifilas = 0 To Db2.Rows.Count - 1
                LinLine2 = ""
                For iColumns = 0 To Db2.ColumnCount - 1
                    ' Every cell value is converted to text as it is joined.
                    LinLine2 = LinLine2 & Db2.Item(iColumns, ifilas).Value & vbTab
                Next
                PrintLine(1, "{" & LinLine2)
            Next

            FileClose(1)
            Return True
        Catch ex As Exception
            FileClose(1)
            MsgBox(ex.Message)
            Errores_locales(Err.Number, ex.Message, "Guardando Presupuestos")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same key filter as TxtPOrcent_KeyPress.
    ''' </summary>
    Private Sub TxtComiCalculo_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtComiCalculo.KeyPress
        If e.KeyChar = "." Or e.KeyChar = "," Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        Select Case e.KeyChar
            Case "0"c To "9"c, ChrW(Keys.Back), ChrW(Keys.Enter), ","c, "."c
            Case Else
                e.KeyChar = ""
        End Select
        If e.KeyChar = Chr(13) Then
            ToolStrip1.Focus()
        End If
    End Sub

    Private Sub DbHist_Click(sender As Object, e As EventArgs) Handles DbHist.Click
        If DbHist.RowCount = 0 Then Return
        ' Slrow1 records the selected history row. It is updated on click and on KeyUp so that it
        ' follows arrow-key moves.
        Slrow1 = DbHist.CurrentRow.Index
    End Sub

    Private Sub DbHist_DoubleClick(sender As Object, e As EventArgs) Handles DbHist.DoubleClick
        If DbHist.Rows.Count = 0 Then Return
        Laccion2()
    End Sub

    Private Sub DbHist_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DbHist.KeyPress
        If DbHist.RowCount = 0 Then Return
        ' Enter, like a double click, opens the chosen payment.
        If e.KeyChar = Chr(Keys.Enter) Then
            If DbHist.Rows.Count = 0 Then Return
            Laccion2()
        End If
    End Sub

    Private Sub DbHist_KeyUp(sender As Object, e As KeyEventArgs) Handles DbHist.KeyUp
        If DbHist.RowCount = 0 Then Return
        Slrow1 = DbHist.CurrentRow.Index
    End Sub

    Private Sub Laccion2()
        ' Column 1 of the history grid supplies the date and column 6 the receipt number, which
        ' rebuild the snapshot file name. The receipt is then shown as a preview (iNorma False)
        ' instead of going to the printer.
        If AbrirHistPay(Val(LblIdVende.Text), DbHist.Item(1, Slrow1).Value, Val(DbHist.Item(6, Slrow1).Value)) = True Then
            PrintDataVendedorX(1, False)
        End If
    End Sub

End Class
