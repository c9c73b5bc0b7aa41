Imports System.Drawing.Printing

''' <summary>
''' OpcionPrint: prints the rows of a grid as a report. The callers pass, one entry per printed
''' column, the grid column, its width, its X step from the column before, its alignment (1 is
''' right) and a footer text with its width. iNorma True asks for the printer and prints;
''' False opens the preview.
''' </summary>
Public Class OpcionPrint

    ''' <summary>
    ''' Fields are filled by MadeReportPrinted and then read by Reiniciar and ImprimirPagina across
    ''' the print events, so one instance holds the settings of one report at a time.
    ''' </summary>
    Private Grid As DataGridView
    ''' <summary>
    ''' FilaAct is the next grid row to draw and survives between PrintPage calls, so each page
    ''' resumes where the previous one stopped; Pagina feeds the page number in the header.
    ''' </summary>
    Private FilaIni, FilaFin, FilaAct, Pagina As Integer
    Private Titulo, SubTitulo() As String
    Private FuenteDato, FuenteTitulo As Font
    Private ConLineas As Boolean
    ''' <summary>
    ''' Parallel arrays indexed by printed column k, always read through Valor, so a Nothing or
    ''' shorter array yields 0 for the missing entries.
    ''' </summary>
    Private Cols(), Anchos(), PasosX(), Alineas(), AnchosPie() As Integer
    Private Pie() As String

    Friend Sub MadeReportPrinted(ByVal iNorma As Boolean, ByVal ngrid As DataGridView, ByVal nultima As Integer, ByVal ntitulo As String, ByVal nsubtitulo As String,
                                 ByVal nfuenteDato As Integer, ByVal nfuenteTitulo As Integer, ByVal nlineas As Boolean, ByVal ncols() As Integer, ByVal nanchos() As Integer,
                                 ByVal npasosx() As Integer, ByVal nalinea() As Integer, ByVal npie() As String, ByVal nanchospie() As Integer, ByVal nprimera As Integer, ByVal nhorizontal As Boolean)
        Grid = ngrid : FilaIni = nprimera : FilaFin = nultima
        ' Each "|"-separated part becomes one subtitle line; a Nothing subtitle becomes a single
        ' empty part, which ImprimirPagina skips.
        Titulo = ntitulo : SubTitulo = Split(If(nsubtitulo, ""), "|")
        ' The title font is 3 points larger than requested and bold.
        FuenteDato = New Font("Arial", nfuenteDato) : FuenteTitulo = New Font("Arial", nfuenteTitulo + 3, FontStyle.Bold)
        ConLineas = nlineas
        Cols = ncols : Anchos = nanchos : PasosX = npasosx : Alineas = nalinea : Pie = npie : AnchosPie = nanchospie
        Imprimir(iNorma, nhorizontal)
    End Sub

    ''' <summary>
    ''' The narrow version for ticket printers: no footer, no lines, title and data sizes given.
    ''' </summary>
    Friend Sub MadeReportPrinted_Mini(ByVal ngrid As DataGridView, ByVal ntitulo As String, ByVal nsubtitulo As String, ByVal nfuenteTitulo As Integer, ByVal nfuenteDato As Integer,
                                      ByVal ncols() As Integer, ByVal nanchos() As Integer, ByVal npasosx() As Integer, ByVal nalinea() As Integer, ByVal tipeprint As Byte)
        ' The title size is lowered by 3 here because MadeReportPrinted adds 3 back, so the title
        ' prints at the size given. All rows from 0 to the last are printed, in portrait, with no
        ' footer.
        MadeReportPrinted(True, ngrid, ngrid.RowCount - 1, ntitulo, nsubtitulo, nfuenteDato, nfuenteTitulo - 3, False, ncols, nanchos, npasosx, nalinea, Nothing, Nothing, 0, False)
    End Sub

    Private Sub Imprimir(ByVal iNorma As Boolean, ByVal nhorizontal As Boolean)
        Dim doc As New PrintDocument
        If nhorizontal Then
            ' The paper is turned by swapping its sides, which the preview also draws that way.
            Dim papel As PaperSize = doc.DefaultPageSettings.PaperSize
            doc.DefaultPageSettings.PaperSize = New PaperSize(papel.PaperName, papel.Height, papel.Width)
        End If
        ' BeginPrint fires at the start of each print or preview run, so every run starts again
        ' from the first row and page 1.
        AddHandler doc.BeginPrint, AddressOf Reiniciar
        AddHandler doc.PrintPage, AddressOf ImprimirPagina
        Try
            If iNorma Then
                Using dlg As New PrintDialog With {.Document = doc, .UseEXDialog = True}
                    ' A cancelled dialog prints nothing.
                    If dlg.ShowDialog() = DialogResult.OK Then doc.Print()
                End Using
            Else
                Using pre As New PrintPreviewDialog With {.Document = doc}
                    pre.ShowDialog()
                End Using
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub Reiniciar(ByVal sender As Object, ByVal e As PrintEventArgs)
        FilaAct = FilaIni : Pagina = 1
    End Sub

    Private Function Valor(ByVal arr() As Integer, ByVal k As Integer) As Integer
        ' Example: Anchos holding 3 widths with k = 4 gives width 0, which Celda treats as "draw
        ' nothing".
        If arr Is Nothing OrElse k > UBound(arr) Then Return 0
        Return arr(k)
    End Function

    ' Drawn at a point (Mono's printers drop text laid out in a rectangle), cut to the column width.
    Private Sub Celda(ByVal g As Graphics, ByVal texto As String, ByVal fuente As Font, ByVal x As Single, ByVal y As Single, ByVal ancho As Single, ByVal derecha As Boolean)
        If ancho <= 0 Then Exit Sub
        ' Characters are dropped one at a time from the end until the measured width fits the
        ' column.
        While texto.Length > 0 AndAlso g.MeasureString(texto, fuente).Width > ancho
            texto = texto.Substring(0, texto.Length - 1)
        End While
        If derecha Then
            ' Right alignment anchors the text at the column's right edge, x + ancho, with far
            ' alignment.
            g.DrawString(texto, fuente, Brushes.Black, x + ancho, y, New StringFormat With {.Alignment = StringAlignment.Far})
        Else
            g.DrawString(texto, fuente, Brushes.Black, x, y)
        End If
    End Sub

    Private Sub ImprimirPagina(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        Dim g As Graphics = e.Graphics
        Dim izq As Single = e.MarginBounds.Left, y As Single = e.MarginBounds.Top
        Dim alto As Single = FuenteDato.GetHeight(g) + 2
        ' Column X positions accumulate the steps from the left margin. Example: margin 100 and
        ' steps 0, 150, 80 give 100, 250, 330.
        Dim xs(UBound(Cols)) As Single, x As Single = izq
        For k = 0 To UBound(Cols)
            x += Valor(PasosX, k) : xs(k) = x
        Next
        g.DrawString(Titulo, FuenteTitulo, Brushes.Black, izq, y)
        g.DrawString(Format(Now, "dd/MM/yyyy HH:mm") & "   Pág. " & Pagina, FuenteDato, Brushes.Black, e.MarginBounds.Right - 150, y)
        y += FuenteTitulo.GetHeight(g) + 2
        For Each sl As String In SubTitulo
            If sl <> "" Then g.DrawString(sl, FuenteDato, Brushes.Black, izq, y) : y += alto
        Next
        y += 4
        Using fb As New Font(FuenteDato, FontStyle.Bold)
            For k = 0 To UBound(Cols)
                ' Grid column indexes past the grid's column count are skipped here and in the
                ' data rows.
                If Cols(k) < Grid.ColumnCount Then Celda(g, Grid.Columns(Cols(k)).HeaderText, fb, xs(k), y, Valor(Anchos, k), Valor(Alineas, k) = 1)
            Next
        End Using
        y += alto
        g.DrawLine(Pens.Black, izq, y, e.MarginBounds.Right, y)
        y += 2
        ' Rows stop at FilaFin or at the grid's last row, whichever comes first.
        While FilaAct <= FilaFin AndAlso FilaAct < Grid.RowCount
            ' If the next row would cross the bottom margin, another page is requested without
            ' advancing FilaAct, so that row opens the next page under a redrawn header.
            If y + alto > e.MarginBounds.Bottom Then
                Pagina += 1 : e.HasMorePages = True : Exit Sub
            End If
            For k = 0 To UBound(Cols)
                If Cols(k) < Grid.ColumnCount Then
                    Dim v As Object = Grid.Item(Cols(k), FilaAct).FormattedValue
                    Celda(g, If(v Is Nothing, "", v.ToString), FuenteDato, xs(k), y, Valor(Anchos, k), Valor(Alineas, k) = 1)
                End If
            Next
            y += alto
            If ConLineas Then g.DrawLine(Pens.LightGray, izq, y - 1, e.MarginBounds.Right, y - 1)
            FilaAct += 1
        End While
        ' The footer is reached only on the final page, because earlier pages leave inside the row
        ' loop. Its cells sit side by side by AnchosPie widths from the left margin, not by
        ' PasosX, and take their alignment from Alineas at the same index.
        If Pie IsNot Nothing Then
            g.DrawLine(Pens.Black, izq, y, e.MarginBounds.Right, y)
            x = izq
            For k = 0 To UBound(Pie)
                Celda(g, Pie(k), FuenteDato, x, y + 2, Valor(AnchosPie, k), Valor(Alineas, k) = 1)
                x += Valor(AnchosPie, k)
            Next
        End If
        e.HasMorePages = False
    End Sub

End Class
