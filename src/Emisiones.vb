''' <summary>
''' Shows one stored sales document (header labels, lines in db1, payments in Db2) as ModMain
''' loads it; AutosumaEmisiones totals the lines and ExportarFacturita writes the document to a file.
''' </summary>
Partial Public Class Emisiones
    Friend Sub AutosumaEmisiones()
        Dim total As Double = 0
        For Each fila As DataGridViewRow In db1.Rows
            If db1.ColumnCount > 4 Then total += Val(Reemplazardecimales(CStr(If(fila.Cells(4).Value, "0"))))
        Next
        lbltotal.Text = My_Formati(total, decTot, 1)
    End Sub

    Friend Function ExportarFacturita(ByVal Nfile As String, ByVal Ntipo As String) As Boolean
        Dim titulo As String = Ntipo & " " & ldoc.Text & " " & lfecha.Text & " " & lblcliente.Text & " " & lblrif.Text
        Return ExportarReporteS(db1, titulo, Nfile, "Total: " & lbltotal.Text, vbTab, False)
    End Function

    Private Sub btncerrar_Click(sender As Object, e As EventArgs) Handles btncerrar.Click
        Close()
    End Sub
End Class
