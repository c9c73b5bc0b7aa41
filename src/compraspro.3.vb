' Sets up a purchases form: the Load handler fills captions from the Mone, IVApais and Iva1–Iva3
' values, presets the date pickers to Main.LblFecaja and loads purchases through CargarCompras. A
' period selector (cmbmoving) computes a date1/date2 pair from the cash date, and Seleccionar
' turns the current choice into the caption in lblopcione and cmbmoving.Tag. Filter menu items
' only set the LbFiltro mode and enable TxtFiltro. Button7 checks that mode and reloads with the
' same CargarCompras arguments the Load handler uses.
Imports System.Runtime.InteropServices
Imports System.Web.UI.WebControls
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Window
Imports MySql.Data.MySqlClient
Imports MySql.Data

Partial Public Class compraspro
    Inherits System.Windows.Forms.Form

#Region "Lista proveedores y almacena control de Monedad para tasa de pago"
    ''' <summary>
    ''' Lists are filled and captions set before CargarCompras runs, and the Tag check comes last,
    ''' so an opened purchase sits on a fully prepared form.
    ''' </summary>
    Private Sub Compras_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        flp.Hide()

        Main.UpdateHeres()
        LlenarListados()

        Label113.Text = (Mone.ToString)
        Label75.Text = (Mone.ToString)
        Label115.Text = (Mone.ToString)
        chktipoprod.BackColor = MyColorD3xD
        lbloldcode.BackColor = MyColorD3xD
        lblpcosto1.Text = (Mone.ToString)
        Label71.Text = (Mone.ToString)
        Label73.Text = (Mone.ToString)
        lblmoneoficial.Text = (Mone.ToString)
        Label42.Text = (Mone.ToString)
        Label101.Text = (Mone.ToString)
        lblformat.Text = (Mone.ToString)
        Label158.Text = (Mone.ToString)
        lblmonelote.Text = (Mone.ToString)
        Label162.Text = (Mone.ToString)
        lblcompran.Text = ""
        Label86.Text = (Mone.ToString)
        Label209.Text = (Mone.ToString)
        Label215.Text = "Otros"
        Label210.Text = ""

        ' Only for MyCodeCountry 862 do the two captions read "IGTF"; for any other code they stay
        ' "Otros" and empty.
        If MyCodeCountry = 862 Then
            Label215.Text = "IGTF"
            Label210.Text = "IGTF"
        End If

        lblpbaserr.Text = (Mone.ToString)
        Label19.Text = (IDpais.ToString)
        label48.Text = "Compra Total " + Mone.ToString + " "
        Label240.Text = "Tasa " + IVApais.ToString
        Label44.Text = IVApais.ToString + " para Venta"
        Label3.Text = ""
        Label70.Text = "Total Pagado en Documento " + Mone.ToString
        If yesIva Then
            lblpciva.Text = IVApais.ToString + " Incluido en Precio"
        Else
            lblpciva.Text = IVApais.ToString + " No Incluido en Precio"
        End If
        Label50.Text = " Base Imp " + Format(Iva1, "00.00")
        Label66.Text = " Exento"
        Label62.Text = " Base Imp " + Format(Iva2, "00.00")
        Label64.Text = " Base Imp " + Format(Iva3, "00.00")
        Label166.Text = " Base Imp " + Format(0, "00.00")
        Label199.Text = " Base Imp PP"
        Label69.Text = " " + IVApais.ToString + " a " + Format(Iva1, "00.00")
        ' These captions format the rate with "00" while the base captions use "00.00", so a rate
        ' of 8 shows as "08" and a fractional rate is rounded to a whole number.
        Label67.Text = " " + IVApais.ToString + " a " + Format(Iva2, "00")
        Label53.Text = " " + IVApais.ToString + " a " + Format(Iva3, "00")
        Label168.Text = " " + IVApais.ToString + " a " + Format(0, "00")

        Label76.Text = "Descuentos en " + Mone.ToString + " Sobre Base Imp. " + IVApais.ToString
        Label80.Text = "Dct. B.I " + IVApais.ToString + " " + Format(Iva1, "00.00")
        Label88.Text = "Dct. B.I " + IVApais.ToString + " " + Format(Iva2, "00.00")
        Label140.Text = "Dct. B.I " + IVApais.ToString + " " + Format(Iva3, "00.00")
        Label167.Text = "Dct. B.I " + IVApais.ToString + " " + Format(0, "00.00")
        Label195.Text = "Dct. Exento "

        lblfact1.Text = ""
        lblfecha1.Text = ""
        lblprov1.Text = ""
        tl1.Text = ""
        pb1.Value = 0
        ' The pickers take the text of Main.LblFecaja, which is implicitly converted to Date; text
        ' that doesn't parse as a date in the current culture throws here.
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

        ' InicioReporte must fill cmbmoving before its Text is set to "MES ACTUAL", which is then
        ' passed with date1 and date2 to CargarCompras.
        InicioReporte()
        date1.Value = Main.LblFecaja.Text
        date2.Value = Main.LblFecaja.Text
        cmbcriterio.Items.Clear()
        cmbcriterio.Items.Add("Aplicada al Inventario")
        cmbcriterio.Items.Add("Aplicada parcialmente")
        cmbcriterio.Items.Add("Sin Aplicar al Inventario")
        cmbcriterio.Items.Add("Todas las compras")
        cmbcriterio.Text = "Todas las compras"
        ' 3 is the zero-based index of "Todas las compras" in cmbcriterio, and Val(lbl26.Text) is
        ' what CargarCompras receives here and in Button7_Click.
        lbl26.Text = 3
        cmbmoving.Text = "MES ACTUAL"
        CargarCompras(date1.Value, date2.Value, cmbmoving.Text, Val(lbl26.Text), False)
        txtlote.Text = ""
        datelote.Value = Main.LblFecaja.Text
        lblpreciolote.Text = 0
        lbltalla.Text = 0
        lblcolor.Text = 0
        LockProdts(True)
        CalcularVmonedas()
        ToolStripLabel4.Text = "Total Medios de Pago " + Mone.ToString
        LimpiarOrdenesdeCompraPrev()

        PreparaTipoDoc()
        PreparaAmbito()
        PreparaCondicion()

        Functionpaneloc(0, False)

        Me.Location = New Point(4, 6)

        ' Val of an empty or non-numeric Tag is 0, so the form opens with no purchase. The Tag is
        ' cleared only when MontarCompraVisual returns True, so after a failure the number stays
        ' in the Tag.
        If Val(Me.Tag) <> 0 Then
            Dim Cuento = Val(Me.Tag)
            If MontarCompraVisual(Cuento) Then
                Me.Tag = ""
            End If
        End If

    End Sub
#End Region

#Region "Divisor de Moneda para presentación"

    ''' <summary>
    ''' 1 picks Monex1 and 2 picks Monex2. Every other value, including 0 and negatives, falls back
    ''' to Mone; for example, Devlacostos(2) returns "en Moneda " followed by Monex2.
    ''' </summary>
    Public Function Devlacostos(ilo As Integer) As String
        If ilo = 1 Then
            Return "en Moneda " + Monex1.ToString
        ElseIf ilo = 2 Then
            Return "en Moneda " + Monex2.ToString
        Else
            Return "en Moneda " + Mone.ToString
        End If
    End Function
#End Region

#Region "Barra Seleccionadora de Elementos"
    ''' <summary>
    ''' The list is cleared before it is filled, so calling this again doesn't add the nine periods
    ''' twice. Seleccionar then refreshes the caption.
    ''' </summary>
    Friend Sub InicioReporte()
        cmbmoving.Items.Clear()
        cmbmoving.Items.Add("HOY")
        cmbmoving.Items.Add("AYER")
        cmbmoving.Items.Add("EL DIA")
        cmbmoving.Items.Add("MES ACTUAL")
        cmbmoving.Items.Add("MES ANTERIOR")
        cmbmoving.Items.Add("MES")
        cmbmoving.Items.Add("AÑO ACTUAL")
        cmbmoving.Items.Add("AÑO ANTERIOR")
        cmbmoving.Items.Add("POR RANGO")
        Seleccionar()
    End Sub

    ''' <summary>
    ''' Every key but Enter becomes Chr(0), so the text can only change by picking an item, which
    ''' keeps it equal to one of the names compared in the handlers below.
    ''' </summary>
    Private Sub Cmbmoving_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cmbmoving.KeyPress
        Select Case e.KeyChar
            Case Chr(13)
                Exit Sub
        End Select
        e.KeyChar = Chr(0)
    End Sub

    ''' <summary>
    ''' Both pickers are disabled first and re-enabled only for "EL DIA" and "MES" (date1) and for
    ''' "POR RANGO" (both), so the user edits dates only in those modes.
    ''' </summary>
    Private Sub Cmbmoving_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbmoving.SelectedIndexChanged

        date1.Enabled = False : date2.Enabled = False
        Dim fech As Date, fechFin As Date
        If cmbmoving.Text = "AYER" Then
            ' The DateAdd result is turned into a string and implicitly back into a Date, so this
            ' round trip depends on the current culture's date format.
            fech = DateAdd(DateInterval.Day, -1, CDate(Main.LblFecaja.Text)).ToString
            fechFin = fech
        ElseIf cmbmoving.Text = "EL DIA" Then
            fech = CDate(Main.LblFecaja.Text)
            fechFin = CDate(Main.LblFecaja.Text)
            date1.Enabled = True : date1.Focus()
        ElseIf cmbmoving.Text = "MES ACTUAL" Then
            fech = Inicio_del_Mes(Main.LblFecaja.Text)
            Dim fech2 As Date = CDate(Main.LblFecaja.Text)
            ' DateSerial rebuilds the cash date from its year, month and day, so the end date
            ' carries no time part.
            fechFin = DateSerial(fech2.Year, fech2.Month, fech2.Day)
        ElseIf cmbmoving.Text = "MES ANTERIOR" Then
            fech = DateAdd(DateInterval.Month, -1, CDate(Main.LblFecaja.Text)).ToString
            fech = Inicio_del_Mes(fech)
            fechFin = Fin_del_Mes(fech)
        ElseIf cmbmoving.Text = "MES" Then
            ' "MES" starts from date1's current value, not the cash date. For example, if date1 is
            ' in May, both Inicio_del_Mes and Fin_del_Mes work from a May date.
            fech = Inicio_del_Mes(date1.Value)
            fechFin = Fin_del_Mes(fech)
            date1.Enabled = True : date1.Focus()
        ElseIf cmbmoving.Text = "AÑO ACTUAL" Then
            fech = Inicio_del_Año(Main.LblFecaja.Text)
            Dim fech2 As Date = CDate(Main.LblFecaja.Text)
            fechFin = DateSerial(fech2.Year, fech2.Month, fech2.Day)
        ElseIf cmbmoving.Text = "AÑO ANTERIOR" Then
            fech = DateAdd(DateInterval.Year, -1, CDate(Main.LblFecaja.Text)).ToString
            fech = Inicio_del_Año(fech)
            fechFin = Fin_del_Año(fech)
        ElseIf cmbmoving.Text = "POR RANGO" Then
            fech = CDate(Main.LblFecaja.Text)
            fechFin = CDate(Main.LblFecaja.Text)
            date1.Enabled = True : date2.Enabled = True : date1.Focus()
        Else
            fech = CDate(Main.LblFecaja.Text)
            fechFin = CDate(Main.LblFecaja.Text)
        End If
        ' Setting the pickers raises their ValueChanged handlers only when a value actually
        ' changes. The explicit Seleccionar call afterwards keeps the caption current when neither
        ' date moved.
        date1.Value = fech
        date2.Value = fechFin
        Seleccionar()
    End Sub

    ''' <summary>
    ''' When Chispa is True the caption has no "Informe de Compras" prefix. The result goes to
    ''' lblopcione.Text and to cmbmoving.Tag. For "EL DIA" and "MES" it also sets date2, which
    ''' re-enters Seleccionar through Date2_ValueChanged once; the second pass assigns the same
    ''' value, so the recursion stops. For "MES" with date1 in May, FEC becomes " Del Mes " &amp;
    ''' Dev_Mes(5) &amp; " - " &amp; the year.
    ''' </summary>
    Private Sub Seleccionar(Optional ByVal Chispa As Boolean = False)
        Dim fech As Date = date1.Value
        Dim FEC As String = ""
        If Chispa = False Then lblopcione.Tag = "Informe de Compras" Else lblopcione.Tag = ""
        If cmbmoving.Text = "HOY" Then
            FEC = " De " + cmbmoving.Text + " (" + date1.Value + ")"
        ElseIf cmbmoving.Text = "AYER" Then
            FEC = " De " + cmbmoving.Text + " (" + date1.Value + ")"
        ElseIf cmbmoving.Text = "EL DIA" Then
            FEC = " De " + cmbmoving.Text + " (" + date1.Value + ")"
            date2.Value = date1.Value
        ElseIf cmbmoving.Text = "MES ACTUAL" Then
            FEC = " Del Mes " + Dev_Mes(Val(fech.Month)) + " - " & fech.Year
        ElseIf cmbmoving.Text = "MES ANTERIOR" Then
            FEC = " Del Mes " + Dev_Mes(Val(fech.Month)) + " - " & fech.Year
        ElseIf cmbmoving.Text = "MES" Then
            FEC = " Del Mes " + Dev_Mes(Val(fech.Month)) + " - " & fech.Year
            date2.Value = Fin_del_Mes(date1.Value)
        ElseIf cmbmoving.Text = "AÑO ACTUAL" Then
            FEC = " Del Año " & fech.Year
        ElseIf cmbmoving.Text = "AÑO ANTERIOR" Then
            FEC = " Del Año " & fech.Year
        ElseIf cmbmoving.Text = "POR RANGO" Then
            FEC = " Por Rango Desde (" + date1.Value + ") Hasta (" + date2.Value + ")"
        End If
        ' The Tag is an Object joined with &, so an empty Tag (Chispa True) leaves only the period
        ' text.
        lblopcione.Text = lblopcione.Tag & FEC
        cmbmoving.Tag = FEC
    End Sub

    ''' <summary>
    ''' Enter moves focus from date1 to date2 only when date2 is enabled ("POR RANGO"). From date2,
    ''' Enter moves on to cmbcriterio.
    ''' </summary>
    Private Sub Date1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles date1.KeyPress
        If e.KeyChar = Chr(13) Then
            If date2.Enabled Then date2.Focus()
        End If
    End Sub

    Private Sub Date2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles date2.KeyPress
        If e.KeyChar = Chr(13) Then cmbcriterio.Focus()
    End Sub

    Private Sub Date2_ValueChanged(sender As Object, e As EventArgs) Handles date2.ValueChanged
        Seleccionar()
    End Sub

    Private Sub Date1_ValueChanged(sender As Object, e As EventArgs) Handles date1.ValueChanged
        Seleccionar()
    End Sub

#End Region


#Region "Accion de Eventos de Filtros"

    ''' <summary>
    ''' This item turns filtering off by disabling TxtFiltro, but leaves any text already typed in
    ''' it.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        TxtFiltro.Enabled = False
        LbFiltro.Text = "Sin Filtrar"
    End Sub

    Private Sub ToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem2.Click
        TxtFiltro.Enabled = True
        LbFiltro.Text = "Por proveedor"
        TxtFiltro.Focus()
    End Sub

    Private Sub ToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem3.Click
        TxtFiltro.Enabled = True
        LbFiltro.Text = "Por Documento"
        TxtFiltro.Focus()
    End Sub

    ''' <summary>
    ''' Despite the item's name, it sets the "Por Control" mode.
    ''' </summary>
    Private Sub MostrarSoloProductosComprometidosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MostrarSoloProductosComprometidosToolStripMenuItem.Click
        TxtFiltro.Enabled = True
        LbFiltro.Text = "Por Control"
        TxtFiltro.Focus()
    End Sub

    Private Sub ToolStripMenuItem6_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem6.Click
        TxtFiltro.Enabled = True
        LbFiltro.Text = "Por Referencia"
        TxtFiltro.Focus()
    End Sub

    ''' <summary>
    ''' Despite the item's name, it sets the "Por Duplicidad" mode.
    ''' </summary>
    Private Sub MostrarSoloProductosPorVencerseOVencidosToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MostrarSoloProductosPorVencerseOVencidosToolStripMenuItem.Click
        TxtFiltro.Enabled = True
        LbFiltro.Text = "Por Duplicidad"
        TxtFiltro.Focus()
    End Sub

    ''' <summary>
    ''' Nothing reloads while tlsalvar is enabled. Any LbFiltro caption other than "No Filtrar" or
    ''' "Sin Filtrar" requires text in TxtFiltro first.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click

        If tlsalvar.Enabled Then Exit Sub
        If LbFiltro.Text <> "No Filtrar" And LbFiltro.Text <> "Sin Filtrar" And TxtFiltro.Text = "" Then
            MsgBox("¡Debe definir el Detalle del filtro, considerando que esta filtrando " + LbFiltro.Text + "!", MsgBoxStyle.Exclamation, "Falta definir el filtro")
            TxtFiltro.Focus()
            Exit Sub
        End If

        ' The same arguments as at load time are used, so the current period, dates and the lbl26
        ' value decide which purchases are listed.
        CargarCompras(date1.Value, date2.Value, cmbmoving.Text, Val(lbl26.Text), False)

    End Sub

#End Region

End Class
