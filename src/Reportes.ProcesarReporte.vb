' Turns a numeric report key and one or two dates into an open report window. The caller passes
' key1, a privilege level and the dates. Privileged keys are refused first in branch or remote
' mode. For most keys, fecha1 (and sometimes fecha2) is formatted into the exact text an Aloma
' method expects. When Istodaymismo is set, a local preparation routine runs first under the key
' "Itempo". On success the Lreports form is titled, attached to Main, tagged with a layout code
' and shown. Other keys drive RventasNew, Libros, Web1 or Espreports instead, and some first open
' a picker whose choice comes back through the shared yumanyitemp variable.
Imports MySql.Data.MySqlClient
Imports System.Security.Cryptography
Imports System.Math
Imports System.Drawing.Printing

Partial Public Class Reportes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Dispatches on key1 and returns True once a report was produced or opened, and False for a
    ''' refused precondition, a failed data call, an empty selection or an unmatched key. There is
    ''' no As clause on the function, so the Boolean comes back boxed in an Object. priv only
    ''' matters when it equals 1. fecha2 is read only by the range-style keys; monthly and daily
    ''' keys use fecha1 alone. Every branch ends in a Return, so at most one branch body runs per
    ''' call.
    ''' </summary>
    Private Function AMake_ProcessStar(key1 As Integer, priv As Short, ByVal fecha1 As Date, fecha2 As Date)
        ' Branch-mode gate for privileged keys. VB's And is not short-circuiting, so soy_sucursal
        ' is read even when priv is not 1. The route check only runs when both are true, and its
        ' False result stops the whole call before any report state is touched.
        If priv = 1 And soy_sucursal Then
            If CheckRutaMainInSucursales() = False Then
                MsgBox("¡Función deshabilitada en sucursales!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Función Deshabilitada en Sucrusales")
                Return False
            End If
        End If
        ' Remote-company gate, checked independently of the branch gate above, so a call can pass
        ' the first and still be stopped here. The dialog title appends Ser_localHost so the user
        ' sees which host refused the function.
        If priv = 1 And WhereIam Then
            If CheckRutaMaininRemote() = False Then
                MsgBox("¡Función deshabilitada para Empresa Remota!", MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "No permitido para: " + Ser_localHost)
                Return False
            End If
        End If

        ' Only the hint text is cleared here. lblmor.Tag keeps its previous value until one of the
        ' department branches (4, 5, 6, 17, 18, 19, 109, 110) writes it again.
        Lreports.lblmor.Text = ""
        ' mes0 is the single key string handed to both the optional preparation routine and the
        ' Aloma call in a branch. The two must receive the same text.
        Dim mes0 As String
        mes0 = ""
        ' Monthly inventory. Month and year become "MM-YYYY": month 3 gives "03-" followed by the
        ' four-digit year. Format with "00" always pads the month to two digits, and CStr keeps
        ' the full year.
        If key1 = 1 Then
            mes0 = Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year)
            ' When Istodaymismo is set, the date text is discarded and the literal "Itempo" is
            ' used instead. The local routine is run before the Aloma call and given the same key,
            ' so the two calls must stay in this order. The Boolean argument False is passed
            ' unchanged on every call of ReportedeInventarios in this method.
            If Istodaymismo Then
                mes0 = "Itempo"
                ReportedeInventarios(mes0, False)
            End If
            ' Mode 0 of Inf_InvMensual; key 14 calls it with mode 1 and otherwise behaves the
            ' same. The success block repeats through most branches. It copies this form's
            ' lbltitulo caption into Lreports, makes Lreports an MDI child of Main, and writes a
            ' per-branch code string to Label1 ("0" here) before Show. Keys that share a code,
            ' such as 0 for keys 1, 14 and 28, reuse one Lreports layout.
            If Aloma.Inf_InvMensual(mes0, 0) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "0"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If
        ' Daily sold products. The day key is "dd-MM-YYYY", so day 5 of month 3 gives "05-03-" and
        ' the year. The same dash-separated day pattern is reused by most daily branches below.
        If key1 = 2 Then
            mes0 = Format(fecha1.Day, "00") & "-" & Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year)
            If Istodaymismo Then
                mes0 = "Itempo"
                ReportedeProductosVendidosDiario(mes0)
            End If
            ' Mode 0 of Inf_ProdVendidosporDia; keys 45, 46 and 47 call it with 1, 2 and 3 and
            ' share the Label1 code "1".
            If Aloma.Inf_ProdVendidosporDia(mes0, 0) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "1"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If
        ' Keys 4, 5 and 6 are the same daily department report with grouping number 3, 2 and 1.
        ' That number goes to ReportePorDepartDiario, to Inf_DepMarProv_diario and into
        ' lblmor.Tag, so all three must be changed together.
        If key1 = 4 Then
            mes0 = Format(fecha1.Day, "00") & "-" & Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year)
            If Istodaymismo Then
                mes0 = "Itempo"
                ReportePorDepartDiario(mes0, 3)
            End If
            If Aloma.Inf_DepMarProv_diario(mes0, 3) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "16"
                ' In the "Itempo" case a second preparation pass runs, over sold products, after
                ' the department data is read and before the purpose data is read.
                ' Rep_PrepararPropositoDiario is called with mes0 whether or not the date is
                ' today.
                If mes0 = "Itempo" Then ReportedeProductosVendidosDiario(mes0)
                ' The double-click hint and its Tag are set only if the purpose data loads. The
                ' main report is shown regardless, so a False here never turns the branch into a
                ' failure.
                If Aloma.Rep_PrepararPropositoDiario(mes0, 0) = True Then
                    ' Tag records the grouping (3 here) for later use by Lreports when the hint is
                    ' active.
                    Lreports.lblmor.Tag = 3
                    Lreports.lblmor.Text = "Doble Click sobre la Registro Seleccionado para ver mas detalles"
                End If
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If
        ' Grouping 2 of the daily department report; the steps match key 4 except for the number
        ' passed and stored in Tag.
        If key1 = 5 Then 'POR PREPARADOR
            mes0 = Format(fecha1.Day, "00") & "-" & Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year)
            If Istodaymismo Then
                mes0 = "Itempo"
                ReportePorDepartDiario(mes0, 2)
            End If
            If Aloma.Inf_DepMarProv_diario(mes0, 2) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "16"
                If mes0 = "Itempo" Then ReportedeProductosVendidosDiario(mes0)
                If Aloma.Rep_PrepararPropositoDiario(mes0, 0) = True Then
                    Lreports.lblmor.Tag = 2
                    Lreports.lblmor.Text = "Doble Click sobre la Registro Seleccionado para ver mas detalles"
                End If
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If
        ' Grouping 1 of the daily department report; the steps match key 4 except for the number
        ' passed and stored in Tag.
        If key1 = 6 Then 'POR VENDEDOR
            mes0 = Format(fecha1.Day, "00") & "-" & Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year)
            If Istodaymismo Then
                mes0 = "Itempo"
                ReportePorDepartDiario(mes0, 1)
            End If
            If Aloma.Inf_DepMarProv_diario(mes0, 1) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "16"
                If mes0 = "Itempo" Then ReportedeProductosVendidosDiario(mes0)
                If Aloma.Rep_PrepararPropositoDiario(mes0, 0) = True Then
                    Lreports.lblmor.Tag = 1
                    Lreports.lblmor.Text = "Doble Click sobre la Registro Seleccionado para ver mas detalles"
                End If
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If
        ' Removed items for one day. There is no "Itempo" substitution here, so even today's data
        ' is requested by its dated text. The two trailing flags are (0, 0). Key 20 uses (1, 0)
        ' with month text, key 26 uses (0, 1) with day text, and key 27 uses (1, 1) with month
        ' text; a second argument of 1 always travels with the "MM-YYYY" form.
        If key1 = 7 Then 'Reporte de productos o servicios removidos de sealed
            Dim x1 As String
            x1 = Format(fecha1.Day, "00") & "-" & Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year)

            If Aloma.Inf_RemovidosFromSeald(x1, 0, 0) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "27"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If
        ' Sales over a range, shown through the RventasNew form rather than Lreports. Both ends
        ' are formatted "dd-MM-YYYY" from fecha1 and fecha2, and the same texts go to the date
        ' pickers and to CargarRepDocs.
        If key1 = 8 Then
            Dim mes1 As String
            Dim mesj As String
            mes1 = Format(fecha1.Day, "00") & "-" & Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year)
            mesj = Format(fecha2.Day, "00") & "-" & Format(fecha2.Month, "00") & "-" & CStr(fecha2.Year)

            ' The window title names only the start day, even though the loaded range runs to
            ' fecha2.
            RventasNew.Text = "Reporte de Ventas del día " & mes1
            RventasNew.Date1.Enabled = True
            RventasNew.Date2.Enabled = True
            ' In this branch CmbMoving is disabled before InicioReporte runs. In keys 10, 16, 21,
            ' 22 and 31 it is disabled after; the other settings follow InicioReporte in every
            ' case.
            RventasNew.CmbMoving.Enabled = False
            RventasNew.InicioReporte()
            ' These texts are assigned after InicioReporte, so they are the values in place when
            ' CargarRepDocs reads CmbMoving.Text and lblCriterio.Text as its fifth and sixth
            ' arguments.
            RventasNew.CmbMoving.Text = "POR RANGO"
            RventasNew.lblCriterio.Text = "Todos"
            ' The formatted day text is turned back into a Date with CDate, which reads it using
            ' the current culture's day/month order.
            RventasNew.Date1.Value = CDate(mes1)
            RventasNew.Date2.Value = CDate(mesj)
            If RventasNew.CargarRepDocs("Todos", "", mes1, mesj, RventasNew.CmbMoving.Text, RventasNew.lblCriterio.Text, True, False, Mone.ToString, 0) = True Then
                RventasNew.MdiParent = Main
                RventasNew.Show()
                Return True
            Else
                Return False
            End If
        End If
        ' Daily sellers report. This is the one call whose day key has no separators: day 5 of
        ' month 3 becomes "0503" followed by the year.
        If key1 = 9 Then
            If Aloma.Inf_VendedoresDiario(Format(fecha1.Day, "00") & Format(fecha1.Month, "00") & CStr(fecha1.Year)) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "1"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If
        ' Derived profit report. RventasNew is loaded for the range exactly as in key 8. It is
        ' then used only to drive one of its own menu commands, and is closed and disposed right
        ' after.
        If key1 = 10 Then
            Dim mes1 As String
            Dim mesj As String
            mes1 = Format(fecha1.Day, "00") & "-" & Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year)
            mesj = Format(fecha2.Day, "00") & "-" & Format(fecha2.Month, "00") & "-" & CStr(fecha2.Year)

            RventasNew.Text = "Reporte de Ventas del día " & mes1
            RventasNew.Date1.Enabled = True
            RventasNew.Date2.Enabled = True
            RventasNew.InicioReporte()
            RventasNew.CmbMoving.Enabled = False
            RventasNew.CmbMoving.Text = "POR RANGO"
            RventasNew.lblCriterio.Text = "Todos"
            RventasNew.Date1.Value = CDate(mes1)
            RventasNew.Date2.Value = CDate(mesj)
            If RventasNew.CargarRepDocs("Todos", "", mes1, mesj, RventasNew.CmbMoving.Text, RventasNew.lblCriterio.Text, True, False, Mone.ToString, 0) = True Then
                ' The menu command is only triggered when the load produced rows in Db1. An empty
                ' range returns False even though CargarRepDocs succeeded.
                If RventasNew.Db1.Rows.Count > 0 Then
                    RventasNew.Show()
                    ' Show comes before PerformClick, and Close and Dispose come after, so the
                    ' form exists only for the duration of the command. No MdiParent is set here,
                    ' unlike keys 8, 21 and 31.
                    RventasNew.ReporteDeUtilidadOGananciaToolStripMenuItem.PerformClick()
                    RventasNew.Close()
                    RventasNew.Dispose()
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If
        End If
        ' Returned products for a day, with the usual "Itempo" preparation when Istodaymismo is
        ' set. Inf_ProdDevueltosporDia takes only the key, without a mode argument.
        If key1 = 11 Then 'PROD DEVUELTOS EN FECHA DADA
            mes0 = Format(fecha1.Day, "00") & "-" & Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year)
            If Istodaymismo Then
                mes0 = "Itempo"
                ReporteDevueltos_ProductosVendidosDiario(mes0)
            End If
            If Aloma.Inf_ProdDevueltosporDia(mes0) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "1"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If
        ' Returned services for a day; same flow as key 11 with the service-specific preparation
        ' routine and Aloma method.
        If key1 = 12 Then 'DEVUELTOS SERVICIOS EN FECHA DADA
            mes0 = Format(fecha1.Day, "00") & "-" & Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year)
            If Istodaymismo Then
                mes0 = "Itempo"
                ReporteDevueltos_ServiciosVendidosDiario(mes0)
            End If
            If Aloma.Inf_ServiciosDevueltosporDia(mes0) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "1"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If
        ' Services sold on a day, using Label1 code "18". Key 29 repeats this branch line for
        ' line.
        If key1 = 13 Then 'SERVICIOS VENDIDOS EN FECHA
            mes0 = Format(fecha1.Day, "00") & "-" & Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year)
            If Istodaymismo Then
                mes0 = "Itempo"
                ReportedeServiciosVendidosDiario(mes0)
            End If
            If Aloma.Inf_ServiciosVendidosporDia(mes0) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "18"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If
        ' Same flow as key 1, but Inf_InvMensual is called with mode 1.
        If key1 = 14 Then
            mes0 = Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year)
            If Istodaymismo Then
                mes0 = "Itempo"
                ReportedeInventarios(mes0, False)
            End If
            If Aloma.Inf_InvMensual(mes0, 1) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "0"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If
        ' Monthly services report. ReportedeServicios prepares the "Itempo" data when Istodaymismo
        ' is set, and the report shares the Label1 code "18" with keys 13 and 29.
        If key1 = 15 Then
            mes0 = Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year)
            If Istodaymismo Then
                mes0 = "Itempo"
                ReportedeServicios(mes0)
            End If
            If Aloma.Inf_de_Servicios(mes0) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "18"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If
        ' Same hidden-form pipeline as key 10, except the command triggered on RventasNew is the
        ' departments menu item.
        If key1 = 16 Then
            Dim mes1 As String
            Dim mesj As String
            mes1 = Format(fecha1.Day, "00") & "-" & Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year)
            mesj = Format(fecha2.Day, "00") & "-" & Format(fecha2.Month, "00") & "-" & CStr(fecha2.Year)

            RventasNew.Text = "Reporte de Ventas del día " & mes1
            RventasNew.Date1.Enabled = True
            RventasNew.Date2.Enabled = True
            RventasNew.InicioReporte()
            RventasNew.CmbMoving.Enabled = False
            RventasNew.CmbMoving.Text = "POR RANGO"
            RventasNew.lblCriterio.Text = "Todos"
            RventasNew.Date1.Value = CDate(mes1)
            RventasNew.Date2.Value = CDate(mesj)
            If RventasNew.CargarRepDocs("Todos", "", mes1, mesj, RventasNew.CmbMoving.Text, RventasNew.lblCriterio.Text, True, False, Mone.ToString, 0) = True Then
                If RventasNew.Db1.Rows.Count > 0 Then
                    RventasNew.Show()
                    RventasNew.DepartamentosToolStripMenuItem.PerformClick()
                    RventasNew.Close()
                    RventasNew.Dispose()
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If
        End If
        ' Keys 17, 18 and 19 are the monthly counterparts of 4, 5 and 6, with grouping 3, 2 and 1
        ' stored in lblmor.Tag. Unlike the daily versions, there is no second sold-products pass
        ' before the purpose data is read with Rep_EpropositoMensual.
        If key1 = 17 Then
            mes0 = Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year)
            If Istodaymismo Then
                mes0 = "Itempo"
                ReportePorDepartamento(mes0, 3)
            End If
            If Aloma.Inf_DepMarProv_mensual(mes0, 3) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "16"
                If Aloma.Rep_EpropositoMensual(mes0, 0) = True Then
                    Lreports.lblmor.Tag = 3
                    Lreports.lblmor.Text = "Doble Click sobre la Registro Seleccionado para ver mas detalles"
                End If
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If
        If key1 = 18 Then
            mes0 = Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year)
            If Istodaymismo Then
                mes0 = "Itempo"
                ReportePorDepartamento(mes0, 2)
            End If
            If Aloma.Inf_DepMarProv_mensual(mes0, 2) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "16"
                If Aloma.Rep_EpropositoMensual(mes0, 0) = True Then
                    Lreports.lblmor.Tag = 2
                    Lreports.lblmor.Text = "Doble Click sobre la Registro Seleccionado para ver mas detalles"
                End If
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If
        If key1 = 19 Then
            mes0 = Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year)
            If Istodaymismo Then
                mes0 = "Itempo"
                ReportePorDepartamento(mes0, 1)
            End If
            If Aloma.Inf_DepMarProv_mensual(mes0, 1) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "16"
                If Aloma.Rep_EpropositoMensual(mes0, 0) = True Then
                    Lreports.lblmor.Tag = 1
                    Lreports.lblmor.Text = "Doble Click sobre la Registro Seleccionado para ver mas detalles"
                End If
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If
        ' Month-level removed items: second flag 1, third flag 0 (see key 7).
        If key1 = 20 Then
            Dim x1 As String
            x1 = Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year)

            If Aloma.Inf_RemovidosFromSeald(x1, 1, 0) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "27"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If
        ' Sales for the month that starts at fecha1. fecha2 is ignored; the end of the range is
        ' computed below.
        If key1 = 21 Then 'ventas del mes
            Dim mes1 As String
            Dim mesj As String
            Dim x1 As Date
            mes1 = Format(fecha1.Day, "00") & "-" & Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year)

            RventasNew.Text = "Reporte de Ventas del mes " & mes1
            RventasNew.Date1.Enabled = True
            RventasNew.Date2.Enabled = True
            RventasNew.InicioReporte()
            RventasNew.CmbMoving.Enabled = False
            RventasNew.CmbMoving.Text = "POR RANGO"
            RventasNew.lblCriterio.Text = "Todos"
            RventasNew.Date1.Value = CDate(mes1)
            ' The end day is one month after fecha1, minus one day. For example, fecha1 on day 1
            ' of month 4 steps to day 1 of month 5, then back to day 30 of month 4. Starting on
            ' day 15 instead ends on day 14 of the following month. Each step goes through
            ' ToString and CDate, so the parse follows the current culture.
            x1 = CDate(DateAdd(DateInterval.Month, 1, fecha1).ToString)
            x1 = CDate(DateAdd(DateInterval.Day, -1, x1).ToString)

            mesj = Format(x1.Day, "00") & "-" & Format(x1.Month, "00") & "-" & CStr(x1.Year)
            ' The computed end is capped at the date shown in Main.LblFecaja, so the range never
            ' extends past that date. If LblFecaja holds text CDate cannot read, the conversion
            ' throws here.
            Dim krt As Date = CDate(Main.LblFecaja.Text)
            If x1 > krt Then
                mesj = Format(krt.Day, "00") & "-" & Format(krt.Month, "00") & "-" & CStr(krt.Year)
            End If
            ' Date2 is set from the already capped text, so the picker and CargarRepDocs always
            ' agree on the end day.
            RventasNew.Date2.Value = CDate(mesj)
            If RventasNew.CargarRepDocs("Todos", "", mes1, mesj, RventasNew.CmbMoving.Text, RventasNew.lblCriterio.Text, True, False, Mone.ToString, 0) = True Then
                RventasNew.MdiParent = Main
                RventasNew.Show()
                Return True
            Else
                Return False
            End If
        End If
        ' Same month window and cap as key 21. The rest follows the hidden-form pipeline of key
        ' 10, ending with the profit menu item.
        If key1 = 22 Then
            Dim mes1 As String
            Dim mesj As String
            Dim x1 As Date
            mes1 = Format(fecha1.Day, "00") & "-" & Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year)

            RventasNew.Text = "Reporte de Ventas del día " & mes1
            RventasNew.Date1.Enabled = True
            RventasNew.Date2.Enabled = True
            RventasNew.InicioReporte()
            RventasNew.CmbMoving.Enabled = False
            RventasNew.CmbMoving.Text = "POR RANGO"
            RventasNew.lblCriterio.Text = "Todos"
            RventasNew.Date1.Value = CDate(mes1)
            x1 = CDate(DateAdd(DateInterval.Month, 1, fecha1).ToString)
            x1 = CDate(DateAdd(DateInterval.Day, -1, x1).ToString)

            mesj = Format(x1.Day, "00") & "-" & Format(x1.Month, "00") & "-" & CStr(x1.Year)
            Dim krt As Date = CDate(Main.LblFecaja.Text)
            If x1 > krt Then
                mesj = Format(krt.Day, "00") & "-" & Format(krt.Month, "00") & "-" & CStr(krt.Year)
            End If
            RventasNew.Date2.Value = CDate(mesj)
            If RventasNew.CargarRepDocs("Todos", "", mes1, mesj, RventasNew.CmbMoving.Text, RventasNew.lblCriterio.Text, True, False, Mone.ToString, 0) = True Then
                If RventasNew.Db1.Rows.Count > 0 Then
                    RventasNew.Show()
                    RventasNew.ReporteDeUtilidadOGananciaToolStripMenuItem.PerformClick()
                    RventasNew.Close()
                    RventasNew.Dispose()
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If
        End If
        ' Most sold products for the month. Inf_ProductosMostSealedMonth is called with True here
        ' and with False in key 32. Both prepare "Itempo" data through ReportedeInventarios and
        ' use Label1 code "10".
        If key1 = 23 Then
            mes0 = Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year)
            If Istodaymismo Then
                mes0 = "Itempo"
                ReportedeInventarios(mes0, False)
            End If
            If Aloma.Inf_ProductosMostSealedMonth(mes0, True) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "10"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If

        ' Opens the Libros form in month mode for fecha1. The Tag text set on the next line is
        ' what the existing comment refers to.
        If key1 = 24 Then
            Libros.Tag = "Reporte remoto" 'pal adios de la pantalla de libros
            Libros.date1.Value = fecha1
            Libros.cmbmoving.Text = "Mes"
            Libros.cmbmodo.Text = "Completo"
            ' PreparoCriterio runs before Mostrardato, and both receive the combo text just
            ' assigned. The branch returns True without checking either result.
            Libros.PreparoCriterio(Libros.cmbmoving.Text)
            Libros.Mostrardato(Libros.cmbmoving.Text)
            Libros.MdiParent = Main
            Libros.Show()
            Return True
        End If

        ' Security report for a month, keyed "MMYYYY" with no separator (month 3 gives "03" and
        ' the year). Keys 68, 72 and 73 reuse the same month text and add a day text and/or a
        ' user.
        If key1 = 25 Then
            Dim mes1 As String = Format(fecha1.Month, "00") & CStr(fecha1.Year)
            If Aloma.Inf_Seguridad(mes1, "", "") = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "11"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If

        ' Day-level removed items with the second flag set to 0 and the third flag set to 1 (see
        ' key 7).
        If key1 = 26 Then
            Dim x1 As String
            x1 = Format(fecha1.Day, "00") & "-" & Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year)

            If Aloma.Inf_RemovidosFromSeald(x1, 0, 1) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "27"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If

        ' Month-level removed items with both flags set to 1 (see key 7).
        If key1 = 27 Then
            Dim x1 As String
            x1 = Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year)

            If Aloma.Inf_RemovidosFromSeald(x1, 1, 1) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "27"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If

        ' Day inventory snapshot. The text "Dai-imag" is prefixed to the key in both calls. For
        ' today the key is "Dai-imag" followed by "Itempo"; otherwise it is "Dai-imag" followed by
        ' the "dd-MM-YYYY" day.
        If key1 = 28 Then
            mes0 = Format(fecha1.Day, "00") & "-" & Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year)
            If Istodaymismo Then
                mes0 = "Itempo"
                ReportedeInventarios("Dai-imag" & mes0, False)
            End If
            If Aloma.Inf_InvMensual("Dai-imag" & mes0, 0) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "0"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If
        ' Identical to key 13: services sold on the chosen day.
        If key1 = 29 Then
            mes0 = Format(fecha1.Day, "00") & "-" & Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year)
            If Istodaymismo Then
                mes0 = "Itempo"
                ReportedeServiciosVendidosDiario(mes0)
            End If
            If Aloma.Inf_ServiciosVendidosporDia(mes0) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "18"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If
        ' Libros in range mode, using both dates. The sequence and the unconditional True are the
        ' same as key 24.
        If key1 = 30 Then
            Libros.Tag = "Reporte remoto" 'pal adios de la pantalla de libros
            Libros.date1.Value = fecha1
            Libros.date2.Value = fecha2
            Libros.cmbmoving.Text = "Rango"
            Libros.cmbmodo.Text = "Completo"
            Libros.PreparoCriterio(Libros.cmbmoving.Text)
            Libros.Mostrardato(Libros.cmbmoving.Text)
            Libros.MdiParent = Main
            Libros.Show()
            Return True
        End If
        ' Range sales in RventasNew. The flow is identical to key 8 apart from the window title
        ' and the moment CmbMoving is disabled.
        If key1 = 31 Then 'Ventas Rango
            Dim mes1 As String
            Dim mesj As String
            mes1 = Format(fecha1.Day, "00") & "-" & Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year)
            mesj = Format(fecha2.Day, "00") & "-" & Format(fecha2.Month, "00") & "-" & CStr(fecha2.Year)

            RventasNew.Text = "Reporte de Ventas del Rango " & mes1
            RventasNew.Date1.Enabled = True
            RventasNew.Date2.Enabled = True
            RventasNew.InicioReporte()
            RventasNew.CmbMoving.Enabled = False
            RventasNew.CmbMoving.Text = "POR RANGO"
            RventasNew.lblCriterio.Text = "Todos"
            RventasNew.Date1.Value = CDate(mes1)
            RventasNew.Date2.Value = CDate(mesj)
            If RventasNew.CargarRepDocs("Todos", "", mes1, mesj, RventasNew.CmbMoving.Text, RventasNew.lblCriterio.Text, True, False, Mone.ToString, 0) = True Then
                RventasNew.MdiParent = Main
                RventasNew.Show()
                Return True
            Else
                Return False
            End If
        End If
        ' Counterpart of key 23 with False passed to Inf_ProductosMostSealedMonth.
        If key1 = 32 Then
            mes0 = Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year)
            If Istodaymismo Then
                mes0 = "Itempo"
                ReportedeInventarios(mes0, False)
            End If
            If Aloma.Inf_ProductosMostSealedMonth(mes0, False) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "10"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If

        ' Movement report over a day range. Inf_EPrepareRangoFullNew takes two day texts, two
        ' empty strings and five further values. The fifth value is 0 here, 1 in key 34, 2 in 35,
        ' 4 in 55 and 5 in 101. The sixth is 1 only in keys 99 and 100. The seventh carries a
        ' client or seller id in keys 82, 83, 99 and 100. The eighth is 1 in key 88 and 2 in key
        ' 89.
        If key1 = 33 Then ' movimientos RANGO
            If Aloma.Inf_EPrepareRangoFullNew(Format(fecha1.Day, "00") & "-" & Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year), Format(fecha2.Day, "00") & "-" & Format(fecha2.Month, "00") & "-" & CStr(fecha2.Year), "", "", 0, 0, "", 0) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "3"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If

        ' Same range call as key 33 with fifth value 1.
        If key1 = 34 Then 'Movimientos de rango mensual
            If Aloma.Inf_EPrepareRangoFullNew(Format(fecha1.Day, "00") & "-" & Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year), Format(fecha2.Day, "00") & "-" & Format(fecha2.Month, "00") & "-" & CStr(fecha2.Year), "", "", 1, 0, "", 0) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "3"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If

        ' Same range call as key 33 with fifth value 2.
        If key1 = 35 Then 'Servicios vendidos en rango
            If Aloma.Inf_EPrepareRangoFullNew(Format(fecha1.Day, "00") & "-" & Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year), Format(fecha2.Day, "00") & "-" & Format(fecha2.Month, "00") & "-" & CStr(fecha2.Year), "", "", 2, 0, "", 0) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "3"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If

        ' Keys 36 to 39 call Inf_Prod_Ing_Ajus for a month ("MMYYYY") with modes 3, 1, 0 and 2 and
        ' an empty day. Keys 40 to 43 repeat the same modes with the day as "dd/MM/YYYY". All
        ' eight share the Label1 code "4".
        If key1 = 36 Then 'extra productos
            If Aloma.Inf_Prod_Ing_Ajus(Format(fecha1.Month, "00") & CStr(fecha1.Year), 3, "") = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "4"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If
        ' Mode 1 of the monthly adjustment report; same flow as key 36.
        If key1 = 37 Then 'extra productoS
            If Aloma.Inf_Prod_Ing_Ajus(Format(fecha1.Month, "00") & CStr(fecha1.Year), 1, "") = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "4"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If
        ' Mode 0 of the monthly adjustment report; same flow as key 36.
        If key1 = 38 Then 'extra Servicios
            If Aloma.Inf_Prod_Ing_Ajus(Format(fecha1.Month, "00") & CStr(fecha1.Year), 0, "") = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "4"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If
        ' Mode 2 of the monthly adjustment report; same flow as key 36.
        If key1 = 39 Then 'extra Servicios
            If Aloma.Inf_Prod_Ing_Ajus(Format(fecha1.Month, "00") & CStr(fecha1.Year), 2, "") = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "4"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If

        ' Day-level version of key 36. The month text is still passed first, and the
        ' slash-separated day narrows it.
        If key1 = 40 Then 'extra productos DIARIO
            If Aloma.Inf_Prod_Ing_Ajus(Format(fecha1.Month, "00") & CStr(fecha1.Year), 3, Format(fecha1.Day, "00") & "/" & Format(fecha1.Month, "00") & "/" & CStr(fecha1.Year)) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "4"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If
        ' Day-level version of key 37, with the same month and day texts as key 40.
        If key1 = 41 Then 'extra productoS
            If Aloma.Inf_Prod_Ing_Ajus(Format(fecha1.Month, "00") & CStr(fecha1.Year), 1, Format(fecha1.Day, "00") & "/" & Format(fecha1.Month, "00") & "/" & CStr(fecha1.Year)) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "4"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If
        ' Day-level version of key 38, with the same month and day texts as key 40.
        If key1 = 42 Then 'extra Servicios
            If Aloma.Inf_Prod_Ing_Ajus(Format(fecha1.Month, "00") & CStr(fecha1.Year), 0, Format(fecha1.Day, "00") & "/" & Format(fecha1.Month, "00") & "/" & CStr(fecha1.Year)) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "4"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If
        ' Day-level version of key 39, with the same month and day texts as key 40.
        If key1 = 43 Then 'extra Servicios
            If Aloma.Inf_Prod_Ing_Ajus(Format(fecha1.Month, "00") & CStr(fecha1.Year), 2, Format(fecha1.Day, "00") & "/" & Format(fecha1.Month, "00") & "/" & CStr(fecha1.Year)) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "4"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If

        ' Service controls for one day, given as a dash month text plus a slash day text, in mode
        ' 0. Key 51 uses mode 2 with the same texts, and key 53 passes an empty day for the whole
        ' month. All three use code "14".
        If key1 = 44 Then
            mes0 = Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year)
            Dim xx = Format(fecha1.Day, "00") & "/" & Format(fecha1.Month, "00") & "/" & CStr(fecha1.Year)
            If Aloma.Inf_de_ServiciosCTRLS(mes0, xx, 0) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "14"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If
        ' Mode 1 of the daily sold-products report; apart from the mode it matches key 2.
        If key1 = 45 Then
            mes0 = Format(fecha1.Day, "00") & "-" & Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year)
            If Istodaymismo Then
                mes0 = "Itempo"
                ReportedeProductosVendidosDiario(mes0)
            End If
            If Aloma.Inf_ProdVendidosporDia(mes0, 1) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "1"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If
        ' Mode 2 of the daily sold-products report; apart from the mode it matches key 2.
        If key1 = 46 Then
            mes0 = Format(fecha1.Day, "00") & "-" & Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year)
            If Istodaymismo Then
                mes0 = "Itempo"
                ReportedeProductosVendidosDiario(mes0)
            End If
            If Aloma.Inf_ProdVendidosporDia(mes0, 2) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "1"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If
        ' Mode 3 of the daily sold-products report; apart from the mode it matches key 2.
        If key1 = 47 Then
            mes0 = Format(fecha1.Day, "00") & "-" & Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year)
            If Istodaymismo Then
                mes0 = "Itempo"
                ReportedeProductosVendidosDiario(mes0)
            End If
            If Aloma.Inf_ProdVendidosporDia(mes0, 3) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "1"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If
        ' This lot list works only for today. Any other date returns False at once, with no
        ' message, and neither date is used.
        If key1 = 48 Then 'PAPIRUS de lote
            If Istodaymismo = False Then
                Return False
            End If
            ' Key 48 passes (True, True) and key 49 passes (False, False). Both use Label1 code
            ' "9", which they share with keys 50 and 52.
            If Aloma.Rep_LotesAll_List(True, True) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "9"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If
        ' Today-only like key 48, but both lot-list flags are False.
        If key1 = 49 Then 'PAPIRUS de lote
            If Istodaymismo = False Then
                Return False
            End If
            If Aloma.Rep_LotesAll_List(False, False) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "9"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If

        ' Today-only, date-free list; Rep_Product_VenceAgota_list is called with 0 here and with 1
        ' in key 52.
        If key1 = 50 Then 'REAL VS CRITICOS DE LOTES
            If Istodaymismo = False Then
                Return False
            End If
            If Aloma.Rep_Product_VenceAgota_list(0) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "9"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If

        ' Mode 2 of the service-controls day report (see key 44).
        If key1 = 51 Then
            mes0 = Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year)
            Dim xx = Format(fecha1.Day, "00") & "/" & Format(fecha1.Month, "00") & "/" & CStr(fecha1.Year)
            If Aloma.Inf_de_ServiciosCTRLS(mes0, xx, 2) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "14"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If
        ' Same as key 50 with argument 1.
        If key1 = 52 Then 'REAL VS CRITICOS DE LOTES
            If Istodaymismo = False Then
                Return False
            End If
            If Aloma.Rep_Product_VenceAgota_list(1) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "9"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If
        ' Whole-month service controls: an empty day text and mode 0.
        If key1 = 53 Then 'informe de servicios mensual
            mes0 = Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year)
            If Aloma.Inf_de_ServiciosCTRLS(mes0, "", 0) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "14"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If

        ' Today-only sizes and colours list. Label1 is given the number 25, which is implicitly
        ' converted to the text "25".
        If key1 = 54 Then 'TALLAS Y COLORES
            If Istodaymismo = False Then
                Return False
            End If
            If Aloma.Rep_TallasyColores_List(0) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = 25
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If
        ' Range call with fifth value 4 (see key 33).
        If key1 = 55 Then 'rango de documentos con propositos especiales vendidos
            If Aloma.Inf_EPrepareRangoFullNew(Format(fecha1.Day, "00") & "-" & Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year), Format(fecha2.Day, "00") & "-" & Format(fecha2.Month, "00") & "-" & CStr(fecha2.Year), "", "", 4, 0, "", 0) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "3"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If

        ' Management report for one day; the single argument is the dash-separated day text, and
        ' the Label1 code is "5".
        If key1 = 56 Then 'Gerencia Vancas
            If Aloma.Inf_PreparaGerenAdmin(Format(fecha1.Day, "00") & "-" & Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year)) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "5"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If
        ' Cheque report for a month. Inf_ChequesInt gets mode 0 here and mode 1 in key 58; both
        ' use Label1 code "6".
        If key1 = 57 Then 'Informe de Cheques Ingresados
            Dim mes1 As String = Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year)
            If Aloma.Inf_ChequesInt(mes1, 0) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "6"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If
        If key1 = 58 Then 'Informe de Cheques Egresados
            Dim mes1 As String = Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year)
            If Aloma.Inf_ChequesInt(mes1, 1) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "6"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If

        ' Most sold products for one day. Inf_ProductosMostSealedDay gets True here and False in
        ' key 65. For today, ReportedeProductosVendidosDiario prepares the data first.
        If key1 = 60 Then
            mes0 = Format(fecha1.Day, "00") & "-" & Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year)
            If Istodaymismo Then
                mes0 = "Itempo"
                ReportedeProductosVendidosDiario(mes0)
            End If
            If Aloma.Inf_ProductosMostSealedDay(mes0, True) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "10"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If
        ' Monthly production inventory. ReportedeProduccionInventarios may run twice: first with
        ' "Itempo" when Istodaymismo is set, ignoring its result, and then always with "temp1".
        ' Only the second result decides whether the Aloma call is made.
        If key1 = 61 Then
            mes0 = Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year)
            If Istodaymismo Then
                mes0 = "Itempo"
                ReportedeProduccionInventarios(mes0)
            End If
            ' A False from the "temp1" pass returns False before Inf_InvProduccMensual is reached.
            If ReportedeProduccionInventarios("temp1") = True Then
                If Aloma.Inf_InvProduccMensual(mes0, 0) = True Then
                    Lreports.lbltitulor.Text = lbltitulo.Text
                    Lreports.MdiParent = Main
                    Lreports.Label1.Text = "8"
                    Lreports.Show()
                    Return True
                Else
                    Return False
                End If
            Else
                Return False
            End If
        End If
        ' Balance report for a day. The first argument to Inf_PreparaGerenAdmiSaldos is 0 here and
        ' 1 in key 63; both use Label1 code "44".
        If key1 = 62 Then 'Gerencia Saldos de Vancas
            If Aloma.Inf_PreparaGerenAdmiSaldos(0, Format(fecha1.Day, "00") & "-" & Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year)) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "44"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If
        If key1 = 63 Then 'Gerencia Saldos de Vancas
            If Aloma.Inf_PreparaGerenAdmiSaldos(1, Format(fecha1.Day, "00") & "-" & Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year)) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "44"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If
        ' Special items for a month: dash month text and an empty day. Key 66 passes the slash day
        ' text as well, and both use code "12".
        If key1 = 64 Then 'Seguridado por mensual
            If Aloma.Inf_EspecialesAll(Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year), "") = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "12"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If
        ' Counterpart of key 60 with False.
        If key1 = 65 Then
            mes0 = Format(fecha1.Day, "00") & "-" & Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year)
            If Istodaymismo Then
                mes0 = "Itempo"
                ReportedeProductosVendidosDiario(mes0)
            End If
            If Aloma.Inf_ProductosMostSealedDay(mes0, False) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "10"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If
        ' Special items for one day; same call as key 64 but with the slash day text.
        If key1 = 66 Then 'Seguridado por diario
            If Aloma.Inf_EspecialesAll(Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year), Format(fecha1.Day, "00") & "/" & Format(fecha1.Month, "00") & "/" & CStr(fecha1.Year)) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "12"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If

        ' Security report for one day, with an empty user argument; the month text has no
        ' separator (see key 25).
        If key1 = 68 Then 'Seguridado por diario
            If Aloma.Inf_Seguridad(Format(fecha1.Month, "00") & CStr(fecha1.Year), Format(fecha1.Day, "00") & "/" & Format(fecha1.Month, "00") & "/" & CStr(fecha1.Year), "") = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "11"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If

        ' Own consumption for one day: dash month text plus slash day text. Key 70 leaves the day
        ' empty for the whole month. Both use code "19".
        If key1 = 69 Then 'CONSUMOS PROPIOS OTROS DIARIO
            If Aloma.Rep_ConsumosPropios(Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year), Format(fecha1.Day, "00") & "/" & Format(fecha1.Month, "00") & "/" & CStr(fecha1.Year)) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "19"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If

        ' Whole-month own consumption; the day argument is empty.
        If key1 = 70 Then 'CONSUMOS PROPIOS OTROS Mensual
            If Aloma.Rep_ConsumosPropios(Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year), "") = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "19"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If

        ' Today-only extra audit report with no date arguments at all.
        If key1 = 71 Then 'AUDITORIAS EXTRAS
            If Istodaymismo = False Then
                Return False
            End If
            If Aloma.Rep_Product_AuditoriaEXT() = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "21"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If

        ' Security report for one day, filtered by a user chosen in listasimple.
        If key1 = 72 Then 'seguriados diaria por usuario
            ' yumanyitemp is shared with the picker. It is cleared first so that a value left from
            ' an earlier dialog is not taken as a new choice; the code then reads it back after
            ' the dialog returns.
            yumanyitemp = ""
            ' The dialog opens only when PrepararListados(12) returns True. Otherwise yumanyitemp
            ' stays empty and the error path below runs.
            If listasimple.PrepararListados(12) = True Then listasimple.ShowDialog()
            If yumanyitemp <> "" Then
                If Aloma.Inf_Seguridad(Format(fecha1.Month, "00") & CStr(fecha1.Year), Format(fecha1.Day, "00") & "/" & Format(fecha1.Month, "00") & "/" & CStr(fecha1.Year), yumanyitemp) = True Then
                    Lreports.lbltitulor.Text = lbltitulo.Text
                    Lreports.MdiParent = Main
                    Lreports.Label1.Text = "11"
                    Lreports.Show()
                    Return True
                Else
                    Return False
                End If
            Else
                ' On the empty-selection path the picker is disposed before the message. The
                ' Lreports path does not dispose it.
                listasimple.Dispose()
                MsgBox("¡No se pudo seleccionar un usuario válido!", MsgBoxStyle.Exclamation, "Error de Datos")
                Return False
            End If
        End If

        ' Monthly security report for a chosen user: the same picker as key 72, with an empty day
        ' text.
        If key1 = 73 Then 'seguriados mensual por prepedor
            yumanyitemp = ""
            If listasimple.PrepararListados(12) = True Then listasimple.ShowDialog()
            If yumanyitemp <> "" Then
                If Aloma.Inf_Seguridad(Format(fecha1.Month, "00") & CStr(fecha1.Year), "", yumanyitemp) = True Then
                    Lreports.lbltitulor.Text = lbltitulo.Text
                    Lreports.MdiParent = Main
                    Lreports.Label1.Text = "11"
                    Lreports.Show()
                    Return True
                Else
                    Return False
                End If
            Else
                listasimple.Dispose()
                MsgBox("¡No se pudo seleccionar un usuario válido!", MsgBoxStyle.Exclamation, "Error de Datos")
                Return False
            End If
        End If

        ' Whole-month XZ report. The start is always day 01 of fecha1's month, as "01/MM/YYYY".
        ' The end is whatever Fin_del_Mes returns for fecha2's default text form.
        If key1 = 74 Then 'X Z GENERAL
            Dim ini0 As String = "01/" & Format(fecha1.Month, "00") & "/" & CStr(fecha1.Year)
            Dim fin0 As String = Fin_del_Mes(CStr(fecha2))
            If Aloma.Rep_XZ(ini0, fin0, "", "", Mone.ToString()) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "28"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If

        ' XZ report for an exact day range, both ends "dd/MM/YYYY".
        If key1 = 75 Then 'X Z GENERAL DIARIO 
            Dim ini0 As String = Format(fecha1.Day, "00") & "/" & Format(fecha1.Month, "00") & "/" & CStr(fecha1.Year)
            Dim fin0 As String = Format(fecha2.Day, "00") & "/" & Format(fecha2.Month, "00") & "/" & CStr(fecha2.Year)
            If Aloma.Rep_XZ(ini0, fin0, "", "", Mone.ToString()) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "28"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If

        ' Balances and pendings. This only runs for today: the "Itempo" preparation happens first,
        ' and any other date shows a message and returns False.
        If key1 = 76 Then 'Saldos Y Pendientes GENERAL 
            mes0 = Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year)
            If Istodaymismo Then
                mes0 = "Itempo"
                ReporteGerencialInventarioAll(mes0)
            Else
                MsgBox("Este reporte solo aplica al dia de hoy o mensual, no disponible para dias anteriores", MsgBoxStyle.Exclamation, "Reporte fuera de fecha")
                Return False
            End If
            ' The result is shown in Web1, not Lreports, so no title or Label1 code is set.
            If Aloma.Rep_GerencialInventarioAll(mes0) = True Then
                Web1.MdiParent = Main
                Web1.Show()
                Return True
            Else
                Return False
            End If
        End If
        ' Monthly version of key 76 without a today check or preparation; it always reads the
        ' "MM-YYYY" month text.
        If key1 = 77 Then 'Saldos Y Pendientes mensual
            mes0 = Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year)
            If Aloma.Rep_GerencialInventarioAll(mes0) = True Then
                Web1.MdiParent = Main
                Web1.Show()
                Return True
            Else
                Return False
            End If
        End If

        ' Cash-register transactions for a month, with an empty day. Label1 gets the number 30,
        ' implicitly converted to "30".
        If key1 = 78 Then 'INFORME DE TRANSACCIONES EN CAJAS
            mes0 = Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year)
            If Aloma.Inf_RepTranscajasMoney(mes0, "") = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = 30
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If

        ' Same report for one day. The day text is dash-separated ("dd-MM-YYYY"), unlike the slash
        ' day texts used by most other day filters.
        If key1 = 79 Then 'INFORME DE TRANSACCIONES EN CAJAS
            Dim dia0 As String = Format(fecha1.Day, "00") & "-" & Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year)
            mes0 = Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year)
            If Aloma.Inf_RepTranscajasMoney(mes0, dia0) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = 30
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If

        ' Register log for one day, filtered by user.
        If key1 = 80 Then 'informes DE VITACORA A CAJAS GASTOS POR USUARIO
            Dim areports As Boolean = True
            yumanyitemp = ""
            ' The picker is offered only when OperaStar is True. If OperaStar is False, or if
            ' PrepararListados fails, areports stays True and the report runs with an empty user
            ' text. Only a dialog that closes without setting yumanyitemp leads to the error path.
            If OperaStar = True Then
                If listasimple.PrepararListados(12) = True Then
                    listasimple.ShowDialog()
                    If yumanyitemp = "" Then areports = False
                End If
            End If
            If areports = True Then
                Dim ddia As String = Format(fecha1.Day, "00") & "-" & Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year)
                If Aloma.Inf_RepVitacoPorCajasUserMoneyI(ddia, yumanyitemp, 0) = True Then
                    ' The chosen user is appended to the title. With no picker it adds just a
                    ' trailing space.
                    Lreports.lbltitulor.Text = lbltitulo.Text & " " + yumanyitemp
                    Lreports.MdiParent = Main
                    Lreports.Label1.Text = 30
                    Lreports.Show()
                    Return True
                Else
                    Return False
                End If
            Else
                listasimple.Dispose()
                MsgBox("¡No se pudo seleccionar un usuario válido!", MsgBoxStyle.Exclamation, "Error de Datos")
                Return False
            End If
        End If

        ' Same flow as key 80, but the picker is list 9, the failure message names an equipment
        ' item, and Inf_RepVitacoPorCajasUserMoneyI gets mode 1.
        If key1 = 81 Then 'informes DE VITACORA A CAJAS GASTOS POR REGISTRE DE COADUBE
            Dim ddia As String = Format(fecha1.Day, "00") & "-" & Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year)
            Dim areports As Boolean = True
            yumanyitemp = ""
            If OperaStar = True Then
                If listasimple.PrepararListados(9) = True Then
                    listasimple.ShowDialog()
                    If yumanyitemp = "" Then areports = False
                End If
            End If
            If areports = True Then
                If Aloma.Inf_RepVitacoPorCajasUserMoneyI(ddia, yumanyitemp, 1) = True Then
                    Lreports.lbltitulor.Text = lbltitulo.Text & " " + yumanyitemp
                    Lreports.MdiParent = Main
                    Lreports.Label1.Text = 30
                    Lreports.Show()
                    Return True
                Else
                    Return False
                End If
            Else
                listasimple.Dispose()
                MsgBox("¡No se pudo seleccionar un Equipo válido!", MsgBoxStyle.Exclamation, "Error de Datos")
                Return False
            End If
        End If

        ' Client history over a day range. The client is picked in ListaClientes, and its id is
        ' passed as the seventh argument of the range call.
        If key1 = 82 Then 'historico de cliente
            yumanyitemp = ""
            ' A visible ListaClientes is closed first, and MdiParent is cleared because WinForms
            ' refuses ShowDialog on a form that is an MDI child.
            If ListaClientes.Visible Then ListaClientes.Close()
            ListaClientes.MdiParent = Nothing
            ListaClientes.chkopcion.Text = "Agregar Resultados a Reportes H"
            ListaClientes.ShowDialog()
            ' A "|" is appended before splitting so the array always has at least two entries. An
            ' empty yumanyitemp gives {"", ""}, and "id|name" gives {"id", "name", ""}, so uk(1)
            ' is always readable.
            Dim uk() As String = Split(yumanyitemp & "|", "|")
            If uk(0) <> "" Then
                If Aloma.Inf_EPrepareRangoFullNew(Format(fecha1.Day, "00") & "-" & Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year), Format(fecha2.Day, "00") & "-" & Format(fecha2.Month, "00") & "-" & CStr(fecha2.Year), "", "", 0, 0, uk(0), 0) = True Then
                    ' The second field, the text after the first "|", is appended to the title.
                    Lreports.lbltitulor.Text = lbltitulo.Text & " " + uk(1)
                    Lreports.MdiParent = Main
                    Lreports.Label1.Text = "3"
                    Lreports.Show()
                    Return True
                Else
                    Return False
                End If
            Else
                ListaClientes.Dispose()
                MsgBox("¡No se pudo seleccionar un Cliente específico!", MsgBoxStyle.Exclamation, "Error de Datos")
                Return False
            End If
        End If

        ' Identical to key 82: the same dialog, range call and messages.
        If key1 = 83 Then 'historico de PROVEEDOR
            yumanyitemp = ""
            If ListaClientes.Visible Then ListaClientes.Close()
            ListaClientes.MdiParent = Nothing
            ListaClientes.chkopcion.Text = "Agregar Resultados a Reportes H"
            ListaClientes.ShowDialog()
            Dim uk() As String = Split(yumanyitemp & "|", "|")
            If uk(0) <> "" Then
                If Aloma.Inf_EPrepareRangoFullNew(Format(fecha1.Day, "00") & "-" & Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year), Format(fecha2.Day, "00") & "-" & Format(fecha2.Month, "00") & "-" & CStr(fecha2.Year), "", "", 0, 0, uk(0), 0) = True Then
                    Lreports.lbltitulor.Text = lbltitulo.Text & " " + uk(1)
                    Lreports.MdiParent = Main
                    Lreports.Label1.Text = "3"
                    Lreports.Show()
                    Return True
                Else
                    Return False
                End If
            Else
                ListaClientes.Dispose()
                MsgBox("¡No se pudo seleccionar un Cliente específico!", MsgBoxStyle.Exclamation, "Error de Datos")
                Return False
            End If
        End If

        ' Register log for one day by operator or equipment. Nothing is shown in Lreports here;
        ' the values it holds after the data call are handed to Espreports instead.
        If key1 = 84 Then 'VITACORA DIARIO POR USUARIO O EQUIPO
            Dim ddia As String = Format(fecha1.Day, "00") & "-" & Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year)
            ' Replace starting at position 1 swaps every dash, so "05-03-YYYY" becomes
            ' "05/03/YYYY".
            Dim ddia_2 As String = Replace(ddia, "-", "/", 1)
            Dim ddetail As String
            Dim areports As Boolean = True
            yumanyitemp = ""
            ' Unlike keys 80 and 81, the picker is offered without an OperaStar check. A failed
            ' PrepararListados still leaves areports True and the user text empty.
            If listasimple.PrepararListados(12) = True Then
                listasimple.ShowDialog()
                If yumanyitemp = "" Then areports = False
            End If
            If areports = True Then
                Dim spreports As New Espreports
                If Aloma.Inf_RepVitacoPorCajasUserMoneyI(ddia, yumanyitemp, 0) = True Then
                    ' The detail is 25 fields joined by "|": "Histórico", the day, lblp4 through
                    ' lblp19, a literal 0, lblp20 through lblp22, then lblp1 through lblp3. It is
                    ' read after Inf_RepVitacoPorCajasUserMoneyI, and any reader of this string
                    ' depends on that field order.
                    ddetail = "Histórico|" + ddia + "|" + Lreports.lblp4.Text + "|" + Lreports.lblp5.Text + "|" + Lreports.lblp6.Text + "|" + Lreports.lblp7.Text + "|" + Lreports.lblp8.Text + "|" + Lreports.lblp9.Text + "|" + Lreports.lblp10.Text + "|" + Lreports.lblp11.Text + "|" + Lreports.lblp12.Text + "|" + Lreports.lblp13.Text + "|" + Lreports.lblp14.Text + "|" + Lreports.lblp15.Text + "|" + Lreports.lblp16.Text + "|" + Lreports.lblp17.Text + "|" + Lreports.lblp18.Text + "|" + Lreports.lblp19.Text + "|" + CStr(0) + "|" + Lreports.lblp20.Text + "|" + Lreports.lblp21.Text + "|" + Lreports.lblp22.Text + "|" + Lreports.lblp1.Text + "|" + Lreports.lblp2.Text + "|" + Lreports.lblp3.Text
                    ' The selected id is passed twice, followed by the slash day and the detail.
                    ' The branch returns True without checking a result.
                    spreports.VitacoradeUsuario(yumanyitemp, yumanyitemp, ddia_2, ddetail)
                    Return True
                Else
                    Return False
                End If
            Else
                listasimple.Dispose()
                MsgBox("¡No se pudo seleccionar un Operador o Equipo válido!", MsgBoxStyle.Exclamation, "Error de Datos")
                Return False
            End If
        End If

        ' Exchange-rate changes for a month with an empty day; key 86 adds a slash day. Both use
        ' code 32.
        If key1 = 85 Then
            mes0 = Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year)
            If Aloma.Inf_RepTasasChange(mes0, "") = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = 32
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If

        ' Day version of key 85, passing the slash day text.
        If key1 = 86 Then
            mes0 = Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year)
            Dim dia0 = Format(fecha1.Day, "00") & "/" & Format(fecha1.Month, "00") & "/" & CStr(fecha1.Year)
            If Aloma.Inf_RepTasasChange(mes0, dia0) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = 32
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If

        ' Discounts over a day range, both ends "dd/MM/YYYY", in mode 0.
        If key1 = 87 Then 'INFORME DE DESCUENTOS
            Dim dia0 = Format(fecha1.Day, "00") & "/" & Format(fecha1.Month, "00") & "/" & CStr(fecha1.Year)
            Dim ddia = Format(fecha2.Day, "00") & "/" & Format(fecha2.Month, "00") & "/" & CStr(fecha2.Year)
            If Aloma.Inf_ReporteDescuentosGral(dia0, ddia, 0) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = 33
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If

        ' Range call with the eighth value 1 (see key 33).
        If key1 = 88 Then
            If Aloma.Inf_EPrepareRangoFullNew(Format(fecha1.Day, "00") & "-" & Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year), Format(fecha2.Day, "00") & "-" & Format(fecha2.Month, "00") & "-" & CStr(fecha2.Year), "", "", 0, 0, "", 1) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "3"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If
        ' Range call with the eighth value 2 (see key 33).
        If key1 = 89 Then 'Reporte de Fidelizacion
            If Aloma.Inf_EPrepareRangoFullNew(Format(fecha1.Day, "00") & "-" & Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year), Format(fecha2.Day, "00") & "-" & Format(fecha2.Month, "00") & "-" & CStr(fecha2.Year), "", "", 0, 0, "", 2) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "3"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If
        ' Keys 90 to 95 list payments for a user picked from list 12. Keys 90, 91 and 92 cover the
        ' month with modes 0, 1 and 2. Keys 93, 94 and 95 add a slash day with the same modes. The
        ' month text is built only after a user was chosen.
        If key1 = 90 Then 'egresos General Mensual por Usuario
            yumanyitemp = ""
            If listasimple.PrepararListados(12) = True Then listasimple.ShowDialog()
            If yumanyitemp <> "" Then
                mes0 = Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year)
                If Aloma.Inf_RepPayOtherListUser(mes0, yumanyitemp, "", 0) = True Then
                    Lreports.lbltitulor.Text = lbltitulo.Text & " " & yumanyitemp
                    Lreports.MdiParent = Main
                    Lreports.Label1.Text = 20
                    Lreports.Show()
                    Return True
                Else
                    Return False
                End If
            Else
                listasimple.Dispose()
                MsgBox("¡No se pudo seleccionar un usuario válido!", MsgBoxStyle.Exclamation, "Error de Datos")
                Return False
            End If
        End If
        ' Monthly user payments in mode 1; same picker flow as key 90.
        If key1 = 91 Then 'egresos General Mensual por Usuario
            yumanyitemp = ""
            If listasimple.PrepararListados(12) = True Then listasimple.ShowDialog()
            If yumanyitemp <> "" Then
                mes0 = Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year)
                If Aloma.Inf_RepPayOtherListUser(mes0, yumanyitemp, "", 1) = True Then
                    Lreports.lbltitulor.Text = lbltitulo.Text & " " & yumanyitemp
                    Lreports.MdiParent = Main
                    Lreports.Label1.Text = 20
                    Lreports.Show()
                    Return True
                Else
                    Return False
                End If
            Else
                listasimple.Dispose()
                MsgBox("¡No se pudo seleccionar un usuario válido!", MsgBoxStyle.Exclamation, "Error de Datos")
                Return False
            End If
        End If
        ' Monthly user payments in mode 2; same picker flow as key 90.
        If key1 = 92 Then 'egresos General Mensual por Usuario
            yumanyitemp = ""
            If listasimple.PrepararListados(12) = True Then listasimple.ShowDialog()
            If yumanyitemp <> "" Then
                mes0 = Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year)
                If Aloma.Inf_RepPayOtherListUser(mes0, yumanyitemp, "", 2) = True Then
                    Lreports.lbltitulor.Text = lbltitulo.Text & " " & yumanyitemp
                    Lreports.MdiParent = Main
                    Lreports.Label1.Text = 20
                    Lreports.Show()
                    Return True
                Else
                    Return False
                End If
            Else
                listasimple.Dispose()
                MsgBox("¡No se pudo seleccionar un usuario válido!", MsgBoxStyle.Exclamation, "Error de Datos")
                Return False
            End If
        End If
        ' Day version of key 90: the month text plus a slash day, mode 0.
        If key1 = 93 Then 'egresos General Mensual por Usuario
            yumanyitemp = ""
            If listasimple.PrepararListados(12) = True Then listasimple.ShowDialog()
            If yumanyitemp <> "" Then
                mes0 = Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year)
                ' The slash day narrows the month text passed just before it.
                Dim ddia As String = Format(fecha1.Day, "00") & "/" & Format(fecha1.Month, "00") & "/" & CStr(fecha1.Year)
                If Aloma.Inf_RepPayOtherListUser(mes0, yumanyitemp, ddia, 0) = True Then
                    Lreports.lbltitulor.Text = lbltitulo.Text & " " & yumanyitemp
                    Lreports.MdiParent = Main
                    Lreports.Label1.Text = 20
                    Lreports.Show()
                    Return True
                Else
                    Return False
                End If
            Else
                listasimple.Dispose()
                MsgBox("¡No se pudo seleccionar un usuario válido!", MsgBoxStyle.Exclamation, "Error de Datos")
                Return False
            End If
        End If
        ' Day version of key 91 in mode 1.
        If key1 = 94 Then 'egresos General Mensual por Usuario
            yumanyitemp = ""
            If listasimple.PrepararListados(12) = True Then listasimple.ShowDialog()
            If yumanyitemp <> "" Then
                mes0 = Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year)
                Dim ddia As String = Format(fecha1.Day, "00") & "/" & Format(fecha1.Month, "00") & "/" & CStr(fecha1.Year)
                If Aloma.Inf_RepPayOtherListUser(mes0, yumanyitemp, ddia, 1) = True Then
                    Lreports.lbltitulor.Text = lbltitulo.Text & " " & yumanyitemp
                    Lreports.MdiParent = Main
                    Lreports.Label1.Text = 20
                    Lreports.Show()
                    Return True
                Else
                    Return False
                End If
            Else
                listasimple.Dispose()
                MsgBox("¡No se pudo seleccionar un usuario válido!", MsgBoxStyle.Exclamation, "Error de Datos")
                Return False
            End If
        End If
        ' Day version of key 92 in mode 2.
        If key1 = 95 Then 'egresos General Mensual por Usuario
            yumanyitemp = ""
            If listasimple.PrepararListados(12) = True Then listasimple.ShowDialog()
            If yumanyitemp <> "" Then
                mes0 = Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year)
                Dim ddia As String = Format(fecha1.Day, "00") & "/" & Format(fecha1.Month, "00") & "/" & CStr(fecha1.Year)
                If Aloma.Inf_RepPayOtherListUser(mes0, yumanyitemp, ddia, 2) = True Then
                    Lreports.lbltitulor.Text = lbltitulo.Text & " " & yumanyitemp
                    Lreports.MdiParent = Main
                    Lreports.Label1.Text = 20
                    Lreports.Show()
                    Return True
                Else
                    Return False
                End If
            Else
                listasimple.Dispose()
                MsgBox("¡No se pudo seleccionar un usuario válido!", MsgBoxStyle.Exclamation, "Error de Datos")
                Return False
            End If
        End If

        ' Today-only product report; Rep_Product_ByDetermination takes no arguments and uses
        ' Label1 code "34".
        If key1 = 96 Then
            If Istodaymismo = False Then
                Return False
            End If
            If Aloma.Rep_Product_ByDetermination() = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "34"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If

        ' Discounts and commissions by product over a slash day range in mode 0. Key 98 uses mode
        ' 1, and both use code 26.
        If key1 = 97 Then 'INFORME DE DESCUENTOS
            Dim dia0 = Format(fecha1.Day, "00") & "/" & Format(fecha1.Month, "00") & "/" & CStr(fecha1.Year)
            Dim ddia = Format(fecha2.Day, "00") & "/" & Format(fecha2.Month, "00") & "/" & CStr(fecha2.Year)
            If Aloma.Inf_ReporteDctoComisionesXProductos(dia0, ddia, 0) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = 26
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If

        ' Mode 1 of the discounts-and-commissions range report; otherwise identical to key 97.
        If key1 = 98 Then 'INFORME DE DESCUENTOS
            Dim dia0 = Format(fecha1.Day, "00") & "/" & Format(fecha1.Month, "00") & "/" & CStr(fecha1.Year)
            Dim ddia = Format(fecha2.Day, "00") & "/" & Format(fecha2.Month, "00") & "/" & CStr(fecha2.Year)
            If Aloma.Inf_ReporteDctoComisionesXProductos(dia0, ddia, 1) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = 26
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If

        ' Seller movements over a day range. The seller comes from list 22, and the range call
        ' gets sixth value 1 with the seller in the seventh slot. Key 100 also sets the fifth
        ' value to 1.
        If key1 = 99 Then 'movimientos por vendedores
            yumanyitemp = ""
            If listasimple.PrepararListados(22) = True Then listasimple.ShowDialog()
            If yumanyitemp <> "" Then
                If Aloma.Inf_EPrepareRangoFullNew(Format(fecha1.Day, "00") & "-" & Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year), Format(fecha2.Day, "00") & "-" & Format(fecha2.Month, "00") & "-" & CStr(fecha2.Year), "", "", 0, 1, yumanyitemp, 0) = True Then
                    Lreports.lbltitulor.Text = lbltitulo.Text & " " & yumanyitemp
                    Lreports.MdiParent = Main
                    Lreports.Label1.Text = "3"
                    Lreports.Show()
                    Return True
                Else
                    Return False
                End If
            Else
                listasimple.Dispose()
                MsgBox("¡No se pudo seleccionar un Vendedor válido!", MsgBoxStyle.Exclamation, "Error de Datos")
                Return False
            End If
        End If

        ' Same as key 99 with the fifth range value 1.
        If key1 = 100 Then 'movimientos por vendedores
            yumanyitemp = ""
            If listasimple.PrepararListados(22) = True Then listasimple.ShowDialog()
            If yumanyitemp <> "" Then
                If Aloma.Inf_EPrepareRangoFullNew(Format(fecha1.Day, "00") & "-" & Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year), Format(fecha2.Day, "00") & "-" & Format(fecha2.Month, "00") & "-" & CStr(fecha2.Year), "", "", 1, 1, yumanyitemp, 0) = True Then
                    Lreports.lbltitulor.Text = lbltitulo.Text & " " & yumanyitemp
                    Lreports.MdiParent = Main
                    Lreports.Label1.Text = "3"
                    Lreports.Show()
                    Return True
                Else
                    Return False
                End If
            Else
                listasimple.Dispose()
                MsgBox("¡No se pudo seleccionar un Vendedor válido!", MsgBoxStyle.Exclamation, "Error de Datos")
                Return False
            End If
        End If
        ' Range call with fifth value 5 (see key 33).
        If key1 = 101 Then
            If Aloma.Inf_EPrepareRangoFullNew(Format(fecha1.Day, "00") & "-" & Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year), Format(fecha2.Day, "00") & "-" & Format(fecha2.Month, "00") & "-" & CStr(fecha2.Year), "", "", 5, 0, "", 0) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "3"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If

        ' Builds a new Espreports and calls PrepararElCorreoaEnviar(False). The dates are not
        ' used, and the branch returns True without checking a result.
        If key1 = 102 Then
            Dim spreports As New Espreports
            spreports.PrepararElCorreoaEnviar(False)
            Return True
        End If
        ' Valued inventory report with no date arguments, using code "35".
        If key1 = 103 Then 'Reporte gerencial
            If Aloma.Rep_GerencialValorizadoInventarAll() = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "35"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If

        ' Client list with argument 3 and no date arguments, using code "36".
        If key1 = 104 Then 'informe de clientes en general
            If Aloma.Rep_ClientesAll_List(3) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "36"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If

        ' Slash day range plus the currency value Mone as text.
        If key1 = 105 Then 'informe de descuentos efectuados por impuesto del igtf
            If Aloma.Inf_ReporteDocsIGTF(Format(fecha1.Day, "00") & "/" & Format(fecha1.Month, "00") & "/" & CStr(fecha1.Year), Format(fecha2.Day, "00") & "/" & Format(fecha2.Month, "00") & "/" & CStr(fecha2.Year), Mone.ToString) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "38"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If

        'relacion detallada entre productos y servicos por documentos
        If key1 = 106 Then
            ' Products and services per document over a dash day range. There is an empty third
            ' argument and the currency text last.
            If Aloma.Rep_ReportedeProductosAndServicesVendidosInDoc(Format(fecha1.Day, "00") & "-" & Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year), Format(fecha2.Day, "00") & "-" & Format(fecha2.Month, "00") & "-" & CStr(fecha2.Year), "", Mone.ToString) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "39"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If

        'Saldos Y Pendientes DIARIOS 
        If key1 = 107 Then
            ' Daily balances over a dash day range in the chosen currency.
            If Aloma.Rep_SaldosInventariosDiarios(Format(fecha1.Day, "00") & "-" & Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year), Format(fecha2.Day, "00") & "-" & Format(fecha2.Month, "00") & "-" & CStr(fecha2.Year), Mone.ToString) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "43"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If

        ' Fiscal error report. The key is year, then month, then YoSoy, with no padding: month 3
        ' adds "3" and month 11 adds "11", so the length of the key varies with the month.
        If key1 = 108 Then 'errores en facturación fiscales
            If Aloma.Inf_ErroresFact(CStr(fecha1.Year) & CStr(fecha1.Month) & YoSoy) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "11"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If

        'DEPARTAMENTO UTILIDAD MENSUAL 
        If key1 = 109 Then
            ' Monthly department report with grouping 0. It stores Tag 1 on success of
            ' Rep_EpropositoMensual, as key 19 does.
            mes0 = Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year)
            If Istodaymismo Then
                mes0 = "Itempo"
                ReportePorDepartamento(mes0, 0)
            End If
            If Aloma.Inf_DepMarProv_mensual(mes0, 0) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "16"
                If Aloma.Rep_EpropositoMensual(mes0, 0) = True Then
                    Lreports.lblmor.Tag = 1
                    Lreports.lblmor.Text = "Doble Click sobre la Registro Seleccionado para ver mas detalles"
                End If
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If
        ' Daily department report with grouping 0. It stores Tag 3 on success of
        ' Rep_PrepararPropositoDiario, as key 4 does; the rest matches keys 4 to 6.
        If key1 = 110 Then 'POR VENDEDOR
            mes0 = Format(fecha1.Day, "00") & "-" & Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year)
            If Istodaymismo Then
                mes0 = "Itempo"
                ReportePorDepartDiario(mes0, 0)
            End If
            If Aloma.Inf_DepMarProv_diario(mes0, 0) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "16"
                If mes0 = "Itempo" Then ReportedeProductosVendidosDiario(mes0)
                If Aloma.Rep_PrepararPropositoDiario(mes0, 0) = True Then
                    Lreports.lblmor.Tag = 3
                    Lreports.lblmor.Text = "Doble Click sobre la Registro Seleccionado para ver mas detalles"
                End If
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If

        '----------------------------------------------
        If key1 = 111 Then
            ' Best-selling products between the two dates. Mode 0 here and mode 1 in key 112. CStr
            ' formats each Date with the current culture rather than the fixed day-month-year
            ' patterns used elsewhere.
            If Aloma.Inf_ProductosMasVendidosInDoc(CStr(fecha1), CStr(fecha2), 0, Mone.ToString) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "45"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If

        '----------------------------------------------
        If key1 = 112 Then
            ' Mode 1 of the best-selling products report; otherwise identical to key 111.
            If Aloma.Inf_ProductosMasVendidosInDoc(CStr(fecha1), CStr(fecha2), 1, Mone.ToString) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "45"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If


        'Producto Vendido por rango
        If key1 = 113 Then 'producto vendido en rango
            ' Sales of one product over a range. The product is chosen in Busqueda, and the Aloma
            ' call receives the dates as culture-formatted text.
            Dim mes1 As String
            Dim mesj As String
            mes1 = Format(fecha1.Day, "00") & "-" & Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year)
            mesj = Format(fecha2.Day, "00") & "-" & Format(fecha2.Month, "00") & "-" & CStr(fecha2.Year)
            yumanyitemp = ""
            ' If a form named Busqueda is already open, the branch returns False without opening
            ' the search.
            If FormIsOpenYet("Busqueda") = True Then
                Return False
            Else
                ' The search is flagged with "hist1", TlAdd is enabled and TextBox1 gets focus
                ' before the modal dialog opens. Any choice comes back through yumanyitemp.
                Busqueda.lblllamada.Text = "hist1"
                Busqueda.TlAdd.Enabled = True
                Busqueda.TextBox1.Focus()
                Busqueda.ShowDialog()
            End If
            ' A search closed without a choice leaves yumanyitemp empty, and the branch returns
            ' False silently, without a message.
            If yumanyitemp = "" Then Return False
            If Aloma.Inf_ProductoVendidoenRango(CStr(fecha1), CStr(fecha2), yumanyitemp, Mone.ToString) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "47"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If

        '----------------------------------------------REPORTE DE TRAZAS EN LOG
        If key1 = 114 Then
            ' Log traces for a month. The key is the unpadded month, then the year, then "5":
            ' month 3 gives "3", the year and "5". Key 115 adds a slash day text, and key 116 uses
            ' the same key with a different Aloma method.
            If Aloma.Inf_TrazasLog(CStr(fecha1.Month) & CStr(fecha1.Year) & "5", "", "") = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "48"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If
        If key1 = 115 Then 'diario
            Dim mes1 As String = Format(fecha1.Day, "00") & "/" & Format(fecha1.Month, "00") & "/" & CStr(fecha1.Year)
            ' Day filter for key 114's log report; the month-year key is built the same way.
            If Aloma.Inf_TrazasLog(CStr(fecha1.Month) & CStr(fecha1.Year) & "5", mes1, "") = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "48"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If

        If key1 = 116 Then
            ' Change-audit report keyed like key 114 and shown with the same code "48".
            If Aloma.Inf_auditoriadeCambios(CStr(fecha1.Month) & CStr(fecha1.Year) & "5") = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "48"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If
        If key1 = 117 Then
            ' Database audit between the two dates as culture-formatted text. Key 118 calls the
            ' critical-only variant, and both use code "49".
            If Aloma.Inf_auditoriaBaseDatosOutside(CStr(fecha1), CStr(fecha2)) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "49"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If
        If key1 = 118 Then
            ' Critical-only variant of key 117's audit, called the same way.
            If Aloma.Inf_auditoriaBaseDatosOutsideCriticos(CStr(fecha1), CStr(fecha2)) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "49"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If

        'Recuento Manual de productos
        If key1 = 119 Then
            ' Manual count for the day of fecha1. Key 120 repeats this call exactly.
            If Aloma.Inf_ProductConteoManualDiario(CStr(fecha1)) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "50"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If
        If key1 = 120 Then
            ' Same call and code as key 119.
            If Aloma.Inf_ProductConteoManualDiario(CStr(fecha1)) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "50"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If

        'Recuentos Estrucutrados
        If key1 = 121 Then
            Dim mes1 As String = Format(fecha1.Day, "00") & "-" & Format(fecha1.Month, "00") & "-" & CStr(fecha1.Year)
            Dim mesj As String = Format(fecha2.Day, "00") & "-" & Format(fecha2.Month, "00") & "-" & CStr(fecha2.Year)
            ' Structured counts between the two dates, passed as culture-formatted text and shown
            ' with the same code "50" as the manual counts.
            If Aloma.Inf_ProductSealedEstruturated(CStr(fecha1), CStr(fecha2)) = True Then
                Lreports.lbltitulor.Text = lbltitulo.Text
                Lreports.MdiParent = Main
                Lreports.Label1.Text = "50"
                Lreports.Show()
                Return True
            Else
                Return False
            End If
        End If

        ' Keys with no branch, such as 3, 59 or 67, end up here and return False without any
        ' message.
        Return False
    End Function

End Class
