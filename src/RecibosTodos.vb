Imports System.Drawing.Printing

Partial Module ModMain

    ''' <summary>
    ''' Prints the receipt of an outflow on the receipt printer (ImpReci). Datos holds its fields
    ''' separated by tabs: concept, id, name, RIF, document, initial debt, date, total, paid and the
    ''' means of payment. Copia is the copy number printed under the title (0 the original).
    ''' </summary>
    Friend Sub RecibosTodos(ByVal Datos As String, ByVal Copia As Integer)
        Dim Titulos() As String = {"", "ID", "Nombre", "RIF", "Documento", "Deuda Inicial", "Fecha", "Total", "Pagado", "Forma de Pago"}
        Dim Campos() As String = Split(Datos, vbTab)
        Dim Documento As New PrintDocument
        AddHandler Documento.PrintPage,
            Sub(sender As Object, ev As PrintPageEventArgs)
                Dim Letra As New Font("Courier New", 8)
                Dim y As Single = ev.MarginBounds.Top
                ev.Graphics.DrawString(NombreEmpresa.ToString, New Font("Courier New", 9, FontStyle.Bold), Brushes.Black, ev.MarginBounds.Left, y)
                y += 18
                If Copia > 0 Then ev.Graphics.DrawString("COPIA " & Copia, Letra, Brushes.Black, ev.MarginBounds.Left, y) : y += 14
                For i As Integer = 0 To Campos.Length - 1
                    Dim Linea As String = If(i < Titulos.Length AndAlso Titulos(i) <> "", Titulos(i) & ": ", "") & Campos(i)
                    ev.Graphics.DrawString(Linea, Letra, Brushes.Black, ev.MarginBounds.Left, y)
                    y += 14
                Next
            End Sub
        Try
            If ImpReci.ToString <> "" Then Documento.PrinterSettings.PrinterName = ImpReci.ToString
            Documento.PrintController = New StandardPrintController
            Documento.Print()
        Catch ex As Exception
            Errores_locales("Recibo", ex.Message, "Imprimiendo recibo de egreso")
        End Try
    End Sub

End Module
