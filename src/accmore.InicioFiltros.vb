' Builds a 26-column product pricing grid, labels the currency-switch menu entries with the three
' currency values, and opens selection dialogs for the filter menus. Each filter menu handler
' first writes a caption into lblavise, which imprimirtodos later passes to the report, so the
' last filter chosen shapes the printout. LocalColumns must run before the grid is filled or
' printed, because imprimirtodos picks columns by fixed position. Closing is refused while the
' shared TipTon flag is True; otherwise the form disposes itself.
Partial Public Class accmore
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Close raises FormClosing, so the TipTon check below also blocks this menu exit.
    ''' </summary>
    Private Sub SalirToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub accmore_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' TipTon is not set in this code; while it is True, every close attempt is cancelled,
        ' whatever triggered it.
        If TipTon = True Then
            MsgBox("¡No puede cerrar, hasta finalizar la operación!", MsgBoxStyle.Exclamation, "Salir de funciones")
            e.Cancel = True
        Else
            e.Cancel = False
            ' Disposing here releases the form and its controls once the close is allowed.
            Me.Dispose()
        End If
    End Sub

    Private Sub accmore_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblacciones.BackColor = MyColorD3xD
        ' The columns are built before anything else touches the grid, so later code can address
        ' cells by column index.
        LocalColumns()
        Me.Location = New System.Drawing.Point(4, 5)
        Linkdeacciones("")
        ' Each caption appends the currency value's ToString as it stands at load; later changes
        ' to these values do not update the menus.
        mnudefine1.Text = "Cambiar a Moneda Principal " & Mone.ToString()
        mnudefine2.Text = "Cambiar a Moneda Secundaria " & Monex1.ToString()
        mnudefine3.Text = "Cambiar a Moneda Terciaria " & Monex2.ToString()
        mnuajustacostomonedasx.Text = "Ajustar precios de costo con error al cambiar a moneda " & Monex1.ToString()
    End Sub

    Friend Sub LocalColumns()
        ' More than one existing column means the grid is already built, so repeat calls leave it
        ' intact instead of adding duplicates; a grid with exactly one column is cleared and
        ' rebuilt.
        If dbchargue.ColumnCount > 1 Then Exit Sub

        dbchargue.Columns.Clear()

        ' Column 0 is the only checkbox column, marking rows to apply; columns 1 to 25 are plain
        ' text columns added by index and header.
        Dim DG1 As New DataGridViewCheckBoxColumn()

        DG1.Name = "0"
        DG1.HeaderText = "Aplicar"
        dbchargue.Columns.Add(DG1)

        '1
        dbchargue.Columns.Add(1, "Codigo")
        '2
        dbchargue.Columns.Add(2, "Detalle")
        '3
        dbchargue.Columns.Add(3, "Moneda")
        '4
        dbchargue.Columns.Add(4, IVApais.ToString)
        '5
        dbchargue.Columns.Add(5, "Costo Factura")
        '6
        dbchargue.Columns.Add(6, "% Direc.")
        '7
        dbchargue.Columns.Add(7, "% Indir.")
        '8
        dbchargue.Columns.Add(8, "Costo Full")
        '9
        dbchargue.Columns.Add(9, "Precio 1")
        '10
        dbchargue.Columns.Add(10, "% Ganancia")
        '11
        dbchargue.Columns.Add(11, "Precio 2")
        '12
        dbchargue.Columns.Add(12, "% Ganancia")
        '13
        dbchargue.Columns.Add(13, "Precio 3")
        '14
        dbchargue.Columns.Add(14, "% Ganancia")
        '15
        dbchargue.Columns.Add(15, "Precio 4")
        '16
        dbchargue.Columns.Add(16, "% Ganancia")
        '17
        dbchargue.Columns.Add(17, "Precio 5")
        '18
        dbchargue.Columns.Add(18, "% Ganancia")
        '19
        dbchargue.Columns.Add(19, "Tipo")
        '20
        dbchargue.Columns.Add(20, "Unidad")
        '21
        dbchargue.Columns.Add(21, "% Dcto.")
        '22
        dbchargue.Columns.Add(22, "% Comi.")
        '23
        dbchargue.Columns.Add(23, "Qty Empaque")
        '24
        dbchargue.Columns.Add(24, "Ext. Agotada")
        '25
        dbchargue.Columns.Add(25, "Costo Ponderado")


        ' Only these columns get explicit widths; all the others keep the grid's default width.
        dbchargue.Columns(0).Width = 50
        dbchargue.Columns(2).Width = 200
        dbchargue.Columns(3).Width = 40
        dbchargue.Columns(4).Width = 40
        dbchargue.Columns(6).Width = 50
        dbchargue.Columns(7).Width = 50

        ' Costs, percentages and prices (columns 5 to 18, plus 25) are right-aligned; code, text
        ' and unit columns keep default alignment.
        dbchargue.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbchargue.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbchargue.Columns(7).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbchargue.Columns(8).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbchargue.Columns(9).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbchargue.Columns(10).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbchargue.Columns(11).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbchargue.Columns(12).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbchargue.Columns(13).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbchargue.Columns(14).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbchargue.Columns(15).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbchargue.Columns(16).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbchargue.Columns(17).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbchargue.Columns(18).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        dbchargue.Columns(25).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


    End Sub

    ''' <summary>
    ''' Only i = 0 prints anything; any other value returns without output. p picks 11 grid columns:
    ''' code, detail, currency, tax, invoice cost, full cost and prices 1 to 5 (9, 11, 13, 15, 17),
    ''' skipping the margin columns; f holds one width for each, matched by position.
    ''' </summary>
    Public Sub imprimirtodos(ByVal i As Int16, ByVal iNorma As Boolean)

        Dim p() As Integer

        Dim f() As Integer

        Dim b As New OpcionPrint

        If i = 0 Then
            p = {1, 2, 3, 4, 5, 8, 9, 11, 13, 15, 17}
            f = {70, 200, 50, 50, 100, 100, 100, 100, 100, 100, 100}
            Dim Hide() As Integer = {0, 70, 200, 50, 50, 100, 100, 100, 100, 100, 100}
            ' Every array here has 11 entries lined up with p; Align is 1 for the seven columns
            ' from Costo Factura onward, the same ones right-aligned on screen.
            Dim Align() As Integer = {0, 0, 0, 0, 1, 1, 1, 1, 1, 1, 1}
            Dim ImageList() As String = {"", "", "", "", "", "", "", "", "", "", ""}
            Dim Width() As Integer = {70, 200, 50, 50, 100, 100, 100, 100, 100, 100, 100}

            ' lblavise.Text, set by the last filter menu used, goes to the report along with the
            ' grid.
            b.MadeReportPrinted(iNorma, dbchargue, dbchargue.RowCount - 1, lblavise.Text, "", 6, 7, True, p, f, Hide, Align, ImageList, Width, 0, True)

        End If

    End Sub

    Private Sub DepartamentoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DepartamentoToolStripMenuItem.Click
        lblavise.Text = "Departamento"
        ' lblllamada is set to 6 before IniciaLocal runs; the three Departamentos handlers differ
        ' only in the caption and the IniciaLocal argument (0, 1 or 3).
        Departamentos.lblllamada.Text = 6
        Departamentos.IniciaLocal(0)
        Departamentos.ShowDialog()

    End Sub

    Private Sub SubDepartamentoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubDepartamentoToolStripMenuItem.Click
        lblavise.Text = "Sub-Departamento"
        Departamentos.lblllamada.Text = 6
        Departamentos.IniciaLocal(1)
        Departamentos.ShowDialog()

    End Sub

    Private Sub MarcaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MarcaToolStripMenuItem.Click
        lblavise.Text = "Marcas"
        Departamentos.lblllamada.Text = 6
        Departamentos.IniciaLocal(3)
        Departamentos.ShowDialog()

    End Sub

    Private Sub ProveedorToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProveedorToolStripMenuItem.Click
        lblavise.Text = "Proveedores"
        ' The supplier dialog gets lblaccion set to 5 instead and has no initialising call before
        ' it is shown.
        proveedor.lblaccion.Text = 5
        proveedor.ShowDialog()



    End Sub

    Private Sub QueContengaLaPalabraToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QueContengaLaPalabraToolStripMenuItem.Click
        lblavise.Text = "Que Contenga..."

        ' Clearing filter state and the grid first keeps earlier results from mixing with the new
        ' word search.
        limpiarLocal()
        dbchargue.Rows.Clear()
        txtfilt1.ReadOnly = False
        txtfilt1.Text = ""
        lblaa1.Text = "Abc123.."


        ' This replaces the text set just above, so only the Enter prompt is shown.
        lblaa1.Text = "Escriba la palabra y pulse Enter"
        txtfilt1.Focus()

    End Sub
End Class
