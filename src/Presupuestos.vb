''' <summary>
''' Quotes: lines added by Add_EServicio, their total, and the quote saved as a text file in the
''' company's Presupuestos folder.
''' </summary>
Partial Public Class Presupuestos
    Private Sub PrepararLineas()
        If db1.ColumnCount > 0 Then Exit Sub
        db1.ReadOnly = False
        For Each c As String In {"Cantidad", "Detalle", "Precio", "Impuesto", "Medida", "Extras", "SubTotal"}
            db1.Columns.Add(c, c)
        Next
    End Sub

    Private Sub Presupuestos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        PrepararLineas()
    End Sub

    Public Sub Add_EServicio(ByVal Describe As String, ByVal Cantidad As Double, ByVal Precio As Double, ByVal Impuesto As String, ByVal Medida As String,
                             ByVal Extras As String, ByVal Aterceros As Short, ByVal IdTercero As Integer)
        PrepararLineas()
        db1.Rows.Add(Cantidad, Describe, My_Formati(Precio, decTot, 0), Impuesto, Medida, Extras, My_Formati(Cantidad * Precio, decTot, 0))
        Totalizar()
    End Sub

    Private Sub Totalizar()
        Dim total As Double = 0
        For Each fila As DataGridViewRow In db1.Rows
            total += Val(Reemplazardecimales(CStr(fila.Cells("SubTotal").Value)))
        Next
        lbltotal.Text = "Total " & Mone.ToString & " " & My_Formati(total, decTot, 1)
    End Sub

    Private Sub btnquitar_Click(sender As Object, e As EventArgs) Handles btnquitar.Click
        If db1.CurrentRow Is Nothing Then Exit Sub
        db1.Rows.Remove(db1.CurrentRow)
        Totalizar()
    End Sub

    Private Sub btnguardar_Click(sender As Object, e As EventArgs) Handles btnguardar.Click
        If db1.Rows.Count = 0 Or Trim(txtcliente.Text) = "" Then
            MsgBox("¡Indique el cliente y al menos una línea!", MsgBoxStyle.Exclamation, Text)
            Exit Sub
        End If
        Dim archivo As String = RutaMain.ToString & EmpFolder & "Presupuestos\P" & Now.ToString("yyyyMMddHHmmss") & ".txt"
        My.Computer.FileSystem.CreateDirectory(IO.Path.GetDirectoryName(archivo))
        If ExportarReporteS(db1, "Presupuesto " & txtcliente.Text & " " & Main.LblFecaja.Text, archivo, lbltotal.Text, vbTab, False) Then
            MsgBox("¡Presupuesto guardado en " & archivo & "!", MsgBoxStyle.Information, Text)
        End If
    End Sub
End Class
