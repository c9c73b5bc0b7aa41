' Builds the catalogue of product reports shown in the LvReportes list view and keeps the date
' controls in step with the chosen period. SiSeleccionar reads the period chosen in cmbramgo and
' sets date1, date2 and the lblinformate caption. It then rebuilds the list through
' AMainReportes_List or AReportes_List, depending on lbldondel. Rep_Productos takes the same
' period text and appends one fixed row per report, each holding a title, an integer report id, a
' description and a "1" flag, all with image index 3. It also sets the shared flag Istodaymismo by
' comparing date1 with the date held in Main.LblFecaja.
Partial Public Class Reportes
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs after the period choice changes; the caption, both date pickers and the report list are
    ''' refreshed together so all three describe the same period.
    ''' </summary>
    Private Sub SiSeleccionar()
        ' f keeps the date as picked before any reassignment below, so the month caption and both
        ' month bounds are computed from that one original date even after date1.Value is
        ' replaced.
        Dim f As Date = date1.Value
        ' date2 is locked by default and only the "Rango" branch unlocks it, so for "Mes" and
        ' every other choice the user cannot edit the end date.
        date2.Enabled = False
        If cmbramgo.Text = "Mes" Then
            ' Val(f.Month) gives a number from 1 to 12 for Dev_Mes; for month 3 the caption
            ' becomes "Del Mes " followed by Dev_Mes(3), a dash and the year of f.
            lblinformate.Text = "Del Mes " & Dev_Mes(Val(f.Month)) & " - " & f.Year
            ' Both pickers are reset from f, not from date1.Value, so Fin_del_Mes still receives
            ' the originally picked date although date1 has just been changed.
            date1.Value = Inicio_del_Mes(f)
            date2.Value = Fin_del_Mes(f)
        ElseIf cmbramgo.Text = "Rango" Then
            ' The caption uses the current picker values, turned into text by the default
            ' Date-to-String conversion of &, so its date format follows the machine's culture
            ' settings.
            lblinformate.Text = "Por Rango Desde (" & date1.Value & ") Hasta (" & date2.Value & ")"
            ' Only in range mode can the user change the end of the period.
            date2.Enabled = True
        Else
            ' Any other choice, such as a daily one, puts the combo text itself into the caption
            ' with date1 alone; date2 stays disabled and keeps its previous value.
            lblinformate.Text = "Del " & cmbramgo.Text & " (" & date1.Value & ")"
        End If

        ' Focus returns to the start date so the user can adjust it right after choosing the
        ' period.
        date1.Focus()

        ' An empty lbldondel caption selects the main list; otherwise the list for a specific
        ' group is built from the period text and the number stored in the label's Tag.
        If lbldondel.Text = "" Then
            AMainReportes_List()
        Else
            ' Val turns the Tag into a number; a Tag whose text does not start with digits gives
            ' 0.
            AReportes_List(cmbramgo.Text, Val(lbldondel.Tag))
        End If
    End Sub

    ''' <summary>
    ''' Appends the product reports for the period named by sel_cmd: "Mes" gives the monthly set,
    ''' "Rango" the range set, and any other text the daily set. Each row is created by adding an
    ''' item and then filling Items(p), so the list must be empty on entry; with rows already
    ''' present, Items(p) would address an earlier row and the sub-items would land there.
    ''' </summary>
    Public Sub Rep_Productos(ByVal sel_cmd As String)
        Dim p As Integer = 0, f As Date, h As Date
        ' Reset on every call; only the "Mes" and daily branches can set it to True, so after a
        ' "Rango" call it stays False.
        Istodaymismo = False
        f = date1.Value
        ' The Main form's LblFecaja text is converted implicitly to a Date; text that cannot be
        ' read as a date raises an InvalidCastException before any row is added.
        h = Main.LblFecaja.Text
        ' Image index 3 of the list view's image list is used for every product row in all three
        ' sets.
        Dim ICONOS As Short : ICONOS = 3

        If sel_cmd = "Mes" Then
            ' True when date1 falls in the same month and year as h, whatever the day: month 3
            ' against h in month 3 of the same year gives True, month 3 against month 4 gives
            ' False.
            If f.Month = h.Month And f.Year = h.Year Then Istodaymismo = True
            Me.Text = "Reportes Mensuales"
            ' Column 0 holds the title, and the three sub-items added next are the report id, the
            ' description and the "1" system flag; code that reads a row by sub-item index depends
            ' on this order.
            LvReportes.Items.Add("Productos (Entradas, Salidas y Ajustes)", ICONOS)
            LvReportes.Items(p).SubItems.Add(1)
            LvReportes.Items(p).SubItems.Add("Reporte de Movimiento de Inventario Especificando detalle de Inventarios desde el Inicio al Fin del mes")
            ' The flag is the text "1" on every row this method adds, so every product report
            ' listed here is marked as a system report.
            LvReportes.Items(p).SubItems.Add("1")

            ' Each later row advances p before adding, so p always equals the index of the row
            ' just added: 0 for the first, 1 for the second, and so on.
            p += 1 : LvReportes.Items.Add("Productos Compuestos (Entradas, Salidas y Ajustes)", ICONOS)
            ' Id 14 separates the composite-only movement report from id 1 above, although both
            ' rows share the same icon and flag.
            LvReportes.Items(p).SubItems.Add(14)
            LvReportes.Items(p).SubItems.Add("Reporte de Movimiento de Inventario (Solo Productos Compuestos) Especificando detalle de Inventarios desde el Inicio al Fin del mes")
            LvReportes.Items(p).SubItems.Add("1")

            p += 1 : LvReportes.Items.Add("Productos involucrados en Producciones", ICONOS)
            LvReportes.Items(p).SubItems.Add(61)
            LvReportes.Items(p).SubItems.Add("Reporte de Movimiento de productos de Inventarios involucrados en procesos de producciones")
            LvReportes.Items(p).SubItems.Add("1")

            p += 1 : LvReportes.Items.Add("Productos Creados Nuevos", ICONOS)
            LvReportes.Items(p).SubItems.Add(36)
            LvReportes.Items(p).SubItems.Add("Reporte de Productos de Inventario que se Crearon en el periodo")
            LvReportes.Items(p).SubItems.Add("1")

            p += 1 : LvReportes.Items.Add("Productos Vendidos resumidos por Departamentos", ICONOS)
            ' Ids 16 and 113 keep the same title in all three period sets, while other titles get
            ' different ids per set: the conventional departments report is 109 here and 110 in
            ' the daily set.
            LvReportes.Items(p).SubItems.Add(16)
            LvReportes.Items(p).SubItems.Add("Muestra los Totales y Cantidades Agrupadas por los Departamentos")
            LvReportes.Items(p).SubItems.Add("1")

            p += 1 : LvReportes.Items.Add("Productos Vendidos por Departamentos Convencional", ICONOS)
            LvReportes.Items(p).SubItems.Add(109)
            LvReportes.Items(p).SubItems.Add("Muestra los productos vendidos por los distintos Departamentos organizado de manera convencional")
            LvReportes.Items(p).SubItems.Add("1")

            p += 1 : LvReportes.Items.Add("Productos Vendidos por Sub Departamentos", ICONOS)
            ' From here to the "No vendidos" row the ids are passed as strings ("17" to "32"); the
            ' sub-item text ends up the same as for an Integer id.
            LvReportes.Items(p).SubItems.Add("17")
            LvReportes.Items(p).SubItems.Add("Muestra los Totales y Cantidades Agrupadas por los Sub Departamentos")
            LvReportes.Items(p).SubItems.Add("1")

            p += 1 : LvReportes.Items.Add("Productos Vendidos por Proveedores", ICONOS)
            LvReportes.Items(p).SubItems.Add("18")
            LvReportes.Items(p).SubItems.Add("Muestra los Totales y Cantidades Agrupadas por Proveedores")
            LvReportes.Items(p).SubItems.Add("1")

            p += 1 : LvReportes.Items.Add("Productos Vendidos por Marcas", ICONOS)
            LvReportes.Items(p).SubItems.Add("19")
            LvReportes.Items(p).SubItems.Add("Muestra los Totales y Cantidades Agrupadas por Marcas")
            LvReportes.Items(p).SubItems.Add("1")

            p += 1 : LvReportes.Items.Add("Productos mas Vendidos", ICONOS)
            LvReportes.Items(p).SubItems.Add("23")
            LvReportes.Items(p).SubItems.Add("Muestra un Reporte con los Productos vendidos en mayor cantidad organizados de mayor a menor")
            LvReportes.Items(p).SubItems.Add("1")

            p += 1 : LvReportes.Items.Add("Productos No vendidos", ICONOS)
            LvReportes.Items(p).SubItems.Add("32")
            LvReportes.Items(p).SubItems.Add("Muestra un Reporte con los Productos No vendidos en mayor cantidad organizados de mayor a menor")
            LvReportes.Items(p).SubItems.Add("1")

            p += 1 : LvReportes.Items.Add("Productos con Modificaciones", ICONOS)
            LvReportes.Items(p).SubItems.Add(37)
            LvReportes.Items(p).SubItems.Add("Reporte de Productos de Inventario que muestran modificaciones en sus Datos")
            LvReportes.Items(p).SubItems.Add("1")

            p += 1 : LvReportes.Items.Add("Productos con Ingreso de Existencias", ICONOS)
            LvReportes.Items(p).SubItems.Add(38)
            LvReportes.Items(p).SubItems.Add("Reporte de Productos de Inventario que muestran Ingreso o aumento de existencias")
            LvReportes.Items(p).SubItems.Add("1")

            p += 1 : LvReportes.Items.Add("Productos con Salidas de Existencias", ICONOS)
            LvReportes.Items(p).SubItems.Add(39)
            LvReportes.Items(p).SubItems.Add("Reporte de Productos de Inventario que muestran Ajustes o Egreso de existencias")
            LvReportes.Items(p).SubItems.Add("1")

            p += 1 : LvReportes.Items.Add("Productos Removidos o Devueltos desde Ventas/Pedidos", ICONOS)
            LvReportes.Items(p).SubItems.Add(20)
            LvReportes.Items(p).SubItems.Add("Muestra el listado de productos y Servicios Removidos o Devueltos desde la ventana de Ventas/Pedidos (Que No se Facturaron)")
            LvReportes.Items(p).SubItems.Add("1")

            ' Last monthly row, leaving p at 15, so the monthly set holds sixteen rows.
            p += 1 : LvReportes.Items.Add("Producto Especifico con su movimiento de Venta", ICONOS)
            LvReportes.Items(p).SubItems.Add(113)
            LvReportes.Items(p).SubItems.Add("Muestra el movimiento por ventas de un producto especifico en el periodo determinado")
            LvReportes.Items(p).SubItems.Add("1")
        ElseIf sel_cmd = "Rango" Then
            ' No date comparison is made in this branch, so Istodaymismo keeps the False set at
            ' the start.
            Me.Text = "Reportes por Rango"

            ' p is already 0 at this point; the assignment only restates that the range rows start
            ' at index 0.
            p = 0
            LvReportes.Items.Add("Productos Vendidos (exhaustivo) todos los documentos", ICONOS)
            LvReportes.Items(p).SubItems.Add(33)
            LvReportes.Items(p).SubItems.Add("Prepara una lista de productos (de Inventario) vendidos y los agrupa por cantidades en un rango específico (Revisando uno a uno los Documentos)")
            LvReportes.Items(p).SubItems.Add("1")

            p += 1 : LvReportes.Items.Add("Productos Vendidos (exhaustivo) solo en Facturas", ICONOS)
            LvReportes.Items(p).SubItems.Add(88)
            LvReportes.Items(p).SubItems.Add("Prepara una lista de productos (de Inventario) vendidos y los agrupa por cantidades en un rango específico (Revisando uno a uno los Documentos) diferenciado por el tipo de documento")
            LvReportes.Items(p).SubItems.Add("1")

            p += 1 : LvReportes.Items.Add("Productos Vendidos (exhaustivo) solo en Notas de entrega", ICONOS)
            LvReportes.Items(p).SubItems.Add(89)
            LvReportes.Items(p).SubItems.Add("Prepara una lista de productos (de Inventario) vendidos y los agrupa por cantidades en un rango específico (Revisando uno a uno los Documentos) diferenciado por el tipo de documento")
            LvReportes.Items(p).SubItems.Add("1")

            p += 1 : LvReportes.Items.Add("Productos Vendidos resumidos por Departamentos", ICONOS)
            ' Same id 16, title and description as the departments summary in the monthly set.
            LvReportes.Items(p).SubItems.Add(16)
            LvReportes.Items(p).SubItems.Add("Muestra los Totales y Cantidades Agrupadas por los Departamentos")
            LvReportes.Items(p).SubItems.Add("1")

            p += 1 : LvReportes.Items.Add("Productos Vendidos con Diferentes Precios (todos los documentos)", ICONOS)
            LvReportes.Items(p).SubItems.Add(35)
            LvReportes.Items(p).SubItems.Add("Prepara una lista de productos (de Inventario) vendidos y los agrupa por cantidades y diferentes precios en un rango específico (Revisando uno a uno los Documentos)")
            LvReportes.Items(p).SubItems.Add("1")

            p += 1 : LvReportes.Items.Add("Productos Vendidos por Clasificación (todos los documentos)", ICONOS)
            LvReportes.Items(p).SubItems.Add(55)
            LvReportes.Items(p).SubItems.Add("Prepara una lista de productos (de Inventario) vendidos y los agrupa por el Código de Clasificación)")
            LvReportes.Items(p).SubItems.Add("1")

            p += 1 : LvReportes.Items.Add("Productos Vendidos a Cliente Específico (todos los documentos)", ICONOS)
            LvReportes.Items(p).SubItems.Add(82)
            LvReportes.Items(p).SubItems.Add("Prepara una lista de productos (de Inventario) vendidos y los agrupa por cantidades en un rango específico y lo vincula a un cliente determinado")
            LvReportes.Items(p).SubItems.Add("1")

            p += 1 : LvReportes.Items.Add("Productos Vendidos por un vendedor Específico (todos los documentos)", ICONOS)
            LvReportes.Items(p).SubItems.Add(99)
            LvReportes.Items(p).SubItems.Add("Prepara una lista de productos (de Inventario) vendidos y los agrupa por cantidades en un rango específico viculados a un vendedor determinado")
            LvReportes.Items(p).SubItems.Add("1")

            ' Id 111; the count of 20 exists only in the title and description text, and the row
            ' stores no limit value.
            p += 1 : LvReportes.Items.Add("Los 20 Productos mas Vendidos", ICONOS)
            LvReportes.Items(p).SubItems.Add(111)
            LvReportes.Items(p).SubItems.Add("Muestra un Reporte con los 20 Productos mas vendidos organizados en tres esquemas")
            LvReportes.Items(p).SubItems.Add("1")

            p += 1 : LvReportes.Items.Add("Saldos totales de movimiento de inventario diario", ICONOS)
            LvReportes.Items(p).SubItems.Add(107)
            LvReportes.Items(p).SubItems.Add("Reporte de Totales de saldo por Movimiento de Inventario")
            LvReportes.Items(p).SubItems.Add("1")

            p += 1 : LvReportes.Items.Add("Producto Especifico con su movimiento de Venta", ICONOS)
            LvReportes.Items(p).SubItems.Add(113)
            LvReportes.Items(p).SubItems.Add("Muestra el movimiento por ventas de un producto especifico en el periodo determinado")
            LvReportes.Items(p).SubItems.Add("1")

            ' Last range row at index 11, so the range set holds twelve rows.
            p += 1 : LvReportes.Items.Add("Productos Vendidos por determinación para estadística", ICONOS)
            ' Id 120 appears again in the daily set with a different title and description, so
            ' across period sets the id alone does not tell these two reports apart.
            LvReportes.Items(p).SubItems.Add(120)
            LvReportes.Items(p).SubItems.Add("Prepara una lista de productos (de Inventario) vendidos a fin de procesar calculos estadísticos")
            LvReportes.Items(p).SubItems.Add("1")
        Else

            ' The daily set needs day, month and year to match h; with date1 one day before h in
            ' the same month, Istodaymismo stays False.
            If f.Day = h.Day And f.Month = h.Month And f.Year = h.Year Then Istodaymismo = True
            Me.Text = "Reportes diarios"
            LvReportes.Items.Add("Productos Vendidos (Todos)", ICONOS)                   '====== (0) TIPO DE REPORTE
            LvReportes.Items(p).SubItems.Add(2)             '====== (1) ID ENTERO
            LvReportes.Items(p).SubItems.Add("Muestra el listado de los productos (Todos) vendidos y agrupados por cantidad") '====== (2) DESCRIPCION
            LvReportes.Items(p).SubItems.Add("1")           '====== (3) SI=1 NO=0 ES DEL SISTEMA

            p += 1 : LvReportes.Items.Add("Productos Vendidos (Solo Productos)", ICONOS)         '====== (0) TIPO DE REPORTE
            LvReportes.Items(p).SubItems.Add(45)            '====== (1) ID ENTERO
            LvReportes.Items(p).SubItems.Add("Muestra el listado de los productos del Tipo (Productos) vendidos y agrupados por cantidad") '====== (2) DESCRIPCION
            LvReportes.Items(p).SubItems.Add("1")           '====== (3) SI=1 NO=0 ES DEL SISTEMA

            p += 1 : LvReportes.Items.Add("Productos Vendidos (Solo Compuestos)", ICONOS)            '====== (0) TIPO DE REPORTE
            LvReportes.Items(p).SubItems.Add(46)            '====== (1) ID ENTERO
            LvReportes.Items(p).SubItems.Add("Muestra el listado de los productos del Tipo (Compuestos) vendidos y agrupados por cantidad")  '====== (2) DESCRIPCION
            LvReportes.Items(p).SubItems.Add("1")           '====== (3) SI=1 NO=0 ES DEL SISTEMA

            p += 1 : LvReportes.Items.Add("Productos Vendidos (Solo Materia Prima)", ICONOS)            '====== (0) TIPO DE REPORTE
            LvReportes.Items(p).SubItems.Add(47)            '====== (1) ID ENTERO
            LvReportes.Items(p).SubItems.Add("Muestra el listado de los productos del Tipo (Materia Prima) vendidos y agrupados por cantidad")  '====== (2) DESCRIPCION
            LvReportes.Items(p).SubItems.Add("1")           '====== (3) SI=1 NO=0 ES DEL SISTEMA

            p += 1 : LvReportes.Items.Add("Productos Vendidos resumidos por Departamentos", ICONOS)               '====== (0) TIPO DE REPORTE
            ' Id 16 is the same departments summary id used in the monthly and range sets.
            LvReportes.Items(p).SubItems.Add(16)           '====== (1) ID ENTERO
            LvReportes.Items(p).SubItems.Add("Muestra los Totales y Cantidades Agrupadas por los Departamentos")                '====== (2) DESCRIPCION

            LvReportes.Items(p).SubItems.Add("1")          '====== (3) SI=1 NO=0 ES DEL SISTEMA
            p += 1 : LvReportes.Items.Add("Productos Vendidos por Departamentos Convencional", ICONOS)     '====== (0) TIPO DE REPORTE
            ' Daily id 110 differs from the monthly 109 for the same title, so the id column
            ' depends on the period set.
            LvReportes.Items(p).SubItems.Add(110)           '====== (1) ID ENTERO
            LvReportes.Items(p).SubItems.Add("Muestra los productos vendidos por los distintos Departamentos organizado de manera convencional")   '====== (2) DESCRIPCION
            LvReportes.Items(p).SubItems.Add("1")          '====== (3) SI=1 NO=0 ES DEL SISTEMA
            p += 1 : LvReportes.Items.Add("Productos Vendidos por Sub-Departamentos", ICONOS)               '====== (0) TIPO DE REPORTE
            ' The daily set uses 4, 5 and 6 for sub-departments, providers and brands, while the
            ' monthly set uses 17, 18 and 19 for the same titles.
            LvReportes.Items(p).SubItems.Add(4)             '====== (1) ID ENTERO
            LvReportes.Items(p).SubItems.Add("Muestra los Totales y Cantidades Agrupadas por los Sub Departamentos")           '====== (2) DESCRIPCION
            LvReportes.Items(p).SubItems.Add("1")           '====== (3) SI=1 NO=0 ES DEL SISTEMA
            p += 1 : LvReportes.Items.Add("Productos Vendidos por Proveedores", ICONOS)             '====== (0) TIPO DE REPORTE
            LvReportes.Items(p).SubItems.Add(5)             '====== (1) ID ENTERO
            LvReportes.Items(p).SubItems.Add("Muestra los Totales y Cantidades Agrupadas por Proveedores")                 '====== (2) DESCRIPCION
            LvReportes.Items(p).SubItems.Add("1")           '====== (3) SI=1 NO=0 ES DEL SISTEMA
            p += 1 : LvReportes.Items.Add("Productos Vendidos por Marcas", ICONOS)            '====== (0) TIPO DE REPORTE
            LvReportes.Items(p).SubItems.Add(6)             '====== (1) ID ENTERO
            LvReportes.Items(p).SubItems.Add("Muestra los Totales y Cantidades Agrupadas por Marcas")               '====== (2) DESCRIPCION
            LvReportes.Items(p).SubItems.Add("1")           '====== (3) SI=1 NO=0 ES DEL SISTEMA

            ' The daily "Productos mas Vendidos" uses id 60 where the monthly set uses 23; "No
            ' Vendidos" below is 65 here against 32 monthly.
            p += 1 : LvReportes.Items.Add("Productos mas Vendidos", ICONOS)                            '====== (0) TIPO DE REPORTE
            LvReportes.Items(p).SubItems.Add(60)            '====== (1) ID ENTERO
            LvReportes.Items(p).SubItems.Add("Muestra un Reporte con los Productos vendidos en mayor cantidad organizados de mayor a menor")                                '====== (2) DESCRIPCION
            LvReportes.Items(p).SubItems.Add("1")            '====== (3) SI=1 NO=0 ES DEL SISTEMA
            p += 1 : LvReportes.Items.Add("Productos No Vendidos", ICONOS)                            '====== (0) TIPO DE REPORTE
            LvReportes.Items(p).SubItems.Add(65)            '====== (1) ID ENTERO
            LvReportes.Items(p).SubItems.Add("Muestra un Reporte con los Productos No vendidos en mayor cantidad organizados de mayor a menor")                   '====== (2) DESCRIPCION
            LvReportes.Items(p).SubItems.Add("1")           '====== (3) SI=1 NO=0 ES DEL SISTEMA
            p += 1 : LvReportes.Items.Add("Productos Reingresados por Devoluciones", ICONOS)     '====== (0) TIPO DE REPORTE
            LvReportes.Items(p).SubItems.Add(11)            '====== (1) ID ENTERO
            LvReportes.Items(p).SubItems.Add("Muestra un Reporte con los productos que se devolvieron al Inventario cuando se realizó Una Devolucón (Nota de Credito o por Anulación de Documento)")        '====== (2) DESCRIPCION
            LvReportes.Items(p).SubItems.Add("1")           '====== (3) SI=1 NO=0 ES DEL SISTEMA
            p += 1 : LvReportes.Items.Add("Productos Creados Nuevos", ICONOS)          '====== (0) TIPO DE REPORTE
            LvReportes.Items(p).SubItems.Add(40)            '====== (1) ID ENTERO
            LvReportes.Items(p).SubItems.Add("Reporte de Productos de Inventario que se Crearon en el periodo")                     '====== (2) DESCRIPCION
            LvReportes.Items(p).SubItems.Add("1")           '====== (3) SI=1 NO=0 ES DEL SISTEMA
            p += 1 : LvReportes.Items.Add("Productos con Modificaciones", ICONOS)           '====== (0) TIPO DE REPORTE
            LvReportes.Items(p).SubItems.Add(41)            '====== (1) ID ENTERO
            LvReportes.Items(p).SubItems.Add("Reporte de Productos de Inventario que muestran modificaciones en sus Datos")               '====== (2) DESCRIPCION
            LvReportes.Items(p).SubItems.Add("1")           '====== (3) SI=1 NO=0 ES DEL SISTEMA
            p += 1 : LvReportes.Items.Add("Productos con Ingreso de Existencias", ICONOS)            '====== (0) TIPO DE REPORTE
            LvReportes.Items(p).SubItems.Add(42)            '====== (1) ID ENTERO
            LvReportes.Items(p).SubItems.Add("Reporte de Productos de Inventario que muestran Ingreso o aumento de existencias")            '====== (2) DESCRIPCION
            LvReportes.Items(p).SubItems.Add("1")           '====== (3) SI=1 NO=0 ES DEL SISTEMA
            p += 1 : LvReportes.Items.Add("Productos con Salidas de Existencias", ICONOS)  '====== (0) TIPO DE REPORTE
            LvReportes.Items(p).SubItems.Add(43)            '====== (1) ID ENTERO
            LvReportes.Items(p).SubItems.Add("Reporte de Productos de Inventario que muestran Ajustes o Egreso de existencias")       '====== (2) DESCRIPCION
            LvReportes.Items(p).SubItems.Add("1")           '====== (3) SI=1 NO=0 ES DEL SISTEMA
            p += 1 : LvReportes.Items.Add("Productos Removidos o Devueltos desde Ventas/Pedidos", ICONOS)  '====== (0) TIPO DE REPORTE
            LvReportes.Items(p).SubItems.Add(7)             '====== (1) ID ENTERO
            LvReportes.Items(p).SubItems.Add("Muestra el listado de productos y Servicios Removidos o Devueltos desde la ventana de Ventas/Pedidos (Que No se Facturaron)")       '====== (2) DESCRIPCION
            LvReportes.Items(p).SubItems.Add("1")           '====== (3) SI=1 NO=0 ES DEL SISTEMA
            ' Unlike the movement reports above, this row and the expiry, lot and size rows that
            ' follow are described as prepared for the current day only.
            p += 1 : LvReportes.Items.Add("Productos Agotados (Definidos por existencia minima)", ICONOS)   '====== (0) TIPO DE REPORTE
            LvReportes.Items(p).SubItems.Add(50)            '====== (1) ID ENTERO
            LvReportes.Items(p).SubItems.Add("Listado de todos los productos que alcanzaron la existencia minima definida, Reporte preparado al dia de hoy solamente.")                  '====== (2) DESCRIPCION
            LvReportes.Items(p).SubItems.Add("1")           '====== (3) SI=1 NO=0 ES DEL SISTEMA
            ' The three-month window exists only in the description text; the row stores no date
            ' or period value.
            p += 1 : LvReportes.Items.Add("Productos Vencidos o por Vencer", ICONOS)  '====== (0) TIPO DE REPORTE
            LvReportes.Items(p).SubItems.Add(52)            '====== (1) ID ENTERO
            LvReportes.Items(p).SubItems.Add("Listado de todos los productos Vencidos o por vencer en los proximos 3 meses, Reporte preparado al dia de hoy solamente.")                '====== (2) DESCRIPCION
            LvReportes.Items(p).SubItems.Add("1")           '====== (3) SI=1 NO=0 ES DEL SISTEMA
            p += 1 : LvReportes.Items.Add("Productos con determinación de Ganancia o Perdida", ICONOS)  '====== (0) TIPO DE REPORTE
            LvReportes.Items(p).SubItems.Add(96)            '====== (1) ID ENTERO
            LvReportes.Items(p).SubItems.Add("Listado de todos los productos detallando el margen de ganancia estructurado entre precio de costo y venta")                '====== (2) DESCRIPCION
            LvReportes.Items(p).SubItems.Add("1")           '====== (3) SI=1 NO=0 ES DEL SISTEMA
            ' Id 28 is the daily inventory report; its description ties it to the selected day
            ' rather than to a month.
            p += 1 : LvReportes.Items.Add("Inventario de Productos a la Fecha", ICONOS)                            '====== (0) TIPO DE REPORTE
            LvReportes.Items(p).SubItems.Add(28)            '====== (1) ID ENTERO
            LvReportes.Items(p).SubItems.Add("Reporte de Movimiento de Inventario Especificando detalle de Inventarios al dia seleccionado")                                '====== (2) DESCRIPCION
            LvReportes.Items(p).SubItems.Add("1")            '====== (3) SI=1 NO=0 ES DEL SISTEMA
            p += 1 : LvReportes.Items.Add("Lotes de Productos a la Fecha (Vencidos)", ICONOS)     '====== (0) TIPO DE REPORTE
            LvReportes.Items(p).SubItems.Add(48)            '====== (1) ID ENTERO
            LvReportes.Items(p).SubItems.Add("Reporte de los Lotes de productos vencidos o por vencer en los proximos 3 meses, Reporte preparado al dia de hoy solamente.")     '====== (2) DESCRIPCION
            LvReportes.Items(p).SubItems.Add("1")           '====== (3) SI=1 NO=0 ES DEL SISTEMA
            p += 1 : LvReportes.Items.Add("Lotes de Productos a la Fecha (Todos)", ICONOS)            '====== (0) TIPO DE REPORTE
            LvReportes.Items(p).SubItems.Add(49)            '====== (1) ID ENTERO
            LvReportes.Items(p).SubItems.Add("Reporte de Todos los Lotes de productos al dia de hoy solamente")        '====== (2) DESCRIPCION
            LvReportes.Items(p).SubItems.Add("1")           '====== (3) SI=1 NO=0 ES DEL SISTEMA

            p += 1 : LvReportes.Items.Add("Tallas y Colores en Productos", ICONOS)                 '====== (0) TIPO DE REPORTE
            LvReportes.Items(p).SubItems.Add(54)            '====== (1) ID ENTERO
            LvReportes.Items(p).SubItems.Add("Reporte de los productos con sus tallas y colores, preparado al dia de hoy solamente.")             '====== (2) DESCRIPCION
            LvReportes.Items(p).SubItems.Add("1")          '====== (3) SI=1 NO=0 ES DEL SISTEMA

            ' The last two daily rows carry ids 113 and 120, both also used in the range set, with
            ' 120 titled differently here.
            p += 1 : LvReportes.Items.Add("Producto Especifico con su movimiento de Venta", ICONOS)
            LvReportes.Items(p).SubItems.Add(113)
            LvReportes.Items(p).SubItems.Add("Muestra el movimiento por ventas de un producto especifico en el periodo determinado")
            LvReportes.Items(p).SubItems.Add("1")

            p += 1 : LvReportes.Items.Add("Reporte de conteo manual de productos vendidos", ICONOS)
            ' Final daily row, at p = 25, so the daily set holds twenty-six rows, indices 0 to 25.
            LvReportes.Items(p).SubItems.Add(120)
            LvReportes.Items(p).SubItems.Add("Muestra el resultado del conteo diario aplicado por el operador de forma diaria")
            LvReportes.Items(p).SubItems.Add("1")
        End If

    End Sub

End Class
