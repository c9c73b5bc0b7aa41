' Turns stored inventory summaries into two kinds of report for the ReportsAll class. The first
' function reads a pipe-delimited ".Res" text file into a fixed 45-slot line buffer. It writes a
' fixed sequence of HTML tables and label/value lines from set line positions through HTM_print,
' then shows the page in the Web1 browser. The second function queries the productos table, totals
' each product's stock over the main field and ten deposit fields, and prices that stock at unit
' cost. It fills the Lreports.dbh grid with amounts in two currencies, then runs
' SumaRepGerencValorizado on the grid.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports ZXing
Imports System.Drawing
Imports System.Drawing.Image
Imports System.Drawing.Printing
Imports System


Partial Public Class ReportsAll

#Region "Reporte Gerencial de Inventario de Existencias"

    ''' <summary>
    ''' Returns True only when the source file exists and is not empty, the HTML file opens and
    ''' closes through HTM_print, and the page has been sent to Web1. Passing "Itempo" as idate
    ''' selects the current-period file and title. Any other value is treated as a month suffix for
    ''' both.
    ''' </summary>
    Function Rep_GerencialInventarioAll(idate As String) As Boolean
        ' The file name is built directly from idate. For example, idate "Itempo" reads
        ' "...Data\rgiAllItempo.Res" under RutaMain plus EmpFolder.
        Dim archivolee As String = RutaMain.ToString & EmpFolder & "Data\rgiAll" & idate & ".Res"
        If (My.Computer.FileSystem.FileExists(archivolee) = False) Then
            Return False
        End If
        Dim pline As Integer = 0
        ' Holds indices 0 to 44, which is 45 lines. The layout below reads indices 0 through 43 at
        ' fixed positions, so the file's line order defines the report.
        Dim lines(44) As String
        Dim T1lin() As String
        Dim Tablalinea() As String
        Dim p As Integer
        Dim funt As String


        ' A read error, including a 46th line that has no slot, lands in Catch. File number 1 is
        ' closed there, and the lines read so far stay in the buffer.
        Try
            'Leemos el archivo en pline,  .
            FileOpen(1, archivolee, OpenMode.Input, OpenAccess.Default)
            Do Until EOF(1)
                lines(pline) = LineInput(1)
                pline += 1
            Loop
            FileClose(1)
        Catch ex As Exception
            ' Closing here as well as after the loop keeps file number 1 free for the next
            ' FileOpen that uses the same number.
            FileClose(1)
        End Try
        ' Only a file with no lines aborts at this point. Nothing checks that the other expected
        ' lines are present.
        If pline = 0 Then Return False

        Dim myHtm As New HTM_print
        ' The company RIF is stripped of "/" and "-" before it goes into the name. For example,
        ' RIF "J-12/3" writes "Update\rgall_J123.htm" under RutaLocal.
        Dim archivo As String = RutaLocal.ToString & "Update\rgall_" & Replace(Replace(RifEmpresa.ToString, "/", ""), "-", "") & ".htm"
        ' StarHTM must succeed before any PrintHTM call. On failure the function stops and nothing
        ' is shown.
        Dim elplug As Boolean = myHtm.StarHTM(archivo)
        If elplug = False Then Return False
        'Reporte Gerencial De valoraines de inventario valorizado  ************************
        funt = Main.LblFecaja.Text
        ' For "Itempo" the title keeps the date text from Main.LblFecaja. Otherwise "01-" is
        ' prefixed to idate, so idate must be the month part of a date. Fin_del_Mes's result
        ' becomes the date shown in the title.
        If idate <> "Itempo" Then
            funt = "01-" & idate
            funt = Fin_del_Mes(funt)
        End If
        myHtm.PrintHTM("Reporte Gerencial de Inventarios y Existencias al " & funt, "span", 1, True, "<br />")
        'imprimimos final
        T1lin = Split(lines(0), "|")
        myHtm.PrintHTM("<br />" & Replace(T1lin(0), "*", ""), "span", 3, True, "<br />")
        'PRIMERA TABLA++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        'Titulos
        Tablalinea = Split(lines(1), "|")
        myHtm.PrintHTM("<table width=auto border='1'>", "", 0, False, "")
        Dim htmlTDfin As String = "<th bgcolor='#CCCCCC' class='ftit4' scope='col'>" & Tablalinea(0) & "</th><th align='right' bgcolor='#CCCCCC' class='ftit4' scope='col'>" & Tablalinea(1) & "</th><th align='right' bgcolor='#CCCCCC' class='ftit4' scope='col'>" & Tablalinea(2) & "</th><th align='right' bgcolor='#CCCCCC' class='ftit4' scope='col'>" & Tablalinea(3) & "</th><th align='right' bgcolor='#CCCCCC' class='ftit4' scope='col'>" & Tablalinea(4) & "</th><th align='right' bgcolor='#CCCCCC' class='ftit4' scope='col'>" & Tablalinea(5) & "</th><th align='right' bgcolor='#CCCCCC' class='ftit4' scope='col'>" & Tablalinea(6) & "</th><th align='right' bgcolor='#CCCCCC' class='ftit4' scope='col'>" & Tablalinea(7) & "</th>"
        myHtm.PrintHTM(htmlTDfin, "tr", 0, False, "")
        Dim corsp, corspd As String
        ' Each table block follows the same layout: a heading line, a title line, then five data
        ' lines. Here the data lines are 2 to 6, and every row must split into at least eight
        ' fields.
        For p = 2 To 6
            Tablalinea = Split(lines(p), "|")
            corsp = "" : corspd = ""
            ' The fifth data row is wrapped in strong tags, so the file is expected to put the
            ' totals row last.
            If p = 6 Then corsp = "<strong>" : corspd = "</strong>"
            htmlTDfin = "<td class='ftit5'>" & corsp & Tablalinea(0) & corspd & "</td><td align='right' class='ftit5'>" & corsp & Tablalinea(1) & corspd & "</td><td align='right' class='ftit5'>" & corsp & Tablalinea(2) & corspd & "</td><td align='right' class='ftit5'>" & corsp & Tablalinea(3) & corspd & "</td><td align='right' class='ftit5'>" & corsp & Tablalinea(4) & corspd & "</td><td align='right' class='ftit5'>" & corsp & Tablalinea(5) & corspd & "</td><td align='right' class='ftit5'>" & corsp & Tablalinea(6) & corspd & "</td><td align='right' class='ftit5'>" & corsp & Tablalinea(7) & corspd & "</td>"
            myHtm.PrintHTM(htmlTDfin, "tr", 0, False, "")
        Next
        myHtm.PrintHTM("</tr></table>", "", 0, False, "")

        'Segunda TABLA++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        T1lin = Split(lines(7), "|")
        myHtm.PrintHTM("<br />" & Replace(T1lin(0), "*", ""), "span", 3, True, "<br />")
        Tablalinea = Split(lines(8), "|")
        myHtm.PrintHTM("<table width=auto border='1'>", "", 0, False, "")
        htmlTDfin = "<th bgcolor='#CCCCCC' class='ftit4' scope='col'>" & Tablalinea(0) & "</th><th align='right' bgcolor='#CCCCCC' class='ftit4' scope='col'>" & Tablalinea(1) & "</th><th align='right' bgcolor='#CCCCCC' class='ftit4' scope='col'>" & Tablalinea(2) & "</th><th align='right' bgcolor='#CCCCCC' class='ftit4' scope='col'>" & Tablalinea(3) & "</th><th align='right' bgcolor='#CCCCCC' class='ftit4' scope='col'>" & Tablalinea(4) & "</th><th align='right' bgcolor='#CCCCCC' class='ftit4' scope='col'>" & Tablalinea(5) & "</th><th align='right' bgcolor='#CCCCCC' class='ftit4' scope='col'>" & Tablalinea(6) & "</th>"
        myHtm.PrintHTM(htmlTDfin, "tr", 0, False, "")
        For p = 9 To 13
            Tablalinea = Split(lines(p), "|")
            corsp = "" : corspd = ""
            If p = 13 Then corsp = "<strong>" : corspd = "</strong>"
            htmlTDfin = "<td class='ftit5'>" & corsp & Tablalinea(0) & corspd & "</td><td align='right' class='ftit5'>" & corsp & Tablalinea(1) & corspd & "</td><td align='right' class='ftit5'>" & corsp & Tablalinea(2) & corspd & "</td><td align='right' class='ftit5'>" & corsp & Tablalinea(3) & corspd & "</td><td align='right' class='ftit5'>" & corsp & Tablalinea(4) & corspd & "</td><td align='right' class='ftit5'>" & corsp & Tablalinea(5) & corspd & "</td><td align='right' class='ftit5'>" & corsp & Tablalinea(6) & corspd & "</td>"
            myHtm.PrintHTM(htmlTDfin, "tr", 0, False, "")
        Next
        myHtm.PrintHTM("</tr></table>", "", 0, False, "")

        'tercera tabla
        T1lin = Split(lines(14), "|")
        myHtm.PrintHTM("<br />" & Replace(T1lin(0), "*", ""), "span", 3, True, "<br />")
        Tablalinea = Split(lines(15), "|")
        myHtm.PrintHTM("<table width=auto border='1'>", "", 0, False, "")
        htmlTDfin = "<th bgcolor='#CCCCCC' class='ftit4' scope='col'>" & Tablalinea(0) & "</th><th align='right' bgcolor='#CCCCCC' class='ftit4' scope='col'>" & Tablalinea(1) & "</th><th align='right' bgcolor='#CCCCCC' class='ftit4' scope='col'>" & Tablalinea(2) & "</th><th align='right' bgcolor='#CCCCCC' class='ftit4' scope='col'>" & Tablalinea(3) & "</th><th align='right' bgcolor='#CCCCCC' class='ftit4' scope='col'>" & Tablalinea(4) & "</th><th align='right' bgcolor='#CCCCCC' class='ftit4' scope='col'>" & Tablalinea(5) & "</th><th align='right' bgcolor='#CCCCCC' class='ftit4' scope='col'>" & Tablalinea(6) & "</th><th align='right' bgcolor='#CCCCCC' class='ftit4' scope='col'>" & Tablalinea(7) & "</th><th align='right' bgcolor='#CCCCCC' class='ftit4' scope='col'>" & Tablalinea(8) & "</th>"
        myHtm.PrintHTM(htmlTDfin, "tr", 0, False, "")
        For p = 16 To 20
            Tablalinea = Split(lines(p), "|")
            corsp = "" : corspd = ""
            If p = 20 Then corsp = "<strong>" : corspd = "</strong>"
            htmlTDfin = "<td class='ftit5'>" & corsp & Tablalinea(0) & corspd & "</td><td align='right' class='ftit5'>" & corsp & Tablalinea(1) & corspd & "</td><td align='right' class='ftit5'>" & corsp & Tablalinea(2) & corspd & "</td><td align='right' class='ftit5'>" & corsp & Tablalinea(3) & corspd & "</td><td align='right' class='ftit5'>" & corsp & Tablalinea(4) & corspd & "</td><td align='right' class='ftit5'>" & corsp & Tablalinea(5) & corspd & "</td><td align='right' class='ftit5'>" & corsp & Tablalinea(6) & corspd & "</td><td align='right' class='ftit5'>" & corsp & Tablalinea(7) & corspd & "</td><td align='right' class='ftit5'>" & corsp & Tablalinea(8) & corspd & "</td>"
            myHtm.PrintHTM(htmlTDfin, "tr", 0, False, "")
        Next

        myHtm.PrintHTM("</tr></table>", "", 0, False, "")

        'Factores
        Tablalinea = Split(lines(21), "|")
        myHtm.PrintHTM("<br />" & Tablalinea(0) & " ", "span", 2, True, "")
        myHtm.PrintHTM(Tablalinea(1), "span", 1, True, "<br />")

        T1lin = Split(lines(22), "|")
        myHtm.PrintHTM("<br />" & Replace(T1lin(0), "*", ""), "span", 3, True, "<br />")
        Tablalinea = Split(lines(23), "|")
        myHtm.PrintHTM("<table width=auto border='1'>", "", 0, False, "")
        htmlTDfin = "<th bgcolor='#CCCCCC' class='ftit4' scope='col'>" & Tablalinea(0) & "</th><th align='right' bgcolor='#CCCCCC' class='ftit4' scope='col'>" & Tablalinea(1) & "</th><th align='right' bgcolor='#CCCCCC' class='ftit4' scope='col'>" & Tablalinea(2) & "</th><th align='right' bgcolor='#CCCCCC' class='ftit4' scope='col'>" & Tablalinea(3) & "</th>"
        myHtm.PrintHTM(htmlTDfin, "tr", 0, False, "")
        For p = 24 To 28
            Tablalinea = Split(lines(p), "|")
            corsp = "" : corspd = ""
            If p = 28 Then corsp = "<strong>" : corspd = "</strong>"
            htmlTDfin = "<td class='ftit5'>" & corsp & Tablalinea(0) & corspd & "</td><td align='right' class='ftit5'>" & corsp & Tablalinea(1) & corspd & "</td><td align='right' class='ftit5'>" & corsp & Tablalinea(2) & corspd & "</td><td align='right' class='ftit5'>" & corsp & Tablalinea(3) & corspd & "</td>"
            myHtm.PrintHTM(htmlTDfin, "tr", 0, False, "")
        Next

        myHtm.PrintHTM("</tr></table>", "", 0, False, "")

        'Factores
        Tablalinea = Split(lines(29), "|")
        myHtm.PrintHTM("<br />" & Tablalinea(0) & " ", "span", 2, True, "")
        myHtm.PrintHTM(Tablalinea(1), "span", 1, True, "<br />")

        'Exstencias Maximas y minimas

        'Cuarta tabla
        T1lin = Split(lines(30), "|")
        myHtm.PrintHTM("<br />" & Replace(T1lin(0), "*", ""), "span", 3, True, "<br />")
        Tablalinea = Split(lines(31), "|")
        myHtm.PrintHTM("<table width=auto border='1'>", "", 0, False, "")
        htmlTDfin = "<th bgcolor='#CCCCCC' class='ftit4' scope='col'>" & Tablalinea(0) & "</th><th align='right' bgcolor='#CCCCCC' class='ftit4' scope='col'>" & Tablalinea(1) & "</th><th align='right' bgcolor='#CCCCCC' class='ftit4' scope='col'>" & Tablalinea(2) & "</th><th align='right' bgcolor='#CCCCCC' class='ftit4' scope='col'>" & Tablalinea(3) & "</th><th align='right' bgcolor='#CCCCCC' class='ftit4' scope='col'>" & Tablalinea(4) & "</th><th align='right' bgcolor='#CCCCCC' class='ftit4' scope='col'>" & Tablalinea(5) & "</th><th align='right' bgcolor='#CCCCCC' class='ftit4' scope='col'>" & Tablalinea(6) & "</th>"
        myHtm.PrintHTM(htmlTDfin, "tr", 0, False, "")
        For p = 32 To 36
            Tablalinea = Split(lines(p), "|")
            corsp = "" : corspd = ""
            If p = 36 Then corsp = "<strong>" : corspd = "</strong>"
            htmlTDfin = "<td class='ftit5'>" & corsp & Tablalinea(0) & corspd & "</td><td align='right' class='ftit5'>" & corsp & Tablalinea(1) & corspd & "</td><td align='right' class='ftit5'>" & corsp & Tablalinea(2) & corspd & "</td><td align='right' class='ftit5'>" & corsp & Tablalinea(3) & corspd & "</td><td align='right' class='ftit5'>" & corsp & Tablalinea(4) & corspd & "</td><td align='right' class='ftit5'>" & corsp & Tablalinea(5) & corspd & "</td><td align='right' class='ftit5'>" & corsp & Tablalinea(6) & corspd & "</td>"
            myHtm.PrintHTM(htmlTDfin, "tr", 0, False, "")
        Next
        myHtm.PrintHTM("</tr></table>", "", 0, False, "")
        'Tabla 5
        T1lin = Split(lines(37), "|")
        myHtm.PrintHTM("<br />" & Replace(T1lin(0), "*", ""), "span", 3, True, "<br />")
        Tablalinea = Split(lines(38), "|")
        myHtm.PrintHTM("<table width=auto border='1'>", "", 0, False, "")
        htmlTDfin = "<th bgcolor='#CCCCCC' class='ftit4' scope='col'>" & Tablalinea(0) & "</th><th align='right' bgcolor='#CCCCCC' class='ftit4' scope='col'>" & Tablalinea(1) & "</th><th align='right' bgcolor='#CCCCCC' class='ftit4' scope='col'>" & Tablalinea(2) & "</th><th align='right' bgcolor='#CCCCCC' class='ftit4' scope='col'>" & Tablalinea(3) & "</th><th align='right' bgcolor='#CCCCCC' class='ftit4' scope='col'>" & Tablalinea(4) & "</th><th align='right' bgcolor='#CCCCCC' class='ftit4' scope='col'>" & Tablalinea(5) & "</th><th align='right' bgcolor='#CCCCCC' class='ftit4' scope='col'>" & Tablalinea(6) & "</th>"
        myHtm.PrintHTM(htmlTDfin, "tr", 0, False, "")
        For p = 39 To 43
            Tablalinea = Split(lines(p), "|")
            corsp = "" : corspd = ""
            If p = 43 Then corsp = "<strong>" : corspd = "</strong>"
            htmlTDfin = "<td class='ftit5'>" & corsp & Tablalinea(0) & corspd & "</td><td align='right' class='ftit5'>" & corsp & Tablalinea(1) & corspd & "</td><td align='right' class='ftit5'>" & corsp & Tablalinea(2) & corspd & "</td><td align='right' class='ftit5'>" & corsp & Tablalinea(3) & corspd & "</td><td align='right' class='ftit5'>" & corsp & Tablalinea(4) & corspd & "</td><td align='right' class='ftit5'>" & corsp & Tablalinea(5) & corspd & "</td><td align='right' class='ftit5'>" & corsp & Tablalinea(6) & corspd & "</td>"
            myHtm.PrintHTM(htmlTDfin, "tr", 0, False, "")
        Next
        myHtm.PrintHTM("</tr></table>", "", 0, False, "")

        ' The page is shown only after EndtHTM reports success. Web1 then navigates to the local
        ' path of the file that was just written.
        If myHtm.EndtHTM() = True Then
            'Mostramos el archivo creado 
            Web1.Text = "Reporte Gerencial de Invetarios y Exstencias"
            Web1.EsconderBarra(False)
            Web1.wbro1.Navigate(archivo)
            Return True
        End If
        ' Reached when EndtHTM fails, so the caller gets False and no browser window is updated.
        Return False
    End Function

#End Region


    ''' <summary>
    ''' Rebuilds the Lreports.dbh grid as a valued stock listing with seven columns. It returns True
    ''' only if the grid has rows at the end. A failed connection leaves through Exit Function,
    ''' which returns the Boolean default, False.
    ''' </summary>
    Function Rep_GerencialValorizadoInventarAll() As Boolean
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then Exit Function
        ' Columns and rows are cleared before columns 0 to 6 are re-added, so each call starts
        ' from an empty grid. The two cost headers take their currency names from Mone and Monex1.
        Lreports.dbh.Columns.Clear()
        Lreports.dbh.Rows.Clear()
        Lreports.dbh.Columns.Add(0, "Codigo")
        Lreports.dbh.Columns.Add(1, "Producto")
        Lreports.dbh.Columns.Add(2, "Moneda")
        Lreports.dbh.Columns.Add(3, "Total Existencias")
        Lreports.dbh.Columns.Add(4, "Costo Full")
        Lreports.dbh.Columns.Add(5, "Total Costo " & Mone.ToString) 'En moneda BASE
        Lreports.dbh.Columns.Add(6, "Total Costo " & Monex1.ToString) 'En Moneda Doll
        Lreports.dbh.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbh.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbh.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.dbh.Columns(6).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Lreports.BorrarAqui()
        MyData = New DataTable
        MyCommand.Connection = CoN
        ' COALESCE turns each NULL stock field into 0 before summing. For example, pexiste 5,
        ' pdeposito1 NULL and pdeposito2 3, with the rest NULL, give existencia_total 8. Rows come
        ' back sorted by description.
        MyCommand.CommandText = "SELECT pcode,pdescribe,pexiste," & vbNewLine _
        & "    pdeposito1," & vbNewLine _
        & "    pdeposito2," & vbNewLine _
        & "    pdeposito3," & vbNewLine _
        & "    pdeposito4," & vbNewLine _
        & "    pdeposito5," & vbNewLine _
        & "    pdeposito6," & vbNewLine _
        & "    pdeposito7," & vbNewLine _
        & "    pdeposito8," & vbNewLine _
        & "    pdeposito9," & vbNewLine _
        & "    pdeposito10," & vbNewLine _
        & "    (COALESCE(pexiste, 0) + COALESCE(pdeposito1, 0) + COALESCE(pdeposito2, 0) + COALESCE(pdeposito3, 0) + " & vbNewLine _
        & "        COALESCE(pdeposito4, 0) + COALESCE(pdeposito5, 0) + COALESCE(pdeposito6, 0) + " & vbNewLine _
        & "        COALESCE(pdeposito7, 0) + COALESCE(pdeposito8, 0) + COALESCE(pdeposito9, 0) + " & vbNewLine _
        & "        COALESCE(pdeposito10, 0)) AS existencia_total, pcosto,pmoneydif,ptasac FROM productos ORDER BY pdescribe ASC;"
        Try
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            If MyData.Rows.Count > 0 Then
                Dim i As Integer
                For i = 0 To MyData.Rows.Count - 1
                    ' The total stock is read back through its string form. Zero or negative
                    ' totals are skipped on the next line, so only products with stock on hand
                    ' reach the grid.
                    Dim valpunto As Double = CDbl(MyData.Rows(i).Item("existencia_total").ToString)
                    If valpunto <= 0.0 Then Continue For
                    Dim cont(7) As String
                    Dim precio, precioUD, preciosimb As Double
                    Dim nsim As Integer = 0
                    ' The unit cost has its decimal separator normalized and is rounded to decTot
                    ' decimals. It is then multiplied by the total stock, so a cost of 2.5 and a
                    ' stock of 8 give precioUD 20.
                    precio = My_Formati(Reemplazardecimales(MyData.Rows(i).Item("pcosto").ToString), decTot, 0)
                    precioUD = precio * valpunto
                    ' Val returns 0 for a blank or non-numeric pmoneydif. Such a product is
                    ' treated as currency index 0, the same as a base-currency product.
                    nsim = Val(MyData.Rows(i).Item("pmoneydif").ToString) 'Moneda  de Factura
                    preciosimb = DevMonedaValorcambioInternaDBL(DevMonedaSTR(nsim))
                    Dim copX As Double = CDbl(Reemplazardecimales(MyData.Rows(i).Item("ptasac").ToString))
                    ' When per-product rates are enabled, a positive ptasac replaces the rate
                    ' looked up for the product's currency.
                    If SiTasaCambioxprod = True And copX > 0.0 Then preciosimb = copX
                    ' A base-currency product whose rate came out as zero falls back to the rate
                    ' of currency index 1.
                    If preciosimb = 0.0 And nsim = 0 Then preciosimb = DevMonedaValorcambioInternaDBL(DevMonedaSTR(1))
                    Dim preciorenumX, preciorenumD As Double
                    ' Both amounts start as the unconverted stock total. Only one of them is then
                    ' converted, and only when the total is positive.
                    preciorenumX = My_Formati(precioUD, decTot, 0)
                    preciorenumD = My_Formati(precioUD, decTot, 0)
                    ' A product priced in another currency gets its base-currency column converted
                    ' from precioUD. A base-currency product instead gets its second-currency
                    ' column converted. In both cases the other column keeps the raw total.
                    If nsim > 0 And precioUD > 0.0 Then preciorenumX = PriceInDifMoneyUPS(precioUD, preciosimb)
                    If nsim = 0 And precioUD > 0.0 Then preciorenumD = PriceInDifMoneyDownS(precioUD, preciosimb)
                    cont(0) = MyData.Rows(i).Item("pcode").ToString
                    cont(1) = MyData.Rows(i).Item("pdescribe").ToString
                    ' Column 2 shows the currency name for nsim. Column 4 shows the unit cost at
                    ' three decimals before FormatearTotalesenCantidades formats it.
                    cont(2) = DevMonedaSTR(nsim)
                    cont(3) = My_Formati(valpunto, decTot, 1)
                    cont(4) = FormatearTotalesenCantidades(My_Formati(precio, 3, 0))
                    cont(5) = My_Formati(preciorenumX, decTot, 1)
                    cont(6) = My_Formati(preciorenumD, decTot, 1)
                    Lreports.dbh.Rows.Add(cont)
                Next
            End If
            ' The connection is closed before SumaRepGerencValorizado runs on the filled grid. The
            ' row count is taken after that call.
            CN_Close(CoN)
            SumaRepGerencValorizado()
            If Lreports.dbh.Rows.Count > 0 Then Return True
            Return False
        Catch ex As Exception
            ' On any exception the connection is still closed and False is returned. Rows already
            ' added to the grid are not removed.
            CN_Close(CoN)
            Return False
        End Try
    End Function

End Class
