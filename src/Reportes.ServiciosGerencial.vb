' Fills the LvReportes list view with the reports available for one area (services, books,
' security or management) in one period mode, and sets the window caption and the shared
' Istodaymismo flag to match. Each method takes the mode as text: "Mes" gives the monthly rows,
' "Rango" the range rows, and any other value the daily rows. Every row has a caption, an image
' index and three sub-items: a numeric report code written as text, a description, and a "1" or
' "0" flag. Rows are reached through a counter that starts at 0, so each method expects an empty
' list on entry. Whichever method runs last decides Istodaymismo.
Partial Public Class Reportes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lists the service reports: three rows monthly, five for a range and five daily, all with
    ''' image index 2. A caption can carry a different code in each mode. "Servicios Removidos o
    ''' Devueltos desde Ventas/Pedidos" is 27 monthly and 26 daily, and the CTRL+S sales rows are 53
    ''' monthly and 44 daily.
    ''' </summary>
    Public Sub Rep_Servicios(ByVal sel_cmd As String)
        ' i must equal the index of the row just added, so that Items.Item(i) reaches it. That
        ' only holds when the list is empty on entry; otherwise the sub-items land on rows that
        ' were already there.
        Dim i As Integer = 0
        ' Reset before any branch runs, so a range request, which never compares dates, leaves the
        ' flag at 0 rather than a value from an earlier call.
        Istodaymismo = 0

        Dim Date1Selected As Date = date1.Value
        ' The cashier date is the text of a label on Main, converted implicitly to Date. Text that
        ' cannot be read as a date under the current culture throws InvalidCastException before
        ' any row is added.
        Dim CajaDay As Date = Main.LblFecaja.Text

        ' Passed as the second argument of Items.Add(String, Integer), which sets the row's image
        ' index in the list view's image list rather than any grouping.
        Dim groupby As Short = 2

        If sel_cmd = "Mes" Then
            ' Monthly mode counts as the current period when both month and year match the cashier
            ' date, whatever the day. A matching month in a different year leaves the flag at 0.
            If Date1Selected.Month = CajaDay.Month And Date1Selected.Year = CajaDay.Year Then
                Istodaymismo = 1
            End If
            Me.Text = "Reportes Mensuales"
            ' Items.Add appends the row at the end, so on a list that started empty its index is
            ' the current value of i.
            LvReportes.Items.Add("Servicios Vendidos - Todos", groupby)
            ' SubItems.Add takes text, so the integer code is converted to its string form ("15").
            ' The first sub-item is the report code, the second the description and the third the
            ' flag.
            LvReportes.Items.Item(i).SubItems.Add(15)
            LvReportes.Items.Item(i).SubItems.Add("Muestra el listado de todos los productos de Servicio (No Fisicos) vendidos agrupados por cantidad")
            LvReportes.Items.Item(i).SubItems.Add("1")
            ' Advanced after each row so the next Items.Item(i) addresses the row added next.
            i = i + 1


            LvReportes.Items.Add("Otros Servicios Vendidos por CTRL+S", groupby)
            LvReportes.Items.Item(i).SubItems.Add(53)
            LvReportes.Items.Item(i).SubItems.Add("Muestra el listado de todos los Servicios (CTRL+S) vendidos agrupados por cantidad")
            LvReportes.Items.Item(i).SubItems.Add("1")
            i = i + 1

            LvReportes.Items.Add("Servicios Removidos o Devueltos desde Ventas/Pedidos", groupby)
            LvReportes.Items.Item(i).SubItems.Add(27)
            LvReportes.Items.Item(i).SubItems.Add("Muestra el listado de productos y Servicios Removidos o Devueltos desde la ventana de Ventas/Pedidos (Que No se Facturaron)")
            LvReportes.Items.Item(i).SubItems.Add("1")
            i = i + 1

        ElseIf sel_cmd = "Rango" Then
            Me.Text = "Reportes por Rango"

            LvReportes.Items.Add("Servicios Vendidos (exhaustivo)", groupby)
            LvReportes.Items.Item(i).SubItems.Add(34)
            LvReportes.Items.Item(i).SubItems.Add("Prepara una lista de Servicios Registrados en el inventario de Servicio vendidos y agrupados por cantidades en un rango específico (Revisando uno a uno los Documentos)")
            LvReportes.Items.Item(i).SubItems.Add("1")
            i = i + 1

            LvReportes.Items.Add("Servicios Vendidos a Cliente Específico", groupby)
            LvReportes.Items.Item(i).SubItems.Add(83)
            LvReportes.Items.Item(i).SubItems.Add("Prepara una lista de Servicios Registrados en el inventario de Servicio vendidos y agrupados por cantidades en un rango específico y lo vincula a un cliente determinado")
            LvReportes.Items.Item(i).SubItems.Add("1")
            i = i + 1

            LvReportes.Items.Add("Servicios Vendidos por un vendedor Específico (todos los documentos)", groupby)
            LvReportes.Items.Item(i).SubItems.Add(100)
            LvReportes.Items.Item(i).SubItems.Add("Prepara una lista de Servicios Registrados en el inventario de Servicio vendidos y agrupados por cantidades en un rango específico viculados a un vendedor determinado")
            LvReportes.Items.Item(i).SubItems.Add("1")
            i = i + 1

            LvReportes.Items.Add("Los 20 Servicios mas Vendidos", groupby)
            LvReportes.Items.Item(i).SubItems.Add(112)
            LvReportes.Items.Item(i).SubItems.Add("Muestra un Reporte con los 20 Productos mas vendidos organizados en tres esquemas")
            LvReportes.Items.Item(i).SubItems.Add("1")
            i = i + 1

            LvReportes.Items.Add("Servicios Vendidos por CTRL+S", groupby)
            LvReportes.Items.Item(i).SubItems.Add(101)
            LvReportes.Items.Item(i).SubItems.Add("Prepara una lista de Servicios vendidos y los agrupa por cantidades en un rango específico viculados a un vendedor determinado")
            LvReportes.Items.Item(i).SubItems.Add("1")
            i = i + 1

        Else
            ' Daily mode needs day, month and year to be equal. Comparing the parts rather than
            ' the whole values means a difference in time of day between the two values does not
            ' stop the match.
            If Date1Selected.Day = CajaDay.Day And Date1Selected.Month = CajaDay.Month And Date1Selected.Year = CajaDay.Year Then
                Istodaymismo = 1
            End If
            Me.Text = "Reportes diarios"

            LvReportes.Items.Add("Servicios Vendidos", groupby)
            LvReportes.Items.Item(i).SubItems.Add(13)
            LvReportes.Items.Item(i).SubItems.Add("Muestra el listado de todos los productos de Servicio (No Fisicos) vendidos agrupados por cantidad")
            LvReportes.Items.Item(i).SubItems.Add("1")
            i = i + 1

            LvReportes.Items.Add("Otros Servicios Vendidos por CTRL+S", groupby)
            LvReportes.Items.Item(i).SubItems.Add(44)
            LvReportes.Items.Item(i).SubItems.Add("Muestra el total de los Servicios que se realizaron por CTRL+S")
            LvReportes.Items.Item(i).SubItems.Add("1")
            i = i + 1

            LvReportes.Items.Add("Servicios Descartados por Devolución o Anulación", groupby)
            LvReportes.Items.Item(i).SubItems.Add(12)
            LvReportes.Items.Item(i).SubItems.Add("Muestra un Reporte con los Servicios que se Descartaron cuando se realizó Una Devolucón (Nota de Credito o por Anulación de Documento)")
            LvReportes.Items.Item(i).SubItems.Add("1")
            i = i + 1

            LvReportes.Items.Add("Otros Servicios (por CTRL+S) Descartados por Devolución o Anulación", groupby)
            LvReportes.Items.Item(i).SubItems.Add(51)
            LvReportes.Items.Item(i).SubItems.Add("Muestra un Reporte con los Servicios realizado por CTRL+S que se Descartaron cuando se realizó Una Devolucón (Nota de Credito o por Anulación de Documento)")
            LvReportes.Items.Item(i).SubItems.Add("1")
            i = i + 1

            LvReportes.Items.Add("Servicios Removidos o Devueltos desde Ventas/Pedidos", groupby)
            LvReportes.Items.Item(i).SubItems.Add(26)
            LvReportes.Items.Item(i).SubItems.Add("Muestra el listado de productos y Servicios Removidos o Devueltos desde la ventana de Ventas/Pedidos (Que No se Facturaron)")
            LvReportes.Items.Item(i).SubItems.Add("1")
            i = i + 1
        End If
    End Sub
    ''' <summary>
    ''' Lists the books report as a single row with image index 0 in every mode. Monthly uses code
    ''' 24; range and daily both use code 30 with the same description.
    ''' </summary>
    Public Sub Rep_Libros(ByVal sel_cmd As String)
        Dim i As Integer = 0
        Istodaymismo = 0

        Dim Date1Selected As Date = date1.Value
        Dim CajaDay As Date = Main.LblFecaja.Text

        Dim groupby As Short = 0

        ' As in the other methods, "Mes" is tested first and "Rango" second. Any other string,
        ' with no check of its content, falls through to the daily branch.
        If sel_cmd = "Mes" Then
            If Date1Selected.Month = CajaDay.Month And Date1Selected.Year = CajaDay.Year Then
                Istodaymismo = 1
            End If
            Me.Text = "Reportes Mensuales"

            LvReportes.Items.Add("Libros (Ventas, Compras, Resumen)", groupby)
            LvReportes.Items.Item(i).SubItems.Add(24)
            LvReportes.Items.Item(i).SubItems.Add("Muestra el Modulo con los Libros de ventas, compras y resumen del periodo")
            LvReportes.Items.Item(i).SubItems.Add("1")
            i = i + 1

        ElseIf sel_cmd = "Rango" Then
            Me.Text = "Reportes por Rango"

            LvReportes.Items.Add("Libros (Ventas, Compras, Resumen)", groupby)
            LvReportes.Items.Item(i).SubItems.Add(30)
            LvReportes.Items.Item(i).SubItems.Add("Muestra el Modulo con los Libros de ventas, compras y resumen en un Rango")
            LvReportes.Items.Item(i).SubItems.Add("1")
            i = i + 1

        Else
            ' Only this daily test and the monthly one can set Istodaymismo to 1.
            If Date1Selected.Day = CajaDay.Day And Date1Selected.Month = CajaDay.Month And Date1Selected.Year = CajaDay.Year Then
                Istodaymismo = 1
            End If
            Me.Text = "Reportes diarios"

            LvReportes.Items.Add("Libros (Ventas, Compras, Resumen)", groupby)
            LvReportes.Items.Item(i).SubItems.Add(30)
            LvReportes.Items.Item(i).SubItems.Add("Muestra el Modulo con los Libros de ventas, compras y resumen en un Rango")
            LvReportes.Items.Item(i).SubItems.Add("1")
            i = i + 1

        End If
    End Sub
    ''' <summary>
    ''' Lists the security and audit reports with image index 4: six rows monthly, two for a range
    ''' and five daily. Codes 116 and 117 are the same in every mode. The access report is 25
    ''' monthly and 68 daily, and the per-user access report is 73 monthly and 72 daily.
    ''' </summary>
    Public Sub Rep_Seguridad(ByVal sel_cmd As String)
        Dim i As Integer = 0
        Istodaymismo = 0

        Dim Date1Selected As Date = date1.Value
        Dim CajaDay As Date = Main.LblFecaja.Text

        Dim groupby As Short = 4

        If sel_cmd = "Mes" Then
            If Date1Selected.Month = CajaDay.Month And Date1Selected.Year = CajaDay.Year Then
                Istodaymismo = 1
            End If
            Me.Text = "Reportes Mensuales"

            LvReportes.Items.Add("Informe de Seguridad", groupby)
            ' The code is written here as a string literal. This gives the same sub-item text that
            ' the implicit conversion of an integer code gives in the other rows.
            LvReportes.Items.Item(i).SubItems.Add("25")
            LvReportes.Items.Item(i).SubItems.Add("Muestra todos los accesos de los usuarios registrados y los parametros que afectaron")
            LvReportes.Items.Item(i).SubItems.Add("1")
            i = i + 1

            LvReportes.Items.Add("Informe de Seguridad por usuario", groupby)
            LvReportes.Items.Item(i).SubItems.Add(73)
            LvReportes.Items.Item(i).SubItems.Add("Muestra todos los accesos de un usuario específico y los parametros que afectaron en el mes.")
            LvReportes.Items.Item(i).SubItems.Add("1")
            i = i + 1

            LvReportes.Items.Add("Informe de Errores de facturación", groupby)
            LvReportes.Items.Item(i).SubItems.Add(108)
            LvReportes.Items.Item(i).SubItems.Add("Muestra la linea de facturación desde el inicio hasta el final para detectar errores")
            LvReportes.Items.Item(i).SubItems.Add("1")
            i = i + 1

            LvReportes.Items.Add("Trazas de Procesos y Acciones", groupby)
            LvReportes.Items.Item(i).SubItems.Add(114)
            LvReportes.Items.Item(i).SubItems.Add("Muestra información de operaciones para determinar errores o fallas en los procesos")
            LvReportes.Items.Item(i).SubItems.Add("1")
            i = i + 1

            LvReportes.Items.Add("Reporte de Auditoría de Validación de Base de Datos", groupby)
            LvReportes.Items.Item(i).SubItems.Add(116)
            LvReportes.Items.Item(i).SubItems.Add("Muestra un reporte de las posibles alteraciones de base de datos fuera del sistema")
            LvReportes.Items.Item(i).SubItems.Add("1")
            i = i + 1

            LvReportes.Items.Add("Reporte de Errores Criticos con Impresoras y Dispositivos", groupby)
            LvReportes.Items.Item(i).SubItems.Add(117)
            LvReportes.Items.Item(i).SubItems.Add("Muestra un reporte de las posibles errores en equipos de impresión y equipos fiscales")
            LvReportes.Items.Item(i).SubItems.Add("1")

        ElseIf sel_cmd = "Rango" Then
            ' The range set holds only the database audit row (116) and the device error row
            ' (117), and it skips the date comparison.
            Me.Text = "Reportes por Rango"

            LvReportes.Items.Add("Reporte de Auditoría de Validación de Base de Datos", groupby)
            LvReportes.Items.Item(i).SubItems.Add(116)
            LvReportes.Items.Item(i).SubItems.Add("Muestra un reporte de las posibles alteraciones de base de datos fuera del sistema")
            LvReportes.Items.Item(i).SubItems.Add("1")
            i = i + 1

            LvReportes.Items.Add("Reporte de Errores Criticos con Impresoras y Dispositivos", groupby)
            LvReportes.Items.Item(i).SubItems.Add(117)
            LvReportes.Items.Item(i).SubItems.Add("Muestra un reporte de las posibles errores en equipos de impresión y equipos fiscales")
            LvReportes.Items.Item(i).SubItems.Add("1")

        Else
            ' Same whole-day test as the other daily branches. A selected day equal to the cashier
            ' day sets the flag even though the range rows above never do.
            If Date1Selected.Day = CajaDay.Day And Date1Selected.Month = CajaDay.Month And Date1Selected.Year = CajaDay.Year Then
                Istodaymismo = 1
            End If
            Me.Text = "Reportes diarios"

            LvReportes.Items.Add("Informe de Seguridad", groupby)
            LvReportes.Items.Item(i).SubItems.Add(68)
            LvReportes.Items.Item(i).SubItems.Add("Muestra todos los accesos de los usuarios registrados y los parametros que afectaron en un día específico")
            LvReportes.Items.Item(i).SubItems.Add("1")
            i = i + 1

            LvReportes.Items.Add("Informe de Seguridad por usuario", groupby)
            LvReportes.Items.Item(i).SubItems.Add(72)
            LvReportes.Items.Item(i).SubItems.Add("Muestra todos los accesos de un usuario específico y los parametros que afectaron en día determinado")
            LvReportes.Items.Item(i).SubItems.Add("1")
            i = i + 1

            LvReportes.Items.Add("Trazas de Procesos y Acciones", groupby)
            LvReportes.Items.Item(i).SubItems.Add(115)
            LvReportes.Items.Item(i).SubItems.Add("Muestra información de operaciones para determinar errores o fallas en los procesos")
            LvReportes.Items.Item(i).SubItems.Add("1")
            i = i + 1

            LvReportes.Items.Add("Reporte de Auditoría de Validación de Base de Datos", groupby)
            LvReportes.Items.Item(i).SubItems.Add(116)
            LvReportes.Items.Item(i).SubItems.Add("Muestra un reporte de las posibles alteraciones de base de datos fuera del sistema")
            LvReportes.Items.Item(i).SubItems.Add("1")
            i = i + 1

            LvReportes.Items.Add("Reporte de Errores Criticos con Impresoras y Dispositivos", groupby)
            LvReportes.Items.Item(i).SubItems.Add(117)
            LvReportes.Items.Item(i).SubItems.Add("Muestra un reporte de las posibles errores en equipos de impresión y equipos fiscales")
            LvReportes.Items.Item(i).SubItems.Add("1")
        End If
    End Sub
    ''' <summary>
    ''' Lists the management reports with image index 7: thirteen rows monthly, six for a range and
    ''' fourteen daily. Codes 87, 97, 98 and 105 are shared by all three modes. Other captions
    ''' change code by mode: "Reporte de Ventas por Documentos" is 21 monthly, 31 for a range and 8
    ''' daily.
    ''' </summary>
    Public Sub Rep_Gerencial(ByVal sel_cmd As String)
        Dim i As Integer = 0
        Istodaymismo = 0

        Dim Date1Selected As Date = date1.Value
        Dim CajaDay As Date = Main.LblFecaja.Text

        Dim groupby As Short = 7

        If sel_cmd = "Mes" Then
            ' Month-and-year test as in the other monthly branches. The day part of the selected
            ' value is ignored here.
            If Date1Selected.Month = CajaDay.Month And Date1Selected.Year = CajaDay.Year Then
                Istodaymismo = 1
            End If
            Me.Text = "Reportes Mensuales"

            LvReportes.Items.Add("Contenido de Items en Documentos - Todos", groupby)
            LvReportes.Items.Item(i).SubItems.Add(106)
            LvReportes.Items.Item(i).SubItems.Add("Prepara un listado de contenido de Items vendidos en un documento en un Mes determinado")
            ' In this category the third sub-item varies. The first three monthly rows carry "1"
            ' and the rest "0"; every range row carries "0", and among the daily rows only the
            ' balances report (63) carries "1".
            LvReportes.Items.Item(i).SubItems.Add("1")
            i = i + 1

            LvReportes.Items.Add("Reporte Administrativo Gerencial Resumido", groupby)
            LvReportes.Items.Item(i).SubItems.Add(56)
            LvReportes.Items.Item(i).SubItems.Add("Resumen con todos los detalles de ventas, compras e inventarios asi como cuentas pendientes o pagadas en el periodo seleccionado")
            LvReportes.Items.Item(i).SubItems.Add("1")
            i = i + 1

            LvReportes.Items.Add("Reporte Administrativo Gerencial de Saldos", groupby)
            LvReportes.Items.Item(i).SubItems.Add(62)
            LvReportes.Items.Item(i).SubItems.Add("Resumen con detalles de Gastos,inventarios,ventas de contado, credito y otros saldos")
            LvReportes.Items.Item(i).SubItems.Add("1")
            i = i + 1

            LvReportes.Items.Add("Reporte de Ventas por Documentos", groupby)
            LvReportes.Items.Item(i).SubItems.Add(21)
            LvReportes.Items.Item(i).SubItems.Add("Muestra Todos los tipos de Documentos en el rango seleccionado")
            ' From this row on, the monthly rows switch the flag to "0", while the code keeps
            ' identifying the report for this mode.
            LvReportes.Items.Item(i).SubItems.Add("0")
            i = i + 1

            LvReportes.Items.Add("Reporte de Ganancias por Ventas", groupby)
            LvReportes.Items.Item(i).SubItems.Add(22)
            LvReportes.Items.Item(i).SubItems.Add("Muestra un Reporte Detallado especificando la ganancia del Total Restando (Costos + Impuestos)")
            LvReportes.Items.Item(i).SubItems.Add("0")
            i = i + 1

            LvReportes.Items.Add("Reporte de Uso/Consumos Propios", groupby)
            LvReportes.Items.Item(i).SubItems.Add(70)
            LvReportes.Items.Item(i).SubItems.Add("Muestra un Reporte con los productos o servicios consumidos y autorizados por los usuarios avanzados en el mes")
            LvReportes.Items.Item(i).SubItems.Add("0")
            i = i + 1

            LvReportes.Items.Add("Reporte Rápido estilo Z", groupby)
            LvReportes.Items.Item(i).SubItems.Add(74)
            LvReportes.Items.Item(i).SubItems.Add("Muestra un Reporte Global resumido con las movimientos financieros al estilo Z o X")
            LvReportes.Items.Item(i).SubItems.Add("0")
            i = i + 1

            LvReportes.Items.Add("Informe Gerencial de costo de Inventario", groupby)
            LvReportes.Items.Item(i).SubItems.Add(77)
            LvReportes.Items.Item(i).SubItems.Add("Muestra un Reporte de costos y calculos sobre todas las existencias")
            LvReportes.Items.Item(i).SubItems.Add("0")
            i = i + 1

            LvReportes.Items.Add("Reporte de Tasas de Cambio", groupby)
            LvReportes.Items.Item(i).SubItems.Add(85)
            LvReportes.Items.Item(i).SubItems.Add("Muestra un Reporte de todas las tasas de cambio modificadas")
            LvReportes.Items.Item(i).SubItems.Add("0")
            i = i + 1

            LvReportes.Items.Add("Reporte de Descuentos Generales", groupby)
            LvReportes.Items.Item(i).SubItems.Add(87)
            LvReportes.Items.Item(i).SubItems.Add("Muestra un Reporte de todos los descuentos otorgados al total del documento")
            LvReportes.Items.Item(i).SubItems.Add("0")
            i = i + 1

            LvReportes.Items.Add("Reporte de Descuentos por Productos", groupby)
            LvReportes.Items.Item(i).SubItems.Add(97)
            LvReportes.Items.Item(i).SubItems.Add("Muestra un Reporte de todos los descuentos otorgados al total del documento por productos")
            LvReportes.Items.Item(i).SubItems.Add("0")
            i = i + 1

            LvReportes.Items.Add("Reporte de Comisiones por Productos", groupby)
            LvReportes.Items.Item(i).SubItems.Add(98)
            LvReportes.Items.Item(i).SubItems.Add("Muestra un Reporte de todas las comisiones totales otorgadas al total del documento por productos")
            LvReportes.Items.Item(i).SubItems.Add("0")
            i = i + 1

            LvReportes.Items.Add("Reporte de Documentos con IGTF", groupby)
            LvReportes.Items.Item(i).SubItems.Add(105)
            LvReportes.Items.Item(i).SubItems.Add("Muestra un Reporte de todas los documentos con cobro de IGTF")
            LvReportes.Items.Item(i).SubItems.Add("0")

        ElseIf sel_cmd = "Rango" Then
            Me.Text = "Reportes por Rango"

            LvReportes.Items.Add("Reporte de Ventas por Documentos", groupby)
            ' The range version of the documents report uses 31 instead of the monthly 21. The
            ' code, not the caption, is what tells the modes apart.
            LvReportes.Items.Item(i).SubItems.Add(31)
            LvReportes.Items.Item(i).SubItems.Add("Muestra Todos los tipos de Documentos en el rango seleccionado")
            LvReportes.Items.Item(i).SubItems.Add("0")
            i = i + 1

            LvReportes.Items.Add("Reporte Rápido estilo Z", groupby)
            ' The Z-style report is 74 monthly and 75 in both range and daily mode, so range and
            ' daily share one code for it.
            LvReportes.Items.Item(i).SubItems.Add(75)
            LvReportes.Items.Item(i).SubItems.Add("Muestra un Reporte resumido con las movimientos financieros al estilo Z o X, dentro de un rango")
            LvReportes.Items.Item(i).SubItems.Add("0")
            i = i + 1

            LvReportes.Items.Add("Reporte de Descuentos Generales", groupby)
            LvReportes.Items.Item(i).SubItems.Add(87)
            LvReportes.Items.Item(i).SubItems.Add("Muestra un Reporte de todos los descuentos otorgados al total del documento")
            LvReportes.Items.Item(i).SubItems.Add("0")
            i = i + 1

            LvReportes.Items.Add("Reporte de Descuentos por Productos", groupby)
            LvReportes.Items.Item(i).SubItems.Add(97)
            LvReportes.Items.Item(i).SubItems.Add("Muestra un Reporte de todos los descuentos otorgados al total del documento por productos")
            LvReportes.Items.Item(i).SubItems.Add("0")
            i = i + 1

            LvReportes.Items.Add("Reporte de Comisiones por Productos", groupby)
            LvReportes.Items.Item(i).SubItems.Add(98)
            LvReportes.Items.Item(i).SubItems.Add("Muestra un Reporte de todas las comisiones totales otorgadas al total del documento por productos")
            LvReportes.Items.Item(i).SubItems.Add("0")
            i = i + 1

            LvReportes.Items.Add("Reporte de Documentos con IGTF", groupby)
            LvReportes.Items.Item(i).SubItems.Add(105)
            LvReportes.Items.Item(i).SubItems.Add("Muestra un Reporte de todas los documentos con cobro de IGTF")
            LvReportes.Items.Item(i).SubItems.Add("0")

        Else
            ' Daily test: all three date parts must match the cashier date for Istodaymismo to
            ' become 1.
            If Date1Selected.Day = CajaDay.Day And Date1Selected.Month = CajaDay.Month And Date1Selected.Year = CajaDay.Year Then
                Istodaymismo = 1
            End If
            Me.Text = "Reportes diarios"

            LvReportes.Items.Add("Reporte de Ventas por Documentos", groupby)
            LvReportes.Items.Item(i).SubItems.Add(8)
            LvReportes.Items.Item(i).SubItems.Add("Muestra Todos los tipos de Documentos en el rango seleccionado")
            LvReportes.Items.Item(i).SubItems.Add("0")
            i = i + 1

            LvReportes.Items.Add("Reporte de Ganancias por Ventas", groupby)
            LvReportes.Items.Item(i).SubItems.Add(10)
            LvReportes.Items.Item(i).SubItems.Add("Muestra un Reporte Detallado especificando la ganancia del Total Restando (Costos + Impuestos)")
            LvReportes.Items.Item(i).SubItems.Add("0")
            i = i + 1

            LvReportes.Items.Add("Reporte de Uso/Consumos Propios", groupby)
            LvReportes.Items.Item(i).SubItems.Add(69)
            LvReportes.Items.Item(i).SubItems.Add("Muestra un Reporte con los productos o servicios consumidos y autorizados por los usuarios avanzados en el día")
            LvReportes.Items.Item(i).SubItems.Add("0")
            i = i + 1

            ' The stock audit (71), the valued inventory (103) and the client debts and credit
            ' balances (104) rows appear only in the daily set.
            LvReportes.Items.Add("Reporte de Auditoria de Existencias", groupby)
            LvReportes.Items.Item(i).SubItems.Add(71)
            LvReportes.Items.Item(i).SubItems.Add("Muestra un Reporte de auditoria de todas las existencias y sus movimientos a la fecha de hoy")
            LvReportes.Items.Item(i).SubItems.Add("0")
            i = i + 1

            LvReportes.Items.Add("Reporte Rápido estilo Z", groupby)
            LvReportes.Items.Item(i).SubItems.Add(75)
            LvReportes.Items.Item(i).SubItems.Add("Muestra un Reporte resumido con las movimientos financieros al estilo Z o X")
            LvReportes.Items.Item(i).SubItems.Add("0")
            i = i + 1

            LvReportes.Items.Add("Informe Gerencial de costo de Inventario", groupby)
            LvReportes.Items.Item(i).SubItems.Add(76)
            LvReportes.Items.Item(i).SubItems.Add("Muestra un Reporte de costos y calculos sobre todas las existencias")
            LvReportes.Items.Item(i).SubItems.Add("0")
            i = i + 1

            LvReportes.Items.Add("Reporte Administrativo Gerencial de Saldos", groupby)
            ' The only daily management row whose third sub-item is "1". Its monthly counterpart
            ' uses code 62 and also carries "1".
            LvReportes.Items.Item(i).SubItems.Add(63)
            LvReportes.Items.Item(i).SubItems.Add("Resumen con detalles de Gastos,inventarios,ventas de contado, credito y otros saldos")
            LvReportes.Items.Item(i).SubItems.Add("1")
            i = i + 1

            LvReportes.Items.Add("Reporte de Tasas de Cambio", groupby)
            LvReportes.Items.Item(i).SubItems.Add(86)
            LvReportes.Items.Item(i).SubItems.Add("Muestra un Reporte de todas las tasas de cambio modificadas")
            LvReportes.Items.Item(i).SubItems.Add("0")
            i = i + 1

            LvReportes.Items.Add("Reporte de Descuentos Generales", groupby)
            LvReportes.Items.Item(i).SubItems.Add(87)
            LvReportes.Items.Item(i).SubItems.Add("Muestra un Reporte de todos los descuentos otorgados al total del documento")
            LvReportes.Items.Item(i).SubItems.Add("0")
            i = i + 1

            LvReportes.Items.Add("Reporte de Descuentos por Productos", groupby)
            LvReportes.Items.Item(i).SubItems.Add(97)
            LvReportes.Items.Item(i).SubItems.Add("Muestra un Reporte de todos los descuentos otorgados al total del documento por productos")
            LvReportes.Items.Item(i).SubItems.Add("0")
            i = i + 1

            LvReportes.Items.Add("Reporte de Comisiones por Productos", groupby)
            LvReportes.Items.Item(i).SubItems.Add(98)
            LvReportes.Items.Item(i).SubItems.Add("Muestra un Reporte de todas las comisiones totales otorgadas al total del documento por productos")
            LvReportes.Items.Item(i).SubItems.Add("0")
            i = i + 1

            LvReportes.Items.Add("Informe Gerencial Valorizado de Inventario específico", groupby)
            ' The cost report is 77 monthly and 76 daily. This separate valued-inventory report
            ' (103) is added only in daily mode.
            LvReportes.Items.Item(i).SubItems.Add(103)
            LvReportes.Items.Item(i).SubItems.Add("Muestra un Reporte de costos valorizado en otras monedas sobre todos los productos")
            LvReportes.Items.Item(i).SubItems.Add("0")
            i = i + 1

            LvReportes.Items.Add("Reporte de Clientes con Deudas y Saldo a Favor", groupby)
            LvReportes.Items.Item(i).SubItems.Add(104)
            LvReportes.Items.Item(i).SubItems.Add("Muestra el listado de clientes con Deudas y saldo a favor, aplica solo para el dia de hoy")
            LvReportes.Items.Item(i).SubItems.Add("0")
            i = i + 1

            LvReportes.Items.Add("Reporte de Documentos con IGTF", groupby)
            LvReportes.Items.Item(i).SubItems.Add(105)
            LvReportes.Items.Item(i).SubItems.Add("Muestra un Reporte de todas los documentos con cobro de IGTF")
            LvReportes.Items.Item(i).SubItems.Add("0")
        End If
    End Sub
End Class
