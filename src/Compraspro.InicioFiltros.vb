' Sets up the purchases form when it loads and drives the date-range filter for its purchase
' listing. The Load handler fills the combo boxes, captions the currency and tax labels, and sets
' every date picker to the date in Main.LblFecaja. It then builds the period list and loads
' purchases for the current month through CargarCompras. Choosing a period in cmbmoving computes
' date1/date2, and every date change calls Seleccionar to rebuild the report caption. The filter
' menu items set the mode text in LbFiltro, which Button7 checks before it reloads the listing
' with the current range.
Partial Public Class Compraspro
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the fixed option lists and sets each combo's default text. It runs at the start of
    ''' Load, before the label captions are set.
    ''' </summary>
    Private Sub LlenarListados()
        LocalColumns()
        IniciarPpanel1()
        lockPanelPPal(True)

        cmbtipomenda.Items.Clear()
        cmbtipomenda.Items.Add(Mone.ToString)
        ' The optional currencies Monex1 and Monex2 are added only when their text is not empty,
        ' so the list holds one to three entries with Mone always first.
        If Monex1.ToString <> "" Then cmbtipomenda.Items.Add(Monex1.ToString)
        If Monex2.ToString <> "" Then cmbtipomenda.Items.Add(Monex2.ToString)
        cmbtipomenda.Text = Mone.ToString
        lblformat.Text = Mone.ToString

        cmbprotocolo.Items.Clear()
        cmbprotocolo.Items.Add("Orden de Compra")
        cmbprotocolo.Items.Add("Recepción previa")
        cmbprotocolo.Text = "Orden de Compra"

        cmbtipodoc.Items.Clear()
        ' Items are added in index order 0, 1, 5, 2, 3, so the position of an item in the list is
        ' not the index passed to TipoDocCompraGastosSTR.
        cmbtipodoc.Items.Add(TipoDocCompraGastosSTR(0))
        cmbtipodoc.Items.Add(TipoDocCompraGastosSTR(1))
        cmbtipodoc.Items.Add(TipoDocCompraGastosSTR(5))
        cmbtipodoc.Items.Add(TipoDocCompraGastosSTR(2))
        cmbtipodoc.Items.Add(TipoDocCompraGastosSTR(3))
        cmbtipodoc.Text = TipoDocCompraGastosSTR(0)

        cmbambito.Items.Clear()
        cmbambito.Items.Add("Nacional")
        cmbambito.Items.Add("De Importación")
        cmbambito.Text = "Nacional"

        cmbcondicion.Items.Clear()
        cmbcondicion.Items.Add("Contado")
        cmbcondicion.Items.Add("Crédito")
        cmbcondicion.Text = "Contado"

        cmbdeudadefine.Items.Clear()
        cmbdeudadefine.Items.Add(DevolverDeudadefineSTR(0))
        cmbdeudadefine.Items.Add(DevolverDeudadefineSTR(1))
        cmbdeudadefine.Items.Add(DevolverDeudadefineSTR(2))
        cmbdeudadefine.Text = DevolverDeudadefineSTR(0)

        ' The tax combo is filled by Dev_Tax_ListAdd, and its default is the name DevTaxNameSTR
        ' returns for index 1.
        Dev_Tax_ListAdd(cmbivaImporta1)
        cmbivaImporta1.Text = DevTaxNameSTR(1)
    End Sub
    Private Sub compras_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        flp.Hide()

        LlenarListados()
        Label113.Text = Mone.ToString
        Label75.Text = Mone.ToString
        Label115.Text = Mone.ToString

        chktipoprod.BackColor = MyColorD3xD
        lbloldcode.BackColor = MyColorD3xD

        lblpcosto1.Text = Mone.ToString
        Label71.Text = Mone.ToString
        Label73.Text = Mone.ToString
        lblmoneoficial.Text = Mone.ToString
        lblformat.Text = Mone.ToString
        Label158.Text = Mone.ToString
        lblmonelote.Text = Mone.ToString
        Label162.Text = Mone.ToString

        lblcompran.Text = ""
        Label86.Text = Mone.ToString
        Label209.Text = Mone.ToString

        Label215.Text = "Otros"
        Label210.Text = ""
        ' Only the Venezuela country code shows IGTF in the two extra-charge captions. Any other
        ' country shows "Otros" and an empty second label.
        If MyCodeCountry = CodigosPaises.Vzla Then
            Label215.Text = "IGTF"
            Label210.Text = "IGTF"
        End If

        lblpbaserr.Text = Mone.ToString
        Label19.Text = IDpais.ToString
        label48.Text = "Compra Total " + Mone.ToString + " "
        Label35.Text = "Tasa " + IVApais.ToString
        Label44.Text = IVApais.ToString + " para Venta"
        Label3.Text = ""
        Label70.Text = "Total Pagado en Documento " + Mone.ToString

        If yesIva = True Then
            lblpciva.Text = IVApais.ToString + " Incluido en Precio"
        Else
            lblpciva.Text = IVApais.ToString + " No Incluido en Precio"
        End If

        ' The "00.00" format pads and fixes decimals, so a rate of 16 shows as "16.00". The "00"
        ' formats below drop decimals, so 8 shows as "08".
        Label50.Text = " Base Imp " + Format(Iva1, "00.00")
        Label66.Text = " Exento"
        Label62.Text = " Base Imp " + Format(Iva2, "00.00")
        Label64.Text = " Base Imp " + Format(Iva3, "00.00")
        Label166.Text = " Base Imp " + Format(Iva4, "00.00")
        Label199.Text = " Base Imp PP"

        Label69.Text = " " + IVApais.ToString + " a " + Format(Iva1, "00.00")
        Label67.Text = " " + IVApais.ToString + " a " + Format(Iva2, "00")
        Label53.Text = " " + IVApais.ToString + " a " + Format(Iva3, "00")
        Label168.Text = " " + IVApais.ToString + " a " + Format(Iva4, "00")

        Label76.Text = "Descuentos en " + Mone.ToString + " Sobre Base Imp. " + IVApais.ToString
        Label80.Text = "Dct. B.I " + IVApais.ToString + " " + Format(Iva1, "00.00")
        Label88.Text = "Dct. B.I " + IVApais.ToString + " " + Format(Iva2, "00.00")
        Label140.Text = "Dct. B.I " + IVApais.ToString + " " + Format(Iva3, "00.00")
        Label167.Text = "Dct. B.I " + IVApais.ToString + " " + Format(Iva4, "00.00")
        Label195.Text = "Dct. Exento "

        Me.lblfact1.Text = Nothing
        Me.lblfecha1.Text = Nothing
        Me.lblprov1.Text = Nothing
        Me.tl1.Text = ""
        Me.pb1.Value = 0

        ' The cash date is stored as text and converted implicitly to Date, so the label must hold
        ' a date the current culture can parse.
        txtdateemite.Value = Main.LblFecaja.Text
        txtdatevence.Value = Main.LblFecaja.Text
        txtdateaplica.Value = Main.LblFecaja.Text
        lbldigale.Text = "Total Compras " + Mone.ToString

        lblivaimporta.Text = My_Formati(Iva1, decTot, 0)
        Label84.Text = Mone.ToString
        lblivaimporta2.Text = "Total " + IVApais.ToString

        Label102.Text = IVApais.ToString + " a " + Format(Iva1, "00")
        Label111.Text = "Total Gastos"

        Label94.Text = "Total Otros Gastos"
        Label112.Text = "Total Documento de Importación " + Mone.ToString
        Label130.Text = "Total Costos de Importación " + Mone.ToString
        Label119.Text = "Gran Total Costos de Importación " + Mone.ToString
        Label116.Text = "Total Gastos de Nacionalización " + Mone.ToString

        ' InicioReporte must run before cmbmoving.Text is set to "MES ACTUAL", because it clears
        ' and refills the period list.
        InicioReporte()

        date1.Value = Main.LblFecaja.Text
        date2.Value = Main.LblFecaja.Text

        cmbcriterio.Items.Clear()
        cmbcriterio.Items.Add("Aplicada al Inventario")
        cmbcriterio.Items.Add("Aplicada parcialmente")
        cmbcriterio.Items.Add("Sin Aplicar al Inventario")
        cmbcriterio.Items.Add("Todas las compras")
        cmbcriterio.Text = "Todas las compras"

        ' lbl26 holds 3, and Val turns it into the numeric argument passed to CargarCompras here
        ' and again in Button7_Click.
        lbl26.Text = 3
        cmbmoving.Text = "MES ACTUAL"
        ' The first listing uses the pickers' current values, which at this point both hold the
        ' cash date set just above.
        CargarCompras(date1.Value, date2.Value, cmbmoving.Text, Val(lbl26.Text), False)

        txtlote.Text = ""
        datelote.Value = Main.LblFecaja.Text
        lblpreciolote.Text = 0
        lbltalla.Text = 0
        lblcolor.Text = 0
        LockProdts(True)

        CalcularVmonedas()
        lblpgonc.Text = "No Definido"
        lblpgonc.Tag = 20
        ToolStripLabel4.Text = "Total Medios de Pago " + Mone.ToString
        btnpagos.Enabled = False

        limpiarOrdenesdeCompraPrev()
        ClearPagosNC()

        'LLENARCOMBOS
        PreparaTipoDoc()
        PreparaAmbito()
        PreparaCondicion()
        functionpaneloc(0, False)

        Me.Location = New Point(4, 6)

        ' A non-empty Tag names a purchase to open on load. If MontarCompraVisual fails, the
        ' handler exits and Tag keeps its value. On success, Tag is cleared so the same purchase
        ' is not opened again.
        If Me.Tag <> "" Then
            If MontarCompraVisual(Me.Tag) = False Then Exit Sub
            Me.Tag = ""
        End If


    End Sub

    ''' <summary>
    ''' Resets the paid-amount display to zero formatted with decTot decimals and clears the two
    ''' related labels.
    ''' </summary>
    Sub ClearPagosNC()
        lblpagado.Text = My_Formati(0, decTot, 1)
        lblchequestyle.Text = 0
        lblfulprot.Text = ""
    End Sub

    ''' <summary>
    ''' Maps a currency selector to a caption: 1 gives Monex1 and 2 gives Monex2. Any other value,
    ''' such as 0 or 7, falls back to Mone.
    ''' </summary>
    Function Devlacostos(ilo As Integer) As String
        If ilo = 1 Then
            Return "en Moneda " + Monex1.ToString
        ElseIf ilo = 2 Then
            Return "en Moneda " + Monex2.ToString
        Else : Return "en Moneda " + Mone.ToString
        End If
    End Function

    ''' <summary>
    ''' Rebuilds the period list. The item texts must match the Case labels in
    ''' Cmbmoving_SelectedIndexChanged and the comparisons in Seleccionar, or a period gets no range
    ''' or caption.
    ''' </summary>
    Friend Sub InicioReporte()


        Me.cmbmoving.Items.Clear()
        Me.cmbmoving.Items.Add("HOY")
        Me.cmbmoving.Items.Add("AYER")
        Me.cmbmoving.Items.Add("EL DIA")
        Me.cmbmoving.Items.Add("MES ACTUAL")
        Me.cmbmoving.Items.Add("MES ANTERIOR")
        Me.cmbmoving.Items.Add("MES")
        Me.cmbmoving.Items.Add("AÑO ACTUAL")
        Me.cmbmoving.Items.Add("AÑO ANTERIOR")
        Me.cmbmoving.Items.Add("POR RANGO")
        Seleccionar()
    End Sub
    Private Sub Cmbmoving_GotFocus(sender As Object, e As EventArgs) Handles cmbmoving.GotFocus
        ' Clears the system clipboard each time the period combo gains focus, so the clipboard is
        ' empty while the combo has focus.
        My.Computer.Clipboard.Clear()
    End Sub

    ''' <summary>
    ''' Lets only Enter through. Every other key is replaced with Chr(0), so the combo cannot be
    ''' typed into and its text stays one of the listed periods.
    ''' </summary>
    Private Sub Cmbmoving_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cmbmoving.KeyPress
        Select Case e.KeyChar
            Case Chr(13) : Exit Sub
            Case Else
        End Select
        e.KeyChar = Chr(0)

    End Sub

    Private Sub Cmbmoving_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbmoving.SelectedIndexChanged

        ' Both pickers start disabled. Only "EL DIA", "MES" and "POR RANGO" enable one or both, so
        ' the user can edit dates only in those modes.
        Me.date1.Enabled = False : Me.date2.Enabled = False
        Dim i1 As Date
        Dim i2 As Date

        Select Case cmbmoving.Text
            Case "AYER"
                ' Example: with a cash date of 15/03, "AYER" gives 14/03 for both ends of the
                ' range.
                i1 = DateAdd(Microsoft.VisualBasic.DateInterval.Day, -1, CDate(Main.LblFecaja.Text)).ToString
                i2 = i1


            Case "EL DIA"
                i1 = Main.LblFecaja.Text
                i2 = Main.LblFecaja.Text
                date1.Enabled = True

                Me.date1.Focus()
            Case "MES ACTUAL"
                ' The current month runs from its first day up to the cash date itself. DateSerial
                ' rebuilds that date from year, month and day, so no time of day is kept.
                i1 = Inicio_del_Mes(Main.LblFecaja.Text)
                With CDate(Main.LblFecaja.Text)
                    i2 = DateSerial(.Year, .Month, .Day)
                End With

            Case "MES ANTERIOR"
                ' The cash date is moved back one month before taking its month start. Example:
                ' 15/03 gives 15/02, which becomes 01/02, and the end comes from Fin_del_Mes.
                i1 = DateAdd(Microsoft.VisualBasic.DateInterval.Month, -1, CDate(Main.LblFecaja.Text)).ToString
                i1 = Inicio_del_Mes(i1)
                i2 = Fin_del_Mes(i1)
            Case "MES"
                ' "MES" takes the month from whatever date1 already holds, not from the cash date.
                i1 = Inicio_del_Mes(date1.Value)
                i2 = Fin_del_Mes(i1)
                date1.Enabled = True
                Me.date1.Focus()

            Case "AÑO ACTUAL"
                i1 = Inicio_del_Año(Main.LblFecaja.Text)
                With CDate(Main.LblFecaja.Text)
                    i2 = DateSerial(.Year, .Month, .Day)
                End With
            Case "AÑO ANTERIOR"
                i1 = DateAdd(Microsoft.VisualBasic.DateInterval.Year, -1, CDate(Main.LblFecaja.Text)).ToString
                i1 = Inicio_del_Año(i1)
                i2 = Fin_del_Año(i1)
            Case "POR RANGO"
                i1 = Main.LblFecaja.Text
                i2 = Main.LblFecaja.Text
                date1.Enabled = True
                date2.Enabled = True
                Me.date1.Focus()
            ' "HOY" and any text not listed fall here, giving the cash date for both ends.
            Case Else
                i1 = Main.LblFecaja.Text
                i2 = Main.LblFecaja.Text
        End Select

        ' Setting each picker raises its ValueChanged handler when the value changes, and both
        ' call Seleccionar. The explicit call below makes sure the caption is rebuilt even when
        ' neither value changed.
        Me.date1.Value = i1
        Me.date2.Value = i2
        Seleccionar()
    End Sub

    ''' <summary>
    ''' Builds the report caption from the selected period and the pickers. The Chispa argument
    ''' chooses whether the "Informe de Compras" prefix is kept in lblopcione.Tag.
    ''' </summary>
    Private Sub Seleccionar(Optional Chispa As Boolean = False)
        ' The month and year in the caption come from date1 only.
        Dim x As Date = (Me.date1.Value)

        If Chispa = False Then
            Me.lblopcione.Tag = "Informe de Compras"
        Else : Me.lblopcione.Tag = ""
        End If

        Dim i As String = ""

        If Me.cmbmoving.Text = "HOY" Then
            i = " De " + Me.cmbmoving.Text + " (" + Date1.Value + ")"
        ElseIf Me.cmbmoving.Text = "AYER" Then
            i = " De " + Me.cmbmoving.Text + " (" + Date1.Value + ")"
        ElseIf Me.cmbmoving.Text = "EL DIA" Then
            i = " De " + Me.cmbmoving.Text + " (" + Date1.Value + ")"
            ' For "EL DIA" and "MES", date2 is recomputed from date1. This raises
            ' Date2_ValueChanged and re-enters this method once. The second pass writes the same
            ' value, which does not raise the event again, so the recursion stops.
            date2.Value = Date1.Value
        ElseIf Me.cmbmoving.Text = "MES ACTUAL" Then
            i = " Del Mes " + Dev_Mes(Val(x.Month)) + " - " & x.Year
        ElseIf Me.cmbmoving.Text = "MES ANTERIOR" Then
            i = " Del Mes " + Dev_Mes(Val(x.Month)) + " - " & x.Year
        ElseIf Me.cmbmoving.Text = "MES" Then
            i = " Del Mes " + Dev_Mes(Val(x.Month)) + " - " & x.Year
            date2.Value = Fin_del_Mes(Date1.Value)
        ElseIf Me.cmbmoving.Text = "AÑO ACTUAL" Then
            i = " Del Año " & x.Year
        ElseIf Me.cmbmoving.Text = "AÑO ANTERIOR" Then
            i = " Del Año " & x.Year
        ElseIf Me.cmbmoving.Text = "POR RANGO" Then
            i = " Por Rango Desde (" + Date1.Value + ") Hasta (" + Date2.Value + ")"
        End If

        ' The caption is the prefix in the Tag plus the period text. The period text alone is kept
        ' in cmbmoving.Tag.
        Me.lblopcione.Text = Me.lblopcione.Tag & i
        Me.cmbmoving.Tag = i

    End Sub

    Private Sub Date1_KeyPress(sender As Object, e As KeyPressEventArgs) Handles date1.KeyPress
        If e.KeyChar = Chr(13) Then
            ' Enter moves on to date2 only when date2 is enabled, which happens only in "POR
            ' RANGO" mode.
            If date2.Enabled = True Then
                Me.date2.Focus()
            End If
        End If
    End Sub

    Private Sub Date2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles date2.KeyPress
        If e.KeyChar = Chr(13) Then
            Me.cmbcriterio.Focus()
        End If
    End Sub

    Private Sub Date2_ValueChanged(sender As Object, e As EventArgs) Handles date2.ValueChanged
        Seleccionar()
    End Sub

    Private Sub Date1_ValueChanged(sender As Object, e As EventArgs) Handles date1.ValueChanged
        Seleccionar()
    End Sub

    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        ' Choosing no filter disables the detail box, so Button7 skips the empty-detail check.
        Me.TxtFiltro.Enabled = False
        LbFiltro.Text = "Sin Filtrar"
    End Sub

    Private Sub ToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem2.Click
        Me.TxtFiltro.Enabled = True
        LbFiltro.Text = "Por proveedor"
        Me.TxtFiltro.Focus()

    End Sub

    ''' <summary>
    ''' Each filter menu item only sets the mode text and enables the detail box. LbFiltro.Text is
    ''' the value Button7 compares against.
    ''' </summary>
    Private Sub ToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem3.Click
        Me.TxtFiltro.Enabled = True
        LbFiltro.Text = "Por Documento"
        Me.TxtFiltro.Focus()
    End Sub

    Private Sub MostrarSoloProductosComprometidosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MostrarSoloProductosComprometidosToolStripMenuItem.Click
        Me.TxtFiltro.Enabled = True
        LbFiltro.Text = "Por Control"
        Me.TxtFiltro.Focus()
    End Sub

    Private Sub ToolStripMenuItem6_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem6.Click
        Me.TxtFiltro.Enabled = True
        LbFiltro.Text = "Por Referencia"
        Me.TxtFiltro.Focus()
    End Sub

    ''' <summary>
    ''' The caption set here is "Por Duplicidad", even though the handler's name refers to expiring
    ''' products.
    ''' </summary>
    Private Sub MostrarSoloProductosPorVencerseOVencidosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MostrarSoloProductosPorVencerseOVencidosToolStripMenuItem.Click
        Me.TxtFiltro.Enabled = True
        LbFiltro.Text = "Por Duplicidad"
        Me.TxtFiltro.Focus()
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        ' The reload is refused while tlsalvar is enabled.
        If Me.tlsalvar.Enabled = True Then Exit Sub

        ' Both "No Filtrar" and "Sin Filtrar" count as no filter. Any other mode needs detail text
        ' before the listing is reloaded.
        If LbFiltro.Text <> "No Filtrar" And LbFiltro.Text <> "Sin Filtrar" And TxtFiltro.Text = "" Then
            MsgBox("¡Debe definir el Detalle del filtro, considerando que esta filtrando " + LbFiltro.Text + "!", MsgBoxStyle.Exclamation, "Falta definir el filtro")
            Me.TxtFiltro.Focus()
            Exit Sub
        End If

        ' Reloads with the current pickers, the period text and the number held in lbl26.
        CargarCompras(date1.Value, date2.Value, cmbmoving.Text, Val(Me.lbl26.Text), False)
    End Sub

End Class
