' Form for choosing historical reports that works on two levels in the LvReportes list.
' AMainReportes_List shows six report categories, and AReportes_List swaps in the reports of one
' category. lbldondel.Tag records the current level, with 0 for the category list and 1–6 for a
' category. PrepararEntorno must run before the form loads for its dates and range to survive
' Reportes_Load.
Partial Public Class Reportes
    Inherits System.Windows.Forms.Form

    Private Sub SalirToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Close()
        MyBase.Dispose()
    End Sub
    ''' <summary>
    ''' A nonzero nanswer stored in DondeRespondo stops Reportes_Load from resetting these values.
    ''' Both dates pass through CDate, so a date string it cannot parse throws. Tag 1 selects the
    ''' Productos category.
    ''' </summary>
    Friend Sub PrepararEntorno(ByVal nanswer As Byte, ByVal fecha1 As String, ByVal fecha2 As String, ByVal nrango As String)
        DondeRespondo = nanswer
        CargarParametros()
        date1.Value = CDate(fecha1)
        date2.Value = CDate(fecha2)
        cmbramgo.Text = nrango
        lbldondel.Tag = 1
        lbldondel.Text = "Productos"
    End Sub
    Public Sub CargarParametros()
        cmbramgo.Items.Clear()
        cmbramgo.Items.Add("Día")
        cmbramgo.Items.Add("Mes")
        cmbramgo.Items.Add("Rango")
    End Sub

    Private Sub Reportes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lbltitulo.Text = "Selección de Reportes Historicos"
        LvReportes.Items.Clear()
        LvReportes.GridLines = True
        LvReportes.View = View.Tile
        ' Zero means no caller supplied values, so both dates default to the date shown in
        ' Main.LblFecaja and the range defaults to "Día".
        If DondeRespondo = 0 Then
            Call CargarParametros()
            date1.Value = CDate(Main.LblFecaja.Text)
            date2.Value = CDate(Main.LblFecaja.Text)
            cmbramgo.Text = "Día"
            lbldondel.Text = ""
            lbldondel.Tag = 0
        End If
        Call SiSeleccionar()
        Me.Location = New Point(4, 6) 'reporte
    End Sub
    ''' <summary>
    ''' Tag 0 marks the top level, and tlrestar is disabled here while AReportes_List enables it.
    ''' </summary>
    Friend Sub AMainReportes_List()
        lbltitulo.Text = "Ningún Reporte Seleccionado"
        lbldetalla.Text = ""
        lblprivilegio.Text = 0
        lblloubica.Text = 0
        lbldondel.Tag = 0
        tlrestar.Enabled = False
        ' Clear also removes the columns, so one full-width column is added again on every call.
        LvReportes.Clear()
        LvReportes.Items.Clear()
        LvReportes.Columns.Add("Reportes Principales", LvReportes.Width, System.Windows.Forms.HorizontalAlignment.Left)
        ' i must follow each Add, because SubItems are reached through Items(i) right after the
        ' matching item is added.
        Dim i As Integer = 0
        LvReportes.Items.Add("Productos", 3) 'productos
        ' After the name, each item holds its category code, a description and 0. The codes 1–6
        ' are the worepor values that AReportes_List dispatches on; for example, "Gerencial"
        ' carries 5.
        LvReportes.Items(i).SubItems.Add(1)
        LvReportes.Items(i).SubItems.Add("Muestra todos los reportes referente a productos")
        LvReportes.Items(i).SubItems.Add(0)
        i += 1
        LvReportes.Items.Add("Servicios", 6) ' servicios
        LvReportes.Items(i).SubItems.Add(2)
        LvReportes.Items(i).SubItems.Add("Muestra todos los reportes referente a servicios")
        LvReportes.Items(i).SubItems.Add(0)
        i += 1
        LvReportes.Items.Add("Libros", 0)
        LvReportes.Items(i).SubItems.Add(3)
        LvReportes.Items(i).SubItems.Add("Muestra todos los reportes referente a libros legales")
        LvReportes.Items(i).SubItems.Add(0)
        i += 1
        LvReportes.Items.Add("Seguridad", 4) ' seguridad
        LvReportes.Items(i).SubItems.Add(4)
        LvReportes.Items(i).SubItems.Add("Muestra todos los reportes referente a Seguridad")
        LvReportes.Items(i).SubItems.Add(0)
        i += 1
        LvReportes.Items.Add("Gerencial", 7) ' gerencial
        LvReportes.Items(i).SubItems.Add(5)
        LvReportes.Items(i).SubItems.Add("Muestra todos los reportes gerenciales")
        LvReportes.Items(i).SubItems.Add(0)
        i += 1
        LvReportes.Items.Add("Pagos y Cobros", 1) 'pagos y cobros
        LvReportes.Items(i).SubItems.Add(6)
        LvReportes.Items(i).SubItems.Add("Muestra todos los reportes referente a movimientos de dinero")
        LvReportes.Items(i).SubItems.Add(0)
        i += 1
    End Sub

    ''' <summary>
    ''' sel_cmd goes unchanged to the category's Rep_ routine. A worepor outside 1–6 leaves the list
    ''' empty, keeps the old lbldondel.Text, and still stores the value in Tag.
    ''' </summary>
    Friend Sub AReportes_List(ByVal sel_cmd As String, ByVal worepor As Integer)
        tlrestar.Enabled = True
        lbltitulo.Text = "Ningún Reporte Seleccionado"
        lbldetalla.Text = ""
        lblprivilegio.Text = 0
        lblloubica.Text = 0

        LvReportes.Clear()
        LvReportes.Items.Clear()
        LvReportes.Columns.Add("Reportes Disponibles", LvReportes.Width, System.Windows.Forms.HorizontalAlignment.Left)

        ' Tag is set before the dispatch, so it holds the category code while the Rep_ routine
        ' fills the list.
        lbldondel.Tag = worepor

        If worepor = 1 Then
            lbldondel.Text = "Productos"
            Call Rep_Productos(sel_cmd)
        ElseIf worepor = 2 Then
            lbldondel.Text = "Servicios"
            Call Rep_Servicios(sel_cmd)
        ElseIf worepor = 3 Then
            lbldondel.Text = "Libros"
            Call Rep_Libros(sel_cmd)
        ElseIf worepor = 4 Then
            lbldondel.Text = "Seguridad"
            Call Rep_Seguridad(sel_cmd)
        ElseIf worepor = 5 Then
            lbldondel.Text = "Gerencial"
            Call Rep_Gerencial(sel_cmd)
        ElseIf worepor = 6 Then
            lbldondel.Text = "Pagos y Cobros"
            Call Rep_PagosyCobros(sel_cmd)
        End If
    End Sub

End Class
