' Sets up and closes a form for moving stock between locations, and prints the result of a
' transfer. On load it builds the two item grids with the same 38-column layout and puts the
' currency text in Mone into headers and labels. It also resets the mode to a local transfer,
' fills the history filter and loads the current month's history. Closing is refused while
' NstatodTRaslado is 1. ImprimirOrdenes hands the result grid and the header fields to Facturacion
' to print the transfer guide and, if requested, a serial sheet.
Partial Public Class Traslados
    Inherits System.Windows.Forms.Form

#Region "Cerrar Traslados"

    ''' <summary>
    ''' Close raises FormClosing, and that handler may cancel it. Dispose runs only when the form is
    ''' no longer visible afterwards, so a cancelled close leaves the form intact and usable.
    ''' </summary>
    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As System.EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Close()
        If Not Me.Visible Then Me.Dispose()
    End Sub
    ''' <summary>
    ''' A value of 1 in NstatodTRaslado cancels the close and shows the warning. Any other value,
    ''' including 0 or an unset value, lets the form close and resets TipTon to False.
    ''' </summary>
    Private Sub Traslados_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If NstatodTRaslado = 1 Then
            MsgBox("¡No puede cerrar, hasta finalizar la operación!", MsgBoxStyle.Exclamation, "Cerrar Traslados y Ajustes")
            e.Cancel = True
            Exit Sub
        Else
            e.Cancel = False
            TipTon = False
        End If

    End Sub
#End Region

    ''' <summary>
    ''' Runs its body only when the grid has at most one column, so calling it again on a built grid
    ''' does nothing and never duplicates columns. Headers that include Mone keep the currency text
    ''' they had when first built.
    ''' </summary>
    Private Sub GridLocal_iniciaTraslados()
        If DbTrasl.ColumnCount > 1 Then
            Exit Sub
        End If
        ' Removes a single leftover column so the new columns start at index 0 and match the fixed
        ' indexes used below.
        DbTrasl.Columns.Clear()
        ' The integer is passed as the column name, so each column is named after its own index as
        ' text ("0", "1", … "37"), and the second argument is the visible header.
        DbTrasl.Columns.Add(0, "Codigo")
        DbTrasl.Columns.Add(1, "Descripción")
        DbTrasl.Columns.Add(2, "Cantidad")
        DbTrasl.Columns.Add(3, "Costo FCT * ")
        DbTrasl.Columns.Add(4, "Costo Full * ")
        ' The header is built from the current Mone text, for example "Total Costos " followed by
        ' that text. Because of the guard above, later changes to Mone do not reach this header.
        DbTrasl.Columns.Add(5, "Total Costos " & Mone.ToString)
        DbTrasl.Columns.Add(6, "Origen")
        DbTrasl.Columns.Add(7, "Destino")
        DbTrasl.Columns.Add(8, "Referencia")
        DbTrasl.Columns.Add(9, "Tipo Unidad")
        DbTrasl.Columns.Add(10, "Serial")
        DbTrasl.Columns.Add(11, "Listado")
        DbTrasl.Columns.Add(12, "Lote")
        DbTrasl.Columns.Add(13, "F.Lote")
        DbTrasl.Columns.Add(14, "T")
        DbTrasl.Columns.Add(15, "C")
        DbTrasl.Columns.Add(16, "tipo")
        DbTrasl.Columns.Add(17, "Ex. Anterior")
        DbTrasl.Columns.Add(18, "Ex. Actual")
        DbTrasl.Columns.Add(19, "Costo Ex. Anterior " & Mone.ToString)
        DbTrasl.Columns.Add(20, "Costo Ex. Actual " & Mone.ToString)
        DbTrasl.Columns.Add(21, "Moneda")
        DbTrasl.Columns.Add(22, "% Costos D %")
        DbTrasl.Columns.Add(23, "% Costos I %")
        DbTrasl.Columns.Add(24, "Precio 1")
        DbTrasl.Columns.Add(25, "% Gan 1")
        DbTrasl.Columns.Add(26, "Precio 2")
        DbTrasl.Columns.Add(27, "% Gan 2")
        DbTrasl.Columns.Add(28, "Precio 3")
        DbTrasl.Columns.Add(29, "% Gan 3")
        DbTrasl.Columns.Add(30, "Precio 4")
        DbTrasl.Columns.Add(31, "% Gan 4")
        DbTrasl.Columns.Add(32, "Precio 5")
        DbTrasl.Columns.Add(33, "% Gan 5")
        DbTrasl.Columns.Add(34, "Akey")
        DbTrasl.Columns.Add(35, "Departamento")
        DbTrasl.Columns.Add(36, "Sub Departamento")
        DbTrasl.Columns.Add(37, "Done")
        ' Only the description column gets a fixed width. The other columns keep the grid's
        ' default width.
        DbTrasl.Columns(1).Width = 200
        ' Numeric columns are right-aligned: quantity and cost columns 2–5, previous and current
        ' stock and their costs 17–20, and the percentages and prices 22–33. Column 21 and the
        ' text columns keep default alignment.
        DbTrasl.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbTrasl.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbTrasl.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbTrasl.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbTrasl.Columns(17).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbTrasl.Columns(18).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbTrasl.Columns(19).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbTrasl.Columns(20).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbTrasl.Columns(22).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbTrasl.Columns(23).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbTrasl.Columns(24).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbTrasl.Columns(25).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbTrasl.Columns(26).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbTrasl.Columns(27).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbTrasl.Columns(28).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbTrasl.Columns(29).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbTrasl.Columns(30).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbTrasl.Columns(31).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbTrasl.Columns(32).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbTrasl.Columns(33).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
    End Sub

    ''' <summary>
    ''' Builds the result grid with exactly the same names, headers and alignments as the transfer
    ''' grid, so a given column index means the same field in both grids. A change to one layout
    ''' must be copied to the other.
    ''' </summary>
    Private Sub GridLocal_IniciaResultadoOK()
        If DbResultadoTR.ColumnCount > 1 Then
            Exit Sub
        End If
        DbResultadoTR.Columns.Clear()
        DbResultadoTR.Columns.Add(0, "Codigo")
        DbResultadoTR.Columns.Add(1, "Descripción")
        DbResultadoTR.Columns.Add(2, "Cantidad")
        DbResultadoTR.Columns.Add(3, "Costo FCT * ")
        DbResultadoTR.Columns.Add(4, "Costo Full * ")
        DbResultadoTR.Columns.Add(5, "Total Costos " & Mone.ToString)
        DbResultadoTR.Columns.Add(6, "Origen")
        DbResultadoTR.Columns.Add(7, "Destino")
        DbResultadoTR.Columns.Add(8, "Referencia")
        DbResultadoTR.Columns.Add(9, "Tipo Unidad")
        DbResultadoTR.Columns.Add(10, "Serial")
        DbResultadoTR.Columns.Add(11, "Listado")
        DbResultadoTR.Columns.Add(12, "Lote")
        DbResultadoTR.Columns.Add(13, "F.Lote")
        DbResultadoTR.Columns.Add(14, "T")
        DbResultadoTR.Columns.Add(15, "C")
        DbResultadoTR.Columns.Add(16, "tipo")
        DbResultadoTR.Columns.Add(17, "Ex. Anterior")
        DbResultadoTR.Columns.Add(18, "Ex. Actual")
        DbResultadoTR.Columns.Add(19, "Costo Ex. Anterior " & Mone.ToString)
        DbResultadoTR.Columns.Add(20, "Costo Ex. Actual " & Mone.ToString)
        DbResultadoTR.Columns.Add(21, "Moneda")
        DbResultadoTR.Columns.Add(22, "% Costos D %")
        DbResultadoTR.Columns.Add(23, "% Costos I %")
        DbResultadoTR.Columns.Add(24, "Precio 1")
        DbResultadoTR.Columns.Add(25, "% Gan 1")
        DbResultadoTR.Columns.Add(26, "Precio 2")
        DbResultadoTR.Columns.Add(27, "% Gan 2")
        DbResultadoTR.Columns.Add(28, "Precio 3")
        DbResultadoTR.Columns.Add(29, "% Gan 3")
        DbResultadoTR.Columns.Add(30, "Precio 4")
        DbResultadoTR.Columns.Add(31, "% Gan 4")
        DbResultadoTR.Columns.Add(32, "Precio 5")
        DbResultadoTR.Columns.Add(33, "% Gan 5")
        DbResultadoTR.Columns.Add(34, "Akey")
        DbResultadoTR.Columns.Add(35, "Departamento")
        DbResultadoTR.Columns.Add(36, "Sub Departamento")
        DbResultadoTR.Columns.Add(37, "Done")
        DbResultadoTR.Columns(1).Width = 200
        DbResultadoTR.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbResultadoTR.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbResultadoTR.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbResultadoTR.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbResultadoTR.Columns(17).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbResultadoTR.Columns(18).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbResultadoTR.Columns(19).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbResultadoTR.Columns(20).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbResultadoTR.Columns(22).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbResultadoTR.Columns(23).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbResultadoTR.Columns(24).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbResultadoTR.Columns(25).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbResultadoTR.Columns(26).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbResultadoTR.Columns(27).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbResultadoTR.Columns(28).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbResultadoTR.Columns(29).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbResultadoTR.Columns(30).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbResultadoTR.Columns(31).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbResultadoTR.Columns(32).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DbResultadoTR.Columns(33).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
    End Sub

    ''' <summary>
    ''' Both grids are built before any other setup. Both date pickers are then set to the date text
    ''' shown in Main.
    ''' </summary>
    Private Sub Traslados_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        LblOpciones.ForeColor = MyColorD3xD : Label23.BackColor = MyColorD3xD : Label157.BackColor = MyColorD3xD
        GridLocal_iniciaTraslados()
        GridLocal_IniciaResultadoOK()
        Label26.Text = "Total Costo " & Mone.ToString : Label6.Text = Mone.ToString
        LockProdtr(False)
        InicioInforme()
        ' CDate converts the label text using the current culture and throws if the text is not a
        ' valid date, which would stop the rest of the load.
        date1.Value = CDate(Main.LblFecaja.Text)
        date2.Value = CDate(Main.LblFecaja.Text)
        LimpiarDatosSucursal()

        ' The same "Traslado Local" text goes to three labels, and NtipodeTraslado is set to 0
        ' alongside it, so the form always opens in local mode.
        Dim ESta As String = "Traslado Local"
        LblFinalDestino.Text = ESta
        NtipodeTraslado = 0
        Label23.Text = ESta
        Label157.Text = Label23.Text

        ' The branch-transfer menu item is only ever made visible here, and only when SucurYes is
        ' greater than 0. Nothing in this method hides it.
        If SucurYes > 0 Then
            TrasladoASucursalesToolStripMenuItem.Visible = True
        End If

        CmbElcriterio.Items.Clear()
        CmbElcriterio.Items.Add("Todos")
        CmbElcriterio.Items.Add("Solo Locales")
        CmbElcriterio.Items.Add("Solo a Sucursales")
        CmbElcriterio.Items.Add("Sucursal específica")
        CmbElcriterio.Text = "Todos" 'el criterio por defecto
        cmbmoving.Text = "MES ACTUAL"
        ' The history is loaded with both dates equal to the Main date, the period text "MES
        ' ACTUAL" and False as the last argument.
        CargarTrasLadosHistorico(date1.Value, date2.Value, cmbmoving.Text, False)

        ' The form is moved to screen coordinates 5,6 as the last step of loading.
        Location = New Point(5, 6) ' Punto en el eje  X, Y.
    End Sub

#Region "Imprimir información de ordenes"
    ''' <summary>
    ''' Numeric settings are turned into strings with ToString before being passed. The destination
    ''' is sent as the combo text plus the department in parentheses, for example "Almacén (Dpto. 3)
    ''' ". Weight and package count are joined as "peso, Bultos n".
    ''' </summary>
    Private Sub ImprimirOrdenes(ByVal lim As Short)
        Dim getIngresosDigitales As New Facturacion
        '24-02-2018 TRASLADOS
        getIngresosDigitales.GuiaTraslados(LblNroTrasladoOK.Text, (tipoguiaTr).ToString, (ImpGuiaTr).ToString, DbResultadoTR, NombreEmpresa.ToString, RifEmpresa.ToString, DirEmpresa.ToString, DirEmpresa.ToString, TelEmpresa.ToString, "", txtfecha.Text, cmbdestino.Text + " (Dpto. " + txtdeparttr.Text + ") ", txtreceptor.Text, txttransporttr.Text, txtpesotr.Text + ", Bultos " + txtbultosttr.Text, cmbmotivotr.Text, txtextrastr.Text, 0, False)
        ' The serial sheet is printed only when PREPARAsERIAL is True. It uses the ImpOrde and
        ' tipoOrde settings rather than the guide settings, and it takes the Main date label
        ' rather than txtfecha.
        If PREPARAsERIAL = True Then
            getIngresosDigitales.HojadeSeriales(LblNroTrasladoOK.Text, (ImpOrde).ToString, (tipoOrde).ToString, DbResultadoTR, NombreEmpresa.ToString, RifEmpresa.ToString, DirEmpresa.ToString, TelEmpresa.ToString, Main.LblFecaja.Text, 2)
        End If
    End Sub
#End Region

End Class
