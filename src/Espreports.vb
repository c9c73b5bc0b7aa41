' Builds the daily notifications and alerts page as an HTML file and shows it in an embedded
' browser window; a reusable off-screen grid helper sits alongside. RepNoticiasfind writes the
' page through one HTM_print writer: it opens the file, adds a version or license banner and a
' date-mismatch warning, then appends one alert section per query that returns True. Each section
' reads its rows from the shared Lreports.dbh grid and then closes and disposes Lreports before
' the next query runs. The page is shown only if the writer finishes the file successfully.
Option Explicit On
Imports MySql.Data.MySqlClient
Imports VB = Microsoft.VisualBasic
Partial Public Class Espreports
    ''' <summary>
    ''' aloma runs the stock, expiry, lot and accounts queries used below; after each call returns
    ''' True, the code reads that query's rows from Lreports.dbh.
    ''' </summary>
    Private amores As New Prod_listados : Private aloma As New ReportsAll
    ''' <summary>
    ''' Grid built only in memory and never added to a form; PreparaVirtualGrid resets its columns
    ''' and rows before each use.
    ''' </summary>
    Dim VirtualGrid As New DataGridView

    ''' <summary>
    ''' Rebuilds VirtualGrid with ilo + 1 empty columns. For example, ilo = 3 gives four columns
    ''' with headers "list0" to "list3". Turning off AllowUserToAddRows keeps the grid from adding a
    ''' blank new-row line, so Rows.Count equals the number of rows actually added.
    ''' </summary>
    Sub PreparaVirtualGrid(ilo As Integer)
        VirtualGrid.Columns.Clear() : Dim i As Integer
        For i = 0 To ilo
            VirtualGrid.Columns.Add(i, "list" & i)
        Next i
        VirtualGrid.Rows.Clear()
        VirtualGrid.AllowUserToAddRows = False
    End Sub

    ''' <summary>
    ''' Writes the alerts page one section at a time, in the order the sections should appear, and
    ''' opens it in web1 only if the file is closed without error.
    ''' </summary>
    Friend Sub RepNoticiasfind()

        ' When Ltrue is False and LdemoX is 2, the whole page is built by RepNoticiasfindDemoFree
        ' instead, and nothing below runs.
        If Ltrue = False And LdemoX = 2 Then
            RepNoticiasfindDemoFree()
        Else
            Dim rr As Integer = 0
            Dim reprint As New HTM_print : Dim file As String
            ' The file name combines RifEmpresa, a space and the first two characters of the date
            ' label, with "/" and "-" removed. For example, RifEmpresa "J-12/3" and a label
            ' starting "07" give "tdnwJ123 07.htm" under RutaLocal\Update.
            file = RutaLocal.ToString & "Update\tdnw" & Replace(Replace(RifEmpresa.ToString & " " & Left(Main.LblFecaja.Text, 2), "/", ""), "-", "") & ".htm"
            Dim savehtm As Boolean = reprint.StarHTM(file)
            ' If the writer cannot start the file, the method returns without writing any section
            ' and without showing a window.
            If savehtm = False Then : Exit Sub : End If
            reprint.PrintHTM("Notificaciones y Alertas del día " & Main.LblFecaja.Text, "span", 1, True, "<br />")
            reprint.PrintHTM("Versión del Programa Sistemas DordaBex - Clinicas ", "span", 3, True, "")
            reprint.PrintHTM("1.1.18", "span", 1, True, "<br />")
            If Ltrue Then
                ' Val turns each piece into 1, 1 and 18, and & joins them as text into "1118",
                ' which CInt converts to 1118.
                Dim vers As Integer = CInt(Val("1") & Val("1") & Val("18"))
                If vers > 0 Then
                    reprint.PrintHTM("Versión Actualizada del Programa", "span", 5, False, "<br />")
                    reprint.PrintHTM("Para conocer los ultimos cambios de esta versión visite <a href=""http://www.dordabex.com"">www.dordabex.com</a>", "span", 5, False, "<br />")
                Else
                    reprint.PrintHTM("REQUIERE ACTUALIZACION!!!!!", "span", 2, False, "<br />")
                    reprint.PrintHTM("Es necesaria la Actualización el programa a la versión " & vers, "span", 2, False, "<br />")
                    reprint.PrintHTM("Puede descargar la ultima versión desde <a href=""http://www.dordabex.com"">www.dordabex.com</a>", "span", 5, True, "<br />")
                End If
            Else
                ' Both branches add the same image and a purchase prompt; LdemoX = 1 also adds the
                ' 30-day demo line.
                If LdemoX = 1 Then
                    reprint.PrintHTM("<img src=""" & RutaLocal.ToString & "/Ayuda/pi5.png"" align=""top"">", "span", 3, True, "<br />")
                    reprint.PrintHTM("Usted está disfrutando de Sistemas DordaBex - Clinicas  en versión DEMOSTRATIVA de 30 días.", "span", 3, False, "<br />")
                    reprint.PrintHTM("Adquiera su Licencia Original de Sistemas DordaBex - Clinicas  al mejor precio.", "span", 3, False, "<br />")
                    reprint.PrintHTM("Contacte a su distribuidor de confianza o consulte a traves de <a href=""http://www.dordabex.com"">www.dordabex.com</a>", "span", 5, True, "<br />")
                Else
                    reprint.PrintHTM("<img src=""" & RutaLocal.ToString & "/Ayuda/pi5.png"" align=""top"">", "span", 3, True, "<br />")
                    reprint.PrintHTM("Adquiera su Licencia Original de Sistemas DordaBex - Clinicas  al mejor precio.", "span", 3, False, "<br />")
                    reprint.PrintHTM("Contacte a su distribuidor de confianza o consulte a traves de <a href=""http://www.dordabex.com"">www.dordabex.com</a>", "span", 5, True, "<br />")
                End If
            End If
            ' The two date labels on Main are compared as plain text. If they differ, the warning
            ' depends on Lblestado: "Iniciado" means the day must be finished and started again;
            ' any other state asks only to start the day.
            If Main.LblFecaja.Text <> Main.Lblfecat.Text Then
                reprint.PrintHTM("<br />Alerta en fecha del Programa", "span", 3, True, "<br />")
                If Main.Lblestado.Text = "Iniciado" Then
                    reprint.PrintHTM("La fecha de la computadora no coincide con la fecha del programa, debe finalizar e iniciar el día", "span", 2, True, "<br />")
                Else
                    reprint.PrintHTM("Debe iniciar el día", "span", 2, True, "<br />")
                End If
            End If
            ' mn is the count returned by BuscarPedidosConProductos, and the section is added only
            ' when it is positive.
            Dim mn As Integer = BuscarPedidosConProductos()
            If mn > 0 Then
                reprint.PrintHTM("<br />Pedidos Almacenados con productos comprometidos", "span", 3, True, "<br />")
                reprint.PrintHTM("Existen " & mn & " Pedidos que contienen productos o servicios comprometidos del inventario, es necesario abrir esos pedidos y delvolverlos o facturarlos!", "span", 2, True, "<br />")
            End If
            ' Argument 0 selects the out-of-stock list. Columns 0 to 4 of Lreports.dbh hold code,
            ' description, department, current stock and minimum stock, and the table places
            ' description and department together in one cell.
            If aloma.Rep_Product_VenceAgota_list(0) = True Then
                reprint.PrintHTM("<br />Existen productos agotados", "span", 3, True, "<br />")
                reprint.PrintHTM("Existen " & Lreports.dbh.RowCount & " Productos que alcanzaron la existencia agotada!", "span", 2, True, "<br />")
                Dim i As Integer = 0
                ' Each table follows the same steps: open the table, add a header row, write one
                ' row per grid row with a 1-based counter, then close the table.
                reprint.PrintHTM("<table width=auto border='1'>", "", 0, False, "")
                Dim rowhead As String = "<th class='ftit4' scope='col'>#</th><th bgcolor='#CCCCCC' class='ftit4' scope='col'>Código</th><th bgcolor='#CCCCCC' class='ftit4' scope='col'>Descripcón y Departamento</th><th scope='col' align='right' class='ftit4'>Existencia Actual</th><th scope='col' align='right' class='ftit4'>Existencia Minima</th>"
                reprint.PrintHTM(rowhead, "tr", 0, False, "")
                For i = 0 To Lreports.dbh.Rows.Count - 1
                    Dim txt As String = "<td class='ftit5'>" & i + 1 & "</td> <td class='ftit5'>" & Lreports.dbh(0, i).Value & "</td>" & "<td class='ftit5'>" & Lreports.dbh(1, i).Value & " - " & Lreports.dbh(2, i).Value & "</td><td align='right' class='ftit5'>" & Lreports.dbh(3, i).Value & "</td><td align='right' class='ftit5'>" & Lreports.dbh(4, i).Value & "</td>"
                    reprint.PrintHTM(txt, "tr", 0, False, "")
                Next i
                reprint.PrintHTM("</tr></table>", "", 0, False, "")
                ' Lreports is closed and disposed as soon as its rows are written, because the
                ' next query reads its results from the same Lreports.dbh.
                Lreports.Close()
                Lreports.Dispose()
            End If
            ' Argument 1 selects the expired or soon-to-expire list. Here column 5 holds the
            ' expiry date and column 6 its status text.
            If aloma.Rep_Product_VenceAgota_list(1) = True Then
                reprint.PrintHTM("<br />Existen productos Vencidos o Proximos a Vencer", "span", 3, True, "<br />")
                reprint.PrintHTM("Existen " & Lreports.dbh.RowCount & " Productos cuya fecha de vencimiento es Inferior a la fecha de Hoy o su vencimiento esta dentro de un (1) Mes!", "span", 2, True, "<br />")
                Dim i As Integer = 0
                reprint.PrintHTM("<table width=auto border='1'>", "", 0, False, "")
                Dim rowhead As String = "<th bgcolor='#CCCCCC' class='ftit4' scope='col'>#</th><th bgcolor='#CCCCCC' class='ftit4' scope='col'>Código</th><th bgcolor='#CCCCCC' class='ftit4' scope='col'>Descripcón y Departamento</th><th scope='col' align='right' bgcolor='#CCCCCC' class='ftit4'>Existencia</th><th scope='col' bgcolor='#CCCCCC' class='ftit4'>Fecha Vence</th><th scope='col' bgcolor='#CCCCCC' class='ftit4'>Status Vence</th>"
                reprint.PrintHTM(rowhead, "tr", 0, False, "")
                Dim color As String = ""
                For i = 0 To Lreports.dbh.Rows.Count - 1
                    ' color is reset on every row so a status colour does not carry over to the
                    ' next row. Only the exact texts "Vencido" and "Por Vencer" get a background,
                    ' and both apply to the date and status cells.
                    color = ""
                    If Lreports.dbh(6, i).Value = "Vencido" Then
                        color = "bgcolor='#F76759'"
                    ElseIf Lreports.dbh(6, i).Value = "Por Vencer" Then
                        color = "bgcolor='#F7A659'"
                    End If
                    Dim txt As String = "<td class='ftit5'>" & i + 1 & "</td> <td class='ftit5'>" & Lreports.dbh(0, i).Value & "</td>" & "<td class='ftit5'>" & Lreports.dbh(1, i).Value & " - " & Lreports.dbh(2, i).Value & "</td><td align='right' class='ftit5'>" & Lreports.dbh(3, i).Value & "</td><td " & color & "class='ftit5'>" & Lreports.dbh(5, i).Value & "</td><td " & color & "class='ftit5'>" & Lreports.dbh(6, i).Value & "</td>"
                    reprint.PrintHTM(txt, "tr", 0, False, "")
                Next i
                reprint.PrintHTM("</tr></table>", "", 0, False, "")
                Lreports.Close()
                Lreports.Dispose()
            End If


            ' The lot query uses a different column layout: 0 code, 1 product, 2 lot number, 3
            ' expiry date, 4 status, 5 total stock, 6 price. The row below writes them in header
            ' order, so price (6) comes before total stock (5).
            If aloma.Rep_LotesAll_List(True, True) = True Then
                reprint.PrintHTM("<br />Existen LOTES de productos Vencidos o Proximos a Vencer", "span", 3, True, "<br />")
                reprint.PrintHTM("Existen " & Lreports.dbh.RowCount & " Lotes de Productos cuya fecha de vencimiento es Inferior a la fecha de Hoy o su vencimiento esta dentro de un (1) Mes!", "span", 2, True, "<br />")
                Dim i As Integer = 0
                reprint.PrintHTM("<table width=auto border='1'>", "", 0, False, "")
                Dim rowhead As String = "<th bgcolor='#CCCCCC' class='ftit4' scope='col'>#</th><th bgcolor='#CCCCCC' class='ftit4' scope='col'>Código</th><th bgcolor='#CCCCCC' class='ftit4' scope='col'>Producto</th><th bgcolor='#CCCCCC' class='ftit4' scope='col'>Lote Nro.</th><th align='right' scope='col' bgcolor='#CCCCCC' class='ftit4'>Precio *</th><th scope='col' align='right' bgcolor='#CCCCCC' class='ftit4'>Total Existencias</th><th scope='col' bgcolor='#CCCCCC' class='ftit4'>Fecha Vence</th><th scope='col' bgcolor='#CCCCCC' class='ftit4'>Status Vence</th>"
                reprint.PrintHTM(rowhead, "tr", 0, False, "")

                For i = 0 To Lreports.dbh.Rows.Count - 1
                    ' The status text in column 4 decides the background of the date and status
                    ' cells, in the same way as the product expiry table.
                    Dim color As String = ""
                    If Lreports.dbh(4, i).Value = "Vencido" Then
                        color = "bgcolor='#F76759'"
                    ElseIf Lreports.dbh(4, i).Value = "Por Vencer" Then
                        color = "bgcolor='#F7A659'"
                    End If
                    Dim txt As String = "<td class='ftit5'>" & i + 1 & "</td> <td class='ftit5'>" & Lreports.dbh(0, i).Value & "</td>" & "<td class='ftit5'>" & Lreports.dbh(1, i).Value & "</td><td class='ftit5'>" & Lreports.dbh(2, i).Value & "</td><td align='right' class='ftit5'>" & Lreports.dbh(6, i).Value & "</td><td align='right' class='ftit5'>" & Lreports.dbh(5, i).Value & "</td><td " & color & "class='ftit5'>" & Lreports.dbh(3, i).Value & "</td><td " & color & "class='ftit5'>" & Lreports.dbh(4, i).Value & "</td>"
                    reprint.PrintHTM(txt, "tr", 0, False, "")
                Next i
                reprint.PrintHTM("</tr></table>", "", 0, False, "")
                Lreports.Close()
                Lreports.Dispose()
            End If
            ' Receivables use argument 1. The row reads columns in header order: 0 due date, 1
            ' issue date, 2 customer, 3 total in Mone, 5 total in Monex1, 6 exchange rate, 4
            ' document number, 7 status.
            If aloma.Rep_ClientesCtasPorCobrar_List(1) = True Then
                reprint.PrintHTM("<br />Existen Documentos Vencidos por Cobrar a Clientes", "span", 3, True, "<br />")
                reprint.PrintHTM("Existen " & Lreports.dbh.RowCount & " Documentos con fecha vencimiento superior a la fecha de hoy!", "span", 2, True, "<br />")
                Dim i As Integer = 0
                reprint.PrintHTM("<table width=auto border='1'>", "", 0, False, "")
                ' The header labels include the current values of Mone and Monex1, so the currency
                ' names shown follow those globals.
                Dim rowhead As String = "<tr><th class='ftit4' scope='col'>#</th><th bgcolor='#CCCCCC' class='ftit4' scope='col'>Vencimiento</th><th bgcolor='#CCCCCC' class='ftit4' scope='col'>Emisión</th><th scope='col' class='ftit4'>Cliente</th><th scope='col' align='right' class='ftit4'>Total " & Mone.ToString & "</th><th scope='col' align='right' class='ftit4'>Total en " & Monex1.ToString & "</th><th scope='col' align='right' class='ftit4'>Tasa de Cambio " & Mone.ToString & "</th><th scope='col' class='ftit4'>Nro. Documento</th><th scope='col' class='ftit4'>Status</th></tr>"
                reprint.PrintHTM(rowhead, "tr", 0, False, "")
                For i = 0 To Lreports.dbh.Rows.Count - 1
                    Dim txt As String = "<td class='ftit5'>" & i + 1 & "</td><td class='ftit5'>" & Lreports.dbh(0, i).Value & "</td>" & "<td class='ftit5'>" & Lreports.dbh(1, i).Value & "</td><td class='ftit5'>" & Lreports.dbh(2, i).Value & "</td><td align='right' class='ftit5'>" & Lreports.dbh(3, i).Value & "</td><td align='right' class='ftit5'>" & Lreports.dbh(5, i).Value & "</td><td align='right' class='ftit5'>" & Lreports.dbh(6, i).Value & "</td><td class='ftit5'>" & Lreports.dbh(4, i).Value & "</td><td class='ftit5'>" & Lreports.dbh(7, i).Value & "</td>"
                    reprint.PrintHTM(txt, "tr", 0, False, "")
                Next i
                reprint.PrintHTM("</tr></table>", "", 0, False, "")
                Lreports.Close()
                Lreports.Dispose()
            End If
            ' Payables reuse the receivables layout with fewer columns: 0 due date, 1 issue date,
            ' 2 name, 3 total in Mone, 4 document number.
            If aloma.Rep_ProveedoresCtasPorPagar_list(1) = True Then
                reprint.PrintHTM("<br />Existen Documentos Vencidos por Pagar a Proveedores", "span", 3, True, "<br />")
                reprint.PrintHTM("Existen " & Lreports.dbh.RowCount & " Documentos con fecha vencimiento superior a la fecha de hoy!", "span", 2, True, "<br />")
                Dim i As Integer = 0
                reprint.PrintHTM("<table width=auto border='1'>", "", 0, False, "")
                Dim rowhead As String = "<th class='ftit4' scope='col'>#</th><th bgcolor='#CCCCCC' class='ftit4' scope='col'>Vencimiento</th><th bgcolor='#CCCCCC' class='ftit4' scope='col'>Emisión</th><th scope='col' class='ftit4'>Cliente</th><th scope='col' align='right' class='ftit4'>Total " & Mone.ToString & "</th><th scope='col' class='ftit4'>Nro. Documento</th>"
                reprint.PrintHTM(rowhead, "tr", 0, False, "")
                For i = 0 To Lreports.dbh.Rows.Count - 1
                    Dim txt As String = "<td class='ftit5'>" & i + 1 & "</td> <td class='ftit5'>" & Lreports.dbh(0, i).Value & "</td>" & "<td class='ftit5'>" & Lreports.dbh(1, i).Value & "</td><td class='ftit5'>" & Lreports.dbh(2, i).Value & "</td>" & "</td><td align='right' class='ftit5'>" & Lreports.dbh(3, i).Value & "</td>" & "</td><td class='ftit5'>" & Lreports.dbh(4, i).Value & "</td>"
                    reprint.PrintHTM(txt, "tr", 0, False, "")
                Next i
                reprint.PrintHTM("</tr></table>", "", 0, False, "")
                Lreports.Close()
                Lreports.Dispose()
            End If

            ' The page opens only when EndtHTM reports success. web1 is made an MDI child of Main
            ' and navigates to the same file path that the writer created.
            If reprint.EndtHTM() = True Then
                web1.Text = "Notificaciones y Alertas"
                web1.EsconderBarra(False)
                web1.wbro1.Navigate(file)
                web1.MdiParent = Main
                web1.Show()
            End If
        End If
    End Sub
End Class
