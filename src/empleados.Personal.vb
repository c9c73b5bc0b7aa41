Partial Public Class empleados
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The page of the pay receipt that Print_Recibo prints: the company, the employee and the
    ''' period, then the charges and the deductions that PreprarDatosRecibo listed in lbltcargos and
    ''' lbltdeduc (only the lines with an amount), and the totals.
    ''' </summary>
    Private Sub EmpleadoYo(sender As Object, ByVal ev As Drawing.Printing.PrintPageEventArgs)
        Dim fuente As New Font("Arial", 12, FontStyle.Bold)
        Dim fuente2 As New Font("Arial", 8, FontStyle.Regular)
        Dim negrita As New Font("Arial", 9, FontStyle.Bold)
        Dim derecha As New StringFormat With {.Alignment = StringAlignment.Far}
        Dim centro As New StringFormat With {.Alignment = StringAlignment.Center}
        ' The drawing area is widened 50 units past each side margin and starts 60 above the top
        ' margin; e.g. Left 100 and Width 650 give x = 50 and ancho = 750, so the right edge is at
        ' 800.
        Dim x As Single = ev.MarginBounds.Left - 50
        Dim ancho As Single = ev.MarginBounds.Width + 100
        Dim y As Single = ev.MarginBounds.Top - 60
        ev.Graphics.DrawString(NombreEmpresa.ToString, fuente, Brushes.DarkBlue, x, y)
        ' With the far alignment, the point at x + ancho is where the date text ends, so it lines
        ' up with the right edge of the widened area.
        ev.Graphics.DrawString("Fecha " & Main.LblFecaja.Text, fuente2, Brushes.Black, x + ancho, y, derecha)
        y += fuente.GetHeight(ev.Graphics)
        ev.Graphics.DrawString(IDpais.ToString & " " & RifEmpresa.ToString & "   " & DirEmpresa.ToString & "   " & TelEmpresa.ToString, fuente2, Brushes.Black, x, y)
        y += 30
        ev.Graphics.DrawString("Recibo de Pago # " & lblnroRecibo.Text, fuente, Brushes.Blue, New RectangleF(x, y, ancho, 20), centro)
        y += 30
        ' Each row holds four texts: a label and its bold value in the left half, and another
        ' label and value from the middle. Each value starts 110 after its label.
        For Each linea As String() In {New String() {"Empleado", txtnombre.Text.ToUpper, IDpais.ToString, txtrif.Text},
                                       New String() {"Periodo de pago", cmbperiodo.Text, "Desde - Hasta", deldate.Text & " - " & aldate.Text},
                                       New String() {"Sueldo mensual " & Mone.ToString, txtsueldo.Text, "Periodo", lblperiodo.Text}}
            ev.Graphics.DrawString(linea(0), fuente2, Brushes.Black, x, y)
            ev.Graphics.DrawString(linea(1), negrita, Brushes.Black, x + 110, y)
            ev.Graphics.DrawString(linea(2), fuente2, Brushes.Black, x + ancho / 2, y)
            ev.Graphics.DrawString(linea(3), negrita, Brushes.Black, x + ancho / 2 + 110, y)
            y += 18
        Next
        y += 12
        ' The two labels hold values separated by "£", and the positions in listaCargos and
        ' listaDeduc index these arrays. An empty label splits into a single empty field, which
        ' ImprimirConceptos skips.
        Dim cargos() As String = Split(lbltcargos.Text, "£")
        Dim deduc() As String = Split(lbltdeduc.Text, "£")
        ' Each caption is followed by the places of its quantity and amount (-1: no quantity).
        Dim listaCargos As New List(Of Object()) From {
            New Object() {"Sueldo del periodo", -1, 0}, New Object() {"Horas extras", 1, 2}, New Object() {"Horas adicionales", 3, 4},
            New Object() {"Días feriados", 5, 6}, New Object() {"Días de bono A", 7, 8}, New Object() {"Horas de bono A", 9, 10},
            New Object() {"Comisiones", -1, 11}, New Object() {"Días de bono B", 12, 13}, New Object() {"Días adicionales", 14, 15},
            New Object() {"Bonificación A", -1, 16}, New Object() {"Bonificación B", -1, 17}, New Object() {"Horas adicionales nocturnas", 18, 19}}
        Dim listaDeduc As New List(Of Object()) From {
            New Object() {"Descuento de deuda", -1, 0}, New Object() {"Días faltados", 1, 2}, New Object() {"Horas faltadas", 3, 4}}
        ' The captions come from the check box texts whether or not a box is checked; lines with a
        ' zero or missing amount are dropped later anyway.
        Dim conceptos() As CheckBox = {chkprv1, chkprv2, chkprv3, chkprv4, chkprv5, chkprv6, chkprv7, chkprv8, chkprv9}
        ' The nine concepts take the position pairs after the first three deductions: i = 0 gives
        ' quantity 5 and amount 6, and i = 8 gives 21 and 22.
        For i As Integer = 0 To 8
            listaDeduc.Add(New Object() {conceptos(i).Text, 5 + i * 2, 6 + i * 2})
        Next
        ' Each column is ancho / 2 - 10 wide, leaving a gap of 20 between them. The right column
        ' starts at x + ancho / 2 + 10 and ends at x + ancho.
        Dim yCargos As Single = ImprimirConceptos(ev, "Asignaciones", listaCargos, cargos, x, y, ancho / 2 - 10)
        Dim yDeduc As Single = ImprimirConceptos(ev, "Deducciones", listaDeduc, deduc, x + ancho / 2 + 10, y, ancho / 2 - 10)
        ' The totals start below whichever column printed more lines.
        y = Math.Max(yCargos, yDeduc) + 10
        ev.Graphics.DrawLine(Pens.Gray, x, y, x + ancho, y)
        y += 6
        ev.Graphics.DrawString("Total Cargos " & Mone.ToString, fuente2, Brushes.Black, x, y)
        ' The totals are right-aligned at the same right edges ImprimirConceptos uses for the
        ' amounts of each column.
        ev.Graphics.DrawString(lbltotalcargosr.Text, negrita, Brushes.Black, x + ancho / 2 - 10, y, derecha)
        ev.Graphics.DrawString("Total Deducciones " & Mone.ToString, fuente2, Brushes.Black, x + ancho / 2 + 10, y)
        ev.Graphics.DrawString(lbltotaldeducr.Text, negrita, Brushes.Black, x + ancho, y, derecha)
        y += 24
        ev.Graphics.DrawString("Total a Pagar " & Mone.ToString & " " & lblapagar.Text, fuente, Brushes.Black, x + ancho, y, derecha)
        y += 70
        ev.Graphics.DrawLine(Pens.Black, x + ancho / 2 + 60, y, x + ancho, y)
        ev.Graphics.DrawString("Recibí conforme: " & txtnombre.Text.ToUpper, fuente2, Brushes.Black, x + ancho / 2 + 60, y + 4)
        ' The footer is drawn 20 below the bottom margin, outside the area used by the rest of the
        ' page.
        ev.Graphics.DrawString("Sistemas DordaBex - Clinicas  Versión " & NumVersion, New Font("Arial", 6, FontStyle.Regular), Brushes.Black, x, ev.MarginBounds.Bottom + 20)
        ' The whole receipt fits on one page, so printing ends after this page.
        ev.HasMorePages = False
    End Sub

    ' Writes the lines of one column of the receipt whose amount is not zero; returns where it ends.
    Private Function ImprimirConceptos(ev As Drawing.Printing.PrintPageEventArgs, titulo As String, lista As List(Of Object()), valores() As String,
                                       x As Single, y As Single, ancho As Single) As Single
        Dim fuente As New Font("Arial", 8, FontStyle.Regular)
        Dim derecha As New StringFormat With {.Alignment = StringAlignment.Far}
        ev.Graphics.DrawString(titulo, New Font("Arial", 10, FontStyle.Bold), Brushes.Blue, x, y)
        y += 20
        For Each concepto As Object() In lista
            Dim pos As Integer = concepto(2)
            ' A concept is skipped when its amount position is past the end of the array, the
            ' field is not numeric (for example empty), or the value is zero. For example, "Horas
            ' extras" with field 2 equal to "0" prints nothing.
            If pos >= valores.Length OrElse Not IsNumeric(valores(pos)) OrElse CDbl(valores(pos)) = 0 Then Continue For
            Dim texto As String = concepto(0)
            ' A quantity is added only for concepts that have one and whose position exists; -1
            ' fails the first test. For example, a quantity field of "3" gives "Horas extras (3)".
            If concepto(1) >= 0 AndAlso concepto(1) < valores.Length Then texto &= " (" & valores(concepto(1)) & ")"
            ev.Graphics.DrawString(texto, fuente, Brushes.Black, x, y)
            ev.Graphics.DrawString(My_Formati(CDbl(valores(pos)), decTot, 1), fuente, Brushes.Black, x + ancho, y, derecha)
            ' Each printed line moves y down by the font height plus 3, so rows do not touch.
            y += fuente.GetHeight(ev.Graphics) + 3
        Next
        ' If nothing was printed, the returned y is just below the title.
        Return y
    End Function
End Class
