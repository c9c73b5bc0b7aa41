''' <summary>
''' Driver of the Vmax fiscal printers, reached through the VmaxComVe library. Fiscales picks it for
''' the "Impresora Fiscal Vmax ..." models and passes the model's line width (isizes). Every call
''' opens the port named in PFpuerto and closes it again unless KeepPortFPOpen is set. Non-fiscal
''' documents (copies, orders, receipts, reports) are printed line by line; fiscal documents are
''' opened, filled with items and payments and closed, or cancelled when a step fails.
''' </summary>
Partial Public Class FiscalPrinters_Vmax
    ''' <summary>
    ''' The single library printer object that every method in the class uses, so the open or closed
    ''' state of the port is shared by all calls. Each public operation opens the port through
    ''' Vx_Iniciopts and closes it through Vx_Closeport, or through Vx_Anular when a fiscal step
    ''' fails.
    ''' </summary>
    Private ReadOnly Prt As New VmaxComVe.Impresora

#Region "Puertos y lecturas"
    ''' <summary>
    ''' Clears PFNerror at the start of each operation, so the flag only reflects the most recent
    ''' attempt. When KeepPortFPOpen has left the port open, no new open is tried. Callers read
    ''' PFNerror afterwards to decide whether to go on, as Vx_CheckPrinter, Vx_NoFiscal and
    ''' Vx_Fiscal do.
    ''' </summary>
    Private Sub Vx_Iniciopts()
        PFNerror = False
        If Prt.PuertoAbierto Then Exit Sub
        If Not Prt.AbrirPuerto(PFpuerto.ToString) Then PFNerror = True
    End Sub

    Friend Sub Vx_Closeport()
        ' While KeepPortFPOpen is set the port stays open across operations.
        If KeepPortFPOpen Then Exit Sub
        Prt.CerrarPuerto()
    End Sub

    ''' <summary>
    ''' Reads the printer date, time, serial and RIF, the next invoice (hp22 0) or credit note
    ''' (hp22 1) number, and the number the next Z report will carry.
    ''' </summary>
    Friend Sub Vx_Funciones(ByVal hp22 As Short)
        ' Any exception, for example from a property read on a closed port, ends in the Catch. The
        ' Catch closes the port, shows the message and sets PFNerror, so callers can tell that the
        ' globals below may hold stale or partial values.
        Try
            Vx_Iniciopts()
            ' Each shared StringBuilder is emptied before it is appended to, so repeated calls
            ' never concatenate old readings.
            Pfdate.Length = 0
            Pfdate.Append(Prt.Fecha)
            pftime.Length = 0
            pftime.Append(Prt.Hora)
            SerialMaquinaN.Length = 0
            SerialMaquinaN.Append(Prt.Serial)
            FraudeRif.Length = 0
            FraudeRif.Append(Prt.Rif.Trim)
            ' Only one of the two counters is refreshed per call, and NControlft always follows
            ' it. For example, if the last invoice is 125, NFacturaGeneral and NControlft both
            ' become 126.
            If hp22 = 0 Then
                NFacturaGeneral = Prt.UltimaFactura + 1
                NControlft = NFacturaGeneral
            Else
                NCreditoGeneral = Prt.UltimaNotaCredito + 1
                NControlft = NCreditoGeneral
            End If
            ' The Z number is read as last plus one for both document kinds. For example, after Z
            ' 30, lAZz becomes 31.
            lAZz = Prt.UltimoZ + 1
            Vx_Closeport()
        Catch ex As Exception
            Vx_Closeport()
            MsgBox("No hay comunicación con la impresora Fiscal", MsgBoxStyle.Critical, "Error de comunicación")
            PFNerror = True
        End Try
    End Sub

    ''' <summary>
    ''' The printer date (ddMMyy) must equal the program date in Main.LblFecaja before invoicing.
    ''' </summary>
    Friend Function Vx_fechaPrinter() As Boolean
        ' The port is closed as soon as the date has been read. The comparison below needs no
        ' further printer access.
        Vx_Iniciopts()
        Pfdate.Length = 0
        Pfdate.Append(Prt.Fecha)
        Vx_Closeport()
        Hoyes.Length = 0
        ' The program date is converted to the same ddMMyy form the printer returns, so a plain
        ' string comparison works. For example, 05/03/2024 becomes "050324".
        Hoyes.Append(Format(CDate(eformatTime(Main.LblFecaja.Text)), "ddMMyy"))
        AhoraEs.Length = 0
        AhoraEs.Append(CStr(TimeOfDay))
        If Pfdate.ToString = Hoyes.ToString Then Return True
        ' Rebuilds the printer date as dd/MM/yy for the message. When the printer returned
        ' nothing, every Left and Mid yields an empty string, so the result is just "//".
        Dim xcompletaf As String = Left(Pfdate.ToString, 2) & "/" & Mid(Pfdate.ToString, 3, 2) & "/" & Mid(Pfdate.ToString, 5, 2)
        ' A "//" prefix therefore means an empty reply. That case is reported as a lost connection
        ' rather than as a date mismatch.
        If Left(xcompletaf, 2) = "//" Then
            MsgBox("¡No Existe comunicación Activa con la Impresora Fiscal!" & vbNewLine & "¡Verifique que este encendida y correctamente conectada!", MsgBoxStyle.Critical, "Error de Comunicación")
        Else
            MsgBox("La Fecha de la Impresora fiscal no coincide con la fecha del programa" & vbNewLine & "Impresora fiscal: " & xcompletaf & vbNewLine & "Fecha de Programa: " & Main.LblFecaja.Text & vbNewLine & "Deben coincidir las fechas para facturar", MsgBoxStyle.Critical, "Error de Fecha")
        End If
        Return False
    End Function

    Friend Function Vx_CheckPrinter() As Boolean
        Vx_Iniciopts()
        ' AndAlso keeps Estado from being queried when the port failed to open. The printer counts
        ' as ready only when its status code is exactly 0.
        Dim listo As Boolean = Not PFNerror AndAlso Prt.Estado() = 0
        Vx_Closeport()
        Return listo
    End Function

    Friend Function Vx_RJ11() As Boolean
        Vx_Iniciopts()
        Dim ok As Boolean = Prt.AbrirGaveta()
        Vx_Closeport()
        Return ok
    End Function

    Friend Function Vx_Visor(ByVal linea1str As String, ByVal Linea2str As String, Optional ByVal opt As Integer = 4) As Boolean
        ' Option 4 writes both lines, each padded or cut to the display's 20 characters.
        If opt <> 4 Then Return False
        Vx_Iniciopts()
        ' Padding with 20 spaces and then taking Left 20 gives fixed-width lines. For example,
        ' "TOTAL" becomes "TOTAL" followed by 15 spaces, and a 25-character text loses its last 5
        ' characters.
        Dim ok As Boolean = Prt.Visor(Left(linea1str & Space(20), 20), Left(Linea2str & Space(20), 20))
        Vx_Closeport()
        Return ok
    End Function
#End Region

#Region "Reportes y configuracion"
    Friend Function Vx_CierreX() As Boolean
        Vx_Iniciopts()
        Dim ok As Boolean = Prt.ReporteX()
        Vx_Closeport()
        Return ok
    End Function

    Friend Function Vx_CierreZ() As Boolean
        Vx_Iniciopts()
        Dim ok As Boolean = Prt.ReporteZ()
        Vx_Closeport()
        Return ok
    End Function

    ''' <summary>Fiscal memory report between two Z numbers; tipo is "DIA" or "MES".</summary>
    Friend Function Vx_Report_NuZeta(ByVal zeta1 As String, ByVal zeta2 As String, ByVal tipo As String) As Boolean
        Vx_Iniciopts()
        ' Z numbers are zero-padded to six digits, for example "15" becomes "000015". A
        ' non-numeric text gives Val 0 and so "000000". The False argument marks the range as Z
        ' numbers; the date version passes True.
        Dim ok As Boolean = Prt.ReporteMemoria(Format(Val(zeta1), "000000"), Format(Val(zeta2), "000000"), False, tipo)
        Vx_Closeport()
        Return ok
    End Function

    ''' <summary>Fiscal memory report between two dates (dd/MM/yyyy sent as ddMMyy).</summary>
    Friend Function Vx_Report_fECHas(ByVal fecha1 As String, ByVal fecha2 As String, ByVal tipo As String) As Boolean
        Vx_Iniciopts()
        ' Both dates go through eformatTime and CDate before formatting. A text that CDate cannot
        ' convert throws, and this method has no Try.
        Dim ok As Boolean = Prt.ReporteMemoria(Format(CDate(eformatTime(fecha1)), "ddMMyy"), Format(CDate(eformatTime(fecha2)), "ddMMyy"), True, tipo)
        Vx_Closeport()
        Return ok
    End Function

    ''' <summary>Reprints document number desde of kind TipoDoc from the audit memory.</summary>
    Friend Function Vx_Auditoria(ByVal desde As String, ByVal TipoDoc As Short) As Boolean
        ' The numeric check runs before the port is opened, so a bad number never touches the
        ' printer. Valid input is padded to eight digits, for example "123" becomes "00000123".
        If Not IsNumeric(desde) Then Return False
        Vx_Iniciopts()
        Dim ok As Boolean = Prt.ReimprimirAuditoria(TipoDoc, Format(Val(desde), "00000000"))
        Vx_Closeport()
        Return ok
    End Function

    ''' <summary>tfecha dd/MM/yyyy is sent as ddMMyy and thora hh:mm:ss as hhmmss.</summary>
    Friend Function Vx_CambiarFecha(ByVal tfecha As String, ByVal thora As String) As Boolean
        Vx_Iniciopts()
        ' Only the colons are removed from the time. For example, "14:30:05" becomes "143005", and
        ' the text is not otherwise validated.
        Dim ok As Boolean = Prt.FijarFechaHora(Format(CDate(eformatTime(tfecha)), "ddMMyy"), Replace(thora, ":", ""))
        Vx_Closeport()
        Return ok
    End Function

    ''' <summary>Programs the eight header lines, each cut to the line width.</summary>
    Friend Function Vx_CambiarEncabezados(ByVal t1 As String, ByVal t2 As String, ByVal t3 As String, ByVal t4 As String, ByVal t5 As String, ByVal t6 As String, ByVal t7 As String, ByVal t8 As String, ByVal isizes As Short) As Boolean
        Vx_Iniciopts()
        Dim ok As Boolean = True
        Dim lineas() As String = {t1, t2, t3, t4, t5, t6, t7, t8}
        For n1 As Integer = 0 To 7
            ' The non-short-circuit And still sends all eight lines after a failure. The result is
            ' True only if every line was accepted. Printer line numbers run from 1 to 8, while
            ' the array runs from 0 to 7.
            ok = ok And Prt.FijarEncabezado(n1 + 1, Left(lineas(n1), isizes))
        Next
        Vx_Closeport()
        Return ok
    End Function

    ''' <summary>Programs the eight footer lines, each cut to the line width.</summary>
    Friend Function Vx_CambiarPiedePagina(ByVal t1 As String, ByVal t2 As String, ByVal t3 As String, ByVal t4 As String, ByVal t5 As String, ByVal t6 As String, ByVal t7 As String, ByVal t8 As String, ByVal isizes As Short) As Boolean
        Vx_Iniciopts()
        Dim ok As Boolean = True
        Dim lineas() As String = {t1, t2, t3, t4, t5, t6, t7, t8}
        For n1 As Integer = 0 To 7
            ' Same pattern as the header loop: all eight footer lines are always sent, and any
            ' single rejection makes the whole result False.
            ok = ok And Prt.FijarPie(n1 + 1, Left(lineas(n1), isizes))
        Next
        Vx_Closeport()
        Return ok
    End Function
#End Region

#Region "Documentos no fiscales"
    ''' <summary>
    ''' Prints the lines as one non-fiscal document. True only when the document closes.
    ''' </summary>
    Private Function Vx_NoFiscal(ByVal lineas As List(Of String)) As Boolean
        Vx_Iniciopts()
        ' Returning here happens before the Try, so the Finally close does not run. That needs no
        ' close, because the port open just failed.
        If PFNerror Then Return False
        Try
            ' Every exit inside the Try, including a refused open and an exception, passes through
            ' the Finally. The port is therefore released on all paths that reached this point.
            If Not Prt.AbrirNoFiscal() Then Return False
            For Each linea As String In lineas
                ' Results of individual line writes are ignored. Only the open and close decide
                ' the outcome.
                Prt.LineaNoFiscal(linea)
            Next
            Return Prt.CerrarNoFiscal()
        Catch ex As Exception
            Return False
        Finally
            Vx_Closeport()
        End Try
    End Function

    ''' <summary>A label and an amount on one line: label in isizes - 18, a space, amount in 17.</summary>
    Private Function Vx_Renglon(ByVal texto As String, ByVal monto As Double, ByVal isizes As Integer) As String
        ' The label takes isizes - 18 columns, then one space, then a 17-column right-aligned
        ' amount that includes the Mone prefix, for exactly isizes columns. For example, with
        ' isizes 40 the label gets 22 columns. An amount longer than 17 characters loses its
        ' leftmost characters to Right.
        Return Left(texto & Space(isizes), isizes - 18) & " " & Right(Space(17) & Mone.ToString & Format(monto, "#,##0.00"), 17)
    End Function

    ''' <summary>The company header, centred.</summary>
    Private Sub Vx_Encabezado(ByVal lineas As List(Of String), ByVal isizes As Integer)
        ' Empty company fields still produce a line, made only of spaces.
        For Each texto As String In {"SENIAT", RifEmpresa.ToString, NombreEmpresa.ToString, DirEmpresa.ToString, TelEmpresa.ToString}
            texto = Left(texto, isizes)
            ' Integer division centres each line, with the extra space going to the right. For
            ' example, "SENIAT" (6) on a 40 width gets 17 leading spaces.
            lineas.Add(Space((isizes - texto.Length) \ 2) & texto)
        Next
        lineas.Add(" ")
    End Sub

    ''' <summary>Tax tag of a grid tax name: "(E)" exempt or the rate.</summary>
    Private Function Vx_Gravado(ByVal taxName As Object) As String
        Dim tasa As Double = Vx_Tasa(taxName)
        ' Any tax name that matches none of the three configured names gives rate 0 and is
        ' therefore tagged exempt.
        If tasa = 0 Then Return "(E)"
        ' For example, rate 16 yields "(16%)".
        Return "(" & tasa & "%)"
    End Function

    Private Function Vx_Tasa(ByVal taxName As Object) As Double
        ' Checks are made in order, so if two names are equal the first slot's rate wins. The
        ' comparison is late-bound because taxName is an Object.
        If taxName = DevTaxNameSTR(1) Then Return Iva1
        If taxName = DevTaxNameSTR(2) Then Return Iva2
        If taxName = DevTaxNameSTR(3) Then Return Iva3
        Return 0
    End Function

    ''' <summary>Item lines of a grid: 0 quantity, 1 code, 2 description, 3 unit price, 5 tax, 16 line discount %.</summary>
    Private Sub Vx_Items(ByVal lineas As List(Of String), ByVal dbGrilla As DataGridView, ByVal isizes As Integer)
        ' The column header follows the Vx_Renglon layout, so "Precio" lines up with the amounts.
        lineas.Add(Left("Descrip..." & Space(isizes), isizes - 18) & " " & Right(Space(17) & "Precio", 17))
        For fila As Integer = 0 To dbGrilla.Rows.Count - 1
            Dim cant As Double = Val(dbGrilla.Item(0, fila).Value)
            Dim lart As String = CStr(dbGrilla.Item(2, fila).Value)
            ' When Fis1 is set, the product code column is prefixed to the description.
            If Fis1 Then lart = dbGrilla.Item(1, fila).Value & "-" & lart
            ' Val returns 0 for empty or non-numeric quantity cells, so such rows, like zero or
            ' negative ones, print only as a text line.
            If cant <= 0 Then
                lineas.Add(Left(lart, isizes))
                Continue For
            End If
            Dim dcto As Double = 0
            If IsNumeric(dbGrilla.Item(16, fila).Value) Then dcto = CDbl(dbGrilla.Item(16, fila).Value)
            ' The line discount is applied to the unit price. For example, price 100 with 10 in
            ' column 16 gives 90.
            Dim precioUNI As Double = CDbl(dbGrilla.Item(3, fila).Value) * (1 - dcto / 100)
            ' A quantity line is printed only when the quantity is not 1. For example, quantity 3
            ' at 90 shows "3 x" with the price, followed by an amount line of 270.
            If cant <> 1 Then lineas.Add(My_Formati(cant, 3, 0) & " x " & Mone.ToString & Format(precioUNI, "#,##0.00"))
            ' The description is cut to isizes - 24, leaving room in the isizes - 18 label for a
            ' space and a tax tag such as "(16%)".
            lineas.Add(Vx_Renglon(Left(lart, isizes - 24) & " " & Vx_Gravado(dbGrilla.Item(5, fila).Value), precioUNI * cant, isizes))
            If dcto > 0 Then lineas.Add("Descuento en Producto " & CStr(dcto) & "% ")
        Next
    End Sub

    ''' <summary>Discount, surcharge, taxable bases and taxes, and the total.</summary>
    Private Sub Vx_Totales(ByVal lineas As List(Of String), ByVal isizes As Integer, ByVal SubTotal As Double, ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double, ByVal be As Double, ByVal b1 As Double, ByVal b2 As Double, ByVal b3 As Double, ByVal i1 As Double, ByVal i2 As Double, ByVal i3 As Double, ByVal Total As Double)
        lineas.Add(StrDup(isizes, "-"))
        lineas.Add(Vx_Renglon("SUBTTL", SubTotal, isizes))
        ' Discount and surcharge lines appear only when their percentage is above zero. For
        ' example, 5 is shown as "05.00%" beside the money amount.
        If prdes > 0 Then lineas.Add(Vx_Renglon("DESCUENTO " & Format(prdes, "00.00") & "%", Tot_Desc, isizes))
        If prRec > 0 Then lineas.Add(Vx_Renglon("RECARGO " & Format(prRec, "00.00") & "%", Tot_Recargo, isizes))
        If be > 0 Then lineas.Add(Vx_Renglon("TOTAL EXENTO", be, isizes))
        Dim bases() As Double = {b1, b2, b3}
        Dim impuestos() As Double = {i1, i2, i3}
        Dim tasas() As Double = {Iva1, Iva2, Iva3}
        ' Bases, taxes and rates are paired by index with Iva1, Iva2 and Iva3. A rate whose base
        ' is zero prints neither its base line nor its tax line.
        For n1 As Integer = 0 To 2
            If bases(n1) > 0 Then
                lineas.Add(Vx_Renglon("BI (" & Format(tasas(n1), "00.00") & "%)", bases(n1), isizes))
                lineas.Add(Vx_Renglon("IVA (" & Format(tasas(n1), "00.00") & "%)", impuestos(n1), isizes))
            End If
        Next
        lineas.Add(StrDup(isizes, "-"))
        lineas.Add(Vx_Renglon("TOTAL", Total, isizes))
    End Sub

    Friend Function Vx_PrintText(ByVal Ntext As String) As Boolean
        Return Vx_NoFiscal(New List(Of String) From {Ntext})
    End Function

    ''' <summary>
    ''' Prints grid rows: MatricesDatos lists the columns and MsizesDatos each one's width as a
    ''' percent of isizes. Numbers are right-aligned and text left-aligned.
    ''' </summary>
    Friend Function VX_PrintCosas(ByVal isizes As Short, ByVal HeadersSTR As String, ByVal TituloSTR As String, ByVal MatricesDatos() As Integer, ByVal MsizesDatos() As Integer, ByVal Dblinea As Object) As Boolean
        ' Dblinea must hold a DataGridView; the implicit conversion throws otherwise.
        Dim dbGrilla As DataGridView = Dblinea
        Dim lineas As New List(Of String) From {Left(TituloSTR, isizes)}
        For Each parte As String In Split(HeadersSTR, "|")
            ' Empty pieces from consecutive or trailing "|" separators are skipped. For example,
            ' "A||B|" yields two header lines.
            If parte <> "" Then lineas.Add(Left(parte, isizes))
        Next
        For n1 As Integer = 0 To dbGrilla.Rows.Count - 1
            Dim linix As String = ""
            For p1 As Integer = 0 To UBound(MatricesDatos)
                ' MatricesDatos and MsizesDatos are read by the same index, so MsizesDatos needs
                ' at least as many entries. For example, 25% of a 40-column line gives a
                ' 10-character column.
                Dim ancho As Integer = CInt(Math.Max(MsizesDatos(p1), 1) * isizes / 100)
                Dim valor As Object = dbGrilla.Item(MatricesDatos(p1), n1).Value
                If IsNumeric(valor) Then
                    ' A numeric value is right-aligned by left padding, and a long value keeps its
                    ' rightmost characters. Text is left-aligned and cut at the end. Each column
                    ' is followed by one space.
                    linix &= Right(Space(ancho) & valor, ancho) & " "
                Else
                    linix &= Left(valor & Space(ancho), ancho) & " "
                End If
            Next
            lineas.Add(linix)
        Next
        Return Vx_NoFiscal(lineas)
    End Function

    ''' <summary>
    ''' Cash desk operator report. parametros is split on "|": 1 operator, 2 start, 3 close,
    ''' 7-9 opening funds, 10-12 cash balance, 13-15 operator totals, 19-24 extra income and
    ''' outflows, each in Mone, Monex1, Monex2. objtt1 lists the extra movements and objtt2 the
    ''' balance by payment means.
    ''' </summary>
    Friend Function Vx_OPERADOR(ByVal isizes As Integer, ByVal parametros As String, ByVal objtt1 As DataGridView, ByVal objtt2 As DataGridView) As Boolean
        Try
            ' Missing indexes or non-numeric amounts in parametros throw inside the Try. The
            ' method then returns False before the port is ever opened.
            Dim parts() As String = Split(parametros, "|")
            Dim monedas() As String = {Mone.ToString, Monex1.ToString, Monex2.ToString}
            ' Index 0 is printed as the equipment and index 1 as the operator, both in the title
            ' and in the detail lines.
            Dim lineas As New List(Of String) From {"INFORME OPERADOR " & parts(1), "Fecha de Reporte: " & Main.LblFecaja.Text, StrDup(isizes, "-"),
                "Equipo: " & parts(0), "Operador: " & parts(1), "Inicio: " & parts(2), "Cierre: " & parts(3), StrDup(isizes, "-")}
            ' A group prints its first currency always and the other two only when above zero.
            Dim grupo = Sub(titulo As String, desde As Integer)
                            ' desde is the first of three consecutive indexes, one per currency.
                            ' For example, grupo(..., 7) reads parts 7, 8 and 9 with Mone, Monex1
                            ' and Monex2.
                            For n1 As Integer = 0 To 2
                                If n1 = 0 OrElse CDbl(parts(desde + n1)) > 0 Then lineas.Add(Vx_Renglon(titulo & monedas(n1), CDbl(parts(desde + n1)), isizes))
                            Next
                        End Sub
            grupo("Fondo de Caja en ", 7)
            grupo("Saldo Efectivo en ", 10)
            lineas.Add(StrDup(isizes, "-"))
            ' Each movement row is labelled from column 0. The amount printed is column 2 when
            ' that value is above zero, and otherwise column 3.
            For n1 As Integer = 0 To objtt1.Rows.Count - 1
                Dim entra As Double = Val(objtt1.Item(2, n1).Value)
                Dim sale As Double = Val(objtt1.Item(3, n1).Value)
                If entra > 0 Then
                    lineas.Add(Vx_Renglon("(-)" & objtt1.Item(0, n1).Value, entra, isizes))
                Else
                    lineas.Add(Vx_Renglon("(+)" & objtt1.Item(0, n1).Value, sale, isizes))
                End If
            Next
            ' The extra income and outflow totals, from parts 19 to 24, are printed only when
            ' there is at least one movement row.
            If objtt1.Rows.Count > 0 Then
                grupo("Total Ingresos extra en ", 19)
                grupo("Total Salidas extra en ", 22)
            End If
            ' Rows of the payment-means grid are labelled from column 1. When column 2 is above
            ' zero, column 3 is printed with "(>)"; otherwise column 2 itself is printed with
            ' "(<)".
            For n1 As Integer = 0 To objtt2.Rows.Count - 1
                Dim entra As Double = Val(objtt2.Item(2, n1).Value)
                If entra > 0 Then
                    lineas.Add(Vx_Renglon("(>)" & objtt2.Item(1, n1).Value, Val(objtt2.Item(3, n1).Value), isizes))
                Else
                    lineas.Add(Vx_Renglon("(<)" & objtt2.Item(1, n1).Value, entra, isizes))
                End If
            Next
            ' The operator totals, from parts 13 to 15, appear only when the payment-means grid
            ' has rows.
            If objtt2.Rows.Count > 0 Then grupo("Total cuadre Operador ", 13)
            Return Vx_NoFiscal(lineas)
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Payment receipt: each label of ReciboDatos with its value from alldata (a ReciboDatosInlude),
    ''' every line cut to isizes.
    ''' </summary>
    Friend Function Vx_ReciboPago(ByVal NroRecibo As Integer, ByVal alldata As Object, ByVal isizes As Short) As Boolean
        Try
            Dim et As New ReciboDatos
            ' alldata must hold a ReciboDatosInlude, or this conversion throws and the method
            ' returns False.
            Dim dt As ReciboDatosInlude = alldata
            ' Labels come from a fresh ReciboDatos, and values from dt. The receipt number is
            ' taken from NreciboX and padded to six digits, for example 42 becomes "000042".
            Dim lineas As New List(Of String) From {
                et.reciboNro & Format(Val(NreciboX), "000000"), et.nombre, dt.nombre, et.rifCedula & " " & dt.rifCedula,
                et.concepto, dt.concepto, et.fechaEmite & " " & dt.fechaEmite, et.horaEmite & " " & dt.horaEmite,
                et.ambitoDocumento, dt.ambitoDocumentos, et.numeroDocumento, dt.numeroDocumento,
                et.monedaDoc & " " & dt.monedaDoc, et.tasaCambioMoneda & " " & dt.tasaCambioMoneda}
            ' Each optional total line is added only when its value text is not empty.
            If dt.fechaInicio <> "" Then lineas.Add(et.fechaInicio & " " & dt.fechaInicio)
            If dt.totalDeudaInicial <> "" Then lineas.Add(et.totalDeudaInicial & " " & dt.totalDeudaInicial)
            If dt.totalPagosPrevios <> "" Then lineas.Add(et.totalPagosPrevios & " " & dt.totalPagosPrevios)
            If dt.totalRecibo <> "" Then lineas.Add(et.totalRecibo & " " & dt.totalRecibo)
            If dt.totalDeuda <> "" Then lineas.Add(et.totalDeuda & " " & dt.totalDeuda)
            If dt.listadoPagosCodif <> "" Then
                ' Payments are separated by " -!>" and their fields by "|"; a long one wraps.
                lineas.Add(et.titulodeMediosPagosCobros)
                For Each pago As String In Split(dt.listadoPagosCodif, " -!>")
                    ' Each "|" becomes "-", and a trailing "-" is appended, so a piece is never
                    ' empty. The Do loop therefore always prints at least one line.
                    Dim fer As String = Replace(pago, "|", "-") & "-"
                    Do
                        lineas.Add(Left(fer, isizes))
                        ' Mid from isizes + 1 yields the rest after the chunk just printed. For
                        ' example, "EFECTIVO-100,00-" with width 10 prints "EFECTIVO-1" and then
                        ' "00,00-".
                        fer = Mid(fer, isizes + 1)
                    Loop While fer <> ""
                Next
            End If
            lineas.Add(et.totalRecibo)
            lineas.Add(dt.totalRecibo)
            lineas.Add(NombreEmpresa.ToString & " - " & RifEmpresa.ToString)
            ' Every collected line, including labels and values, is cut to isizes once more before
            ' printing.
            Return Vx_NoFiscal(lineas.Select(Function(l) Left(l, isizes)).ToList())
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>detallepago is a file path; each line of the file is printed.</summary>
    Friend Function Vx_ReciboPos(ByVal detallepago As String, ByVal isizes As Short) As Boolean
        ' Comparing a string with Nothing in VB is also true for "", so an empty path returns
        ' False as well.
        If detallepago = Nothing OrElse Not My.Computer.FileSystem.FileExists(detallepago) Then Return False
        Dim lineas As List(Of String) = IO.File.ReadAllLines(detallepago).Select(Function(l) Left(l, isizes)).ToList()
        ' An empty file returns before the port is opened.
        If lineas.Count = 0 Then Return False
        Return Vx_NoFiscal(lineas)
    End Function

    ''' <summary>
    ''' Order printout: n2 is the customer ID and n3 the name; the grid holds the items.
    ''' </summary>
    Friend Function Vx_Pedidos(ByVal npedido As String, ByVal Obji As Object, ByVal n2 As String, ByVal n3 As String, ByVal n4 As String, ByVal n5 As String, ByVal n6 As String, ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double, ByVal SubTotal As Double, ByVal TotalDoc As Double, ByVal b1 As Double, ByVal b2 As Double, ByVal b3 As Double, ByVal be As Double, ByVal i1 As Double, ByVal i2 As Double, ByVal i3 As Double, ByVal isizes As Short) As Boolean
        Try
            Dim lineas As New List(Of String)
            Vx_Encabezado(lineas, isizes)
            lineas.Add("PEDIDO #: " & npedido)
            lineas.Add(StrDup(isizes, "-"))
            ' The line is labelled with IDpais, while Vx_Cliente labels the customer ID with
            ' IVApais.
            lineas.Add(Left(IDpais.ToString & ": " & n2, isizes))
            lineas.Add(Left("CLIENTE: " & n3, isizes))
            lineas.Add("EQUIPO: " & YoSoy)
            ' The operator line is skipped when OperadorDiariodeTurno is empty or Nothing.
            If OperadorDiariodeTurno <> Nothing Then lineas.Add("OPERADOR DE CAJA: " & OperadorDiariodeTurno)
            lineas.Add(StrDup(isizes, "-"))
            Vx_Items(lineas, Obji, isizes)
            Vx_Totales(lineas, isizes, SubTotal, prdes, Tot_Desc, prRec, Tot_Recargo, be, b1, b2, b3, i1, i2, i3, TotalDoc)
            Return Vx_NoFiscal(lineas)
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Non-fiscal copy of invoice (itipo 0), credit note (1) or debit note (other) number nrft.
    ''' A note names the invoice it affects (nota1), its date (nota2) and printer (serialprt1).
    ''' </summary>
    Friend Function Vx_CopiaFull(ByVal nrft As Integer, ByVal det_Pago As String, ByVal Obji As Object, ByVal SubTotal As Double, ByVal MontoApagar As Double, ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String, ByVal diri As String, ByVal tili As String, ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String, ByVal cartaAval As String, ByVal cartafecha As String, ByVal ciipaciente As String, ByVal cpaciente As String, ByVal chistoria As String, ByVal cintervencion As String, ByVal Mipago As Double, ByVal mensajeNuevo As String, ByVal PedNum As Integer, ByVal b1 As Double, ByVal b2 As Double, ByVal b3 As Double, ByVal be As Double, ByVal i1 As Double, ByVal i2 As Double, ByVal i3 As Double, ByVal isizes As Short, ByVal itipo As Short, ByVal nota1 As String, ByVal nota2 As String, ByVal serialprt1 As String) As Boolean
        Try
            Dim lineas As New List(Of String)
            Vx_Encabezado(lineas, isizes)
            ' Any itipo other than 0 or 1 keeps the debit-note title.
            Dim titulo As String = "NOTA DE DEBITO: "
            If itipo = 0 Then titulo = "FACTURA: "
            If itipo = 1 Then titulo = "NOTA DE CREDITO: "
            ' The title is padded so that the 8-digit number ends at column isizes. For example,
            ' "FACTURA: " (9) on 40 gets 23 spaces before "00000125".
            lineas.Add(titulo & Space(isizes - titulo.Length - 8) & Format(nrft, "00000000"))
            lineas.Add("FECHA: " & FechaEmite)
            ' The affected-invoice, date and serial lines are printed only for credit and debit
            ' notes.
            If itipo <> 0 Then
                lineas.Add(Left("FACTURA AFECTADA: " & nota1, isizes))
                lineas.Add(Left("DE FECHA: " & nota2, isizes))
                lineas.Add(Left("SERIAL IMPRESORA: " & serialprt1, isizes))
            End If
            Vx_Cliente(lineas, isizes, clinti, cii, diri, tili, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente, chistoria, cintervencion, mensajeNuevo, PedNum)
            If Cond_pago Then
                lineas.Add(Left("VENTA A CREDITO, Vence: " & FechaVence, isizes))
            Else
                lineas.Add("VENTA DE CONTADO")
            End If
            lineas.Add(StrDup(isizes, "-"))
            Vx_Items(lineas, Obji, isizes)
            Vx_Totales(lineas, isizes, SubTotal, prdes, Tot_Desc, prRec, Tot_Recargo, be, b1, b2, b3, i1, i2, i3, MontoApagar)
            ' The single payment line, with det_Pago as its label, is printed only for cash sales.
            ' Credit copies show the due date line instead.
            If Not Cond_pago Then lineas.Add(Vx_Renglon(Left(det_Pago, isizes - 18), Mipago, isizes))
            lineas.Add("*** COPIA SIN VALOR FISCAL ***")
            Return Vx_NoFiscal(lineas)
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>Customer, seller, order and patient lines; empty fields are skipped.</summary>
    Private Sub Vx_Cliente(ByVal lineas As List(Of String), ByVal isizes As Integer, ByVal clinti As String, ByVal cii As String, ByVal diri As String, ByVal tili As String, ByVal vendedor As String, ByVal cartaAval As String, ByVal cartafecha As String, ByVal ciipaciente As String, ByVal cpaciente As String, ByVal chistoria As String, ByVal cintervencion As String, ByVal mensajeNuevo As String, ByVal PedNum As Integer)
        ' `<> Nothing` also treats "" as absent, so empty fields add no line. Vx_Fiscal relies on
        ' this when it passes "" for fields sent elsewhere.
        If clinti <> Nothing Then lineas.Add(Left("CLIENTE: " & clinti, isizes))
        If cii <> Nothing Then lineas.Add(Left(IVApais.ToString & ": " & cii, isizes))
        If diri <> Nothing Then lineas.Add(Left(diri, isizes))
        If tili <> Nothing Then lineas.Add(Left("Tlf: " & tili, isizes))
        ' The order line is always added, even for order 0. Its text is cut to 19 characters and
        ' followed by two spaces before any seller name.
        Dim ln12 As String = Left("Pedido: " & PedNum, 19) & "  "
        ' Seller names of 2 characters or fewer are left out.
        If vendedor <> Nothing AndAlso vendedor.Length > 2 Then ln12 &= "Vend: " & vendedor
        lineas.Add(Left(ln12, isizes))
        If cartaAval <> Nothing Then lineas.Add(Left("Carta Aval #: " & cartaAval.ToUpper & " De Fecha: " & cartafecha, isizes))
        ' The patient line depends on cpaciente, while the intervention and history line below
        ' depends on ciipaciente. Each of the two lines can appear without the other.
        If cpaciente <> Nothing Then lineas.Add(Left("Paciente: " & cpaciente & " " & IDpais.ToString & " " & ciipaciente, isizes))
        If ciipaciente <> Nothing Then lineas.Add(Left("Intervencion: " & cintervencion & " Historia: " & chistoria, isizes))
        If mensajeNuevo <> Nothing Then lineas.Add(Left(mensajeNuevo, isizes))
        ' The global invoice-and-notes message is added whenever it is set, regardless of the
        ' arguments.
        If MensajeEnFacturayNotas.ToString <> Nothing Then lineas.Add(Left(MensajeEnFacturayNotas.ToString, isizes))
    End Sub
#End Region

#Region "Documentos fiscales"
    Friend Function Vx_Legal(ByVal det_Pago As String, ByVal Obji As Object, ByVal MontoApagar As Double, ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String, ByVal diri As String, ByVal tili As String, ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String, ByVal cartaAval As String, ByVal cartafecha As String, ByVal ciipaciente As String, ByVal cpaciente As String, ByVal chistoria As String, ByVal cintervencion As String, ByVal MontosPagados() As Double, ByVal MontosPagadosDet() As String, ByVal Mipago1 As Double, ByVal mensajeNuevo As String, ByVal PedNum As Integer, ByVal nota1 As String, ByVal nota2 As String, ByVal isizes As Short, ByVal NmontoIGTF As Double) As Boolean
        ' Vx_Fiscal is called with nota False and empty note fields; MontosPagados and Mipago1 are
        ' passed on for the payment step.
        Return Vx_Fiscal(False, det_Pago, Obji, prdes, prRec, Cond_pago, clinti, cii, diri, tili, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente, chistoria, cintervencion, MontosPagados, Mipago1, mensajeNuevo, PedNum, "", "", "", isizes, NmontoIGTF)
    End Function

    Friend Function Vx_LegNotaCR(ByVal det_Pago As String, ByVal Obji As Object, ByVal MontoApagar As Double, ByVal prdes As Double, ByVal Tot_Desc As Double, ByVal prRec As Double, ByVal Tot_Recargo As Double, ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String, ByVal diri As String, ByVal tili As String, ByVal FechaEmite As String, ByVal FechaVence As String, ByVal vendedor As String, ByVal cartaAval As String, ByVal cartafecha As String, ByVal ciipaciente As String, ByVal cpaciente As String, ByVal chistoria As String, ByVal cintervencion As String, ByVal MontosPagados() As Double, ByVal MontosPagadosDet() As String, ByVal Mipago1 As Double, ByVal mensajeNuevo As String, ByVal PedNum As Integer, ByVal nota1 As String, ByVal nota2 As String, ByVal serialprt1 As String, ByVal isizes As Short, ByVal NmontoIGTF As Double) As Boolean
        ' Vx_Fiscal is called with nota True, so AbrirNotaCredito is used with the affected
        ' invoice, its date and the printer serial.
        Return Vx_Fiscal(True, det_Pago, Obji, prdes, prRec, Cond_pago, clinti, cii, diri, tili, FechaVence, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente, chistoria, cintervencion, MontosPagados, Mipago1, mensajeNuevo, PedNum, nota1, nota2, serialprt1, isizes, NmontoIGTF)
    End Function

    ''' <summary>
    ''' Prints a fiscal invoice, or a credit note on the invoice nota1 of date nota2 printed by
    ''' serialprt1. Items carry their unit price after the line discount (column 16 %); the global
    ''' discount and surcharge go as percentages. A credit sale is paid with one "CREDITO" line;
    ''' otherwise IGTF goes first and then the means in det_Pago, or, when det_Pago is the mixed
    ''' category, every slot of MontosPagados above zero under its category name. Any failed step
    ''' cancels the document and returns False.
    ''' </summary>
    Private Function Vx_Fiscal(ByVal nota As Boolean, ByVal det_Pago As String, ByVal Obji As Object, ByVal prdes As Double, ByVal prRec As Double, ByVal Cond_pago As Boolean, ByVal clinti As String, ByVal cii As String, ByVal diri As String, ByVal tili As String, ByVal FechaVence As String, ByVal vendedor As String, ByVal cartaAval As String, ByVal cartafecha As String, ByVal ciipaciente As String, ByVal cpaciente As String, ByVal chistoria As String, ByVal cintervencion As String, ByVal MontosPagados() As Double, ByVal Mipago1 As Double, ByVal mensajeNuevo As String, ByVal PedNum As Integer, ByVal nota1 As String, ByVal nota2 As String, ByVal serialprt1 As String, ByVal isizes As Integer, ByVal NmontoIGTF As Double) As Boolean
        Dim dbGrilla As DataGridView = Obji
        Vx_Iniciopts()
        ' The status is checked before anything is opened. A printer that is busy or in error
        ' never receives a partial document.
        If PFNerror OrElse Prt.Estado() <> 0 Then
            MsgBox("¡La impresora No responde!", MsgBoxStyle.Critical, "Error de Impresora")
            Vx_Closeport()
            Return False
        End If
        Try
            Dim ok As Boolean
            If nota Then
                ' The ID is cut to 16 characters and the name to the line width. The address is
                ' sent only with an invoice opening.
                ok = Prt.AbrirNotaCredito(Left(cii, 16), Left(clinti, isizes), nota1, nota2, serialprt1)
            Else
                ok = Prt.AbrirFactura(Left(cii, 16), Left(clinti, isizes), Left(diri, isizes))
            End If
            If Not ok Then Return Vx_Anular()
            Dim comentarios As New List(Of String)
            ' Name and ID are passed as "" because the opening call already carries them. The
            ' address goes in as a comment only for notes, and mensajeNuevo is left for the
            ' closing call.
            Vx_Cliente(comentarios, isizes, "", "", If(nota, diri, ""), tili, vendedor, cartaAval, cartafecha, ciipaciente, cpaciente, chistoria, cintervencion, "", PedNum)
            For Each linea As String In comentarios
                If Not Prt.Comentario(linea) Then Return Vx_Anular()
            Next
            For fila As Integer = 0 To dbGrilla.Rows.Count - 1
                Dim cant As Double = Val(dbGrilla.Item(0, fila).Value)
                Dim lart As String = CStr(dbGrilla.Item(2, fila).Value)
                If Fis1 Then lart = dbGrilla.Item(1, fila).Value & " " & lart
                If cant <= 0 Then
                    ' Rows with no positive quantity become comments; for example, an empty
                    ' quantity cell gives Val 0.
                    ok = Prt.Comentario(Left(ReemP(lart), isizes))
                Else
                    Dim dcto As Double = 0
                    If IsNumeric(dbGrilla.Item(16, fila).Value) Then dcto = CDbl(dbGrilla.Item(16, fila).Value)
                    ' The unit price is sent after the line discount. For example, 100 with 10%
                    ' becomes 90 before My_Formati with decTot is applied.
                    Dim precio As Double = My_Formati(CDbl(dbGrilla.Item(3, fila).Value) * (1 - dcto / 100), decTot, 0)
                    If dcto > 0 Then lart = lart & " (-dcto)"
                    ' The tax rate comes from Vx_Tasa, so an unmatched tax name is sent with rate
                    ' 0.
                    ok = Prt.Item(Left(ReemP(lart), isizes), cant, precio, Vx_Tasa(dbGrilla.Item(5, fila).Value))
                End If
                If Not ok Then Return Vx_Anular()
            Next
            ' The global discount and surcharge are sent as percentages after all items and before
            ' any payment.
            If prdes > 0 AndAlso Not Prt.Descuento("Descuento Gral", prdes) Then Return Vx_Anular()
            If prRec > 0 AndAlso Not Prt.Recargo("Recargo Gral", prRec) Then Return Vx_Anular()

            Dim prods As New Prod_listados
            ' At this point ok is still True from the opening and item steps. When there is no
            ' IGTF, the payment chain below therefore starts from True.
            If Cond_pago Then
                ok = Prt.Pago("CREDITO", Mipago1)
            Else
                ' The IGTF amount is paid first, under category 10, before the sale payments.
                If NmontoIGTF > 0 Then ok = Prt.Pago(prods.DevCategoriaMedioPagoSTR(10), NmontoIGTF)
                If det_Pago = prods.DevCategoriaMedioPagoSTR(11) Then
                    ' In the mixed case, each slot index of MontosPagados is also the category
                    ' index of its name. Slots of zero or less are skipped, and And keeps sending
                    ' later payments after a failure.
                    For n1 As Integer = 0 To UBound(MontosPagados)
                        If MontosPagados(n1) > 0 Then ok = ok And Prt.Pago(prods.DevCategoriaMedioPagoSTR(n1), MontosPagados(n1))
                    Next
                Else
                    ' The single payment is reduced by the IGTF already paid. For example, Mipago1
                    ' 103 with IGTF 3 pays 100.
                    ok = ok And Prt.Pago(det_Pago, My_Formati(Mipago1 - NmontoIGTF, decTot, 0))
                End If
            End If
            If Not ok Then Return Vx_Anular()
            ' The footer message, cut to the line width, is sent with the close. A refused close
            ' still cancels the document.
            If Not Prt.CerrarDocumento(Left(mensajeNuevo, isizes)) Then Return Vx_Anular()
            ' The port is closed here only on success; every failure path closes it through
            ' Vx_Anular.
            Vx_Closeport()
            Return True
        Catch ex As Exception
            ' An exception shows its own message before Vx_Anular shows the cancellation message,
            ' so the user sees two dialogs.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Impresora Fiscal")
            Return Vx_Anular()
        End Try
    End Function

    ''' <summary>Cancels the open fiscal document after a failed step; always False.</summary>
    Private Function Vx_Anular() As Boolean
        MsgBox("Ocurrió un Error durante la impresión, ¡Se cancelará el documento!", MsgBoxStyle.Critical, "Impresora Fiscal")
        ' The cancel request's own result is not checked.
        Prt.AnularDocumento()
        ' PFNerror is left True so callers can see the failure through the shared flag, until the
        ' next Vx_Iniciopts clears it.
        PFNerror = True
        Vx_Closeport()
        Return False
    End Function
#End Region
End Class
