''' <summary>
''' Petty cash: the accumulated funds (fondocajachican) and the movements of the chosen month, read
''' from that month's voucher file.
''' </summary>
Partial Public Class CajaChica
    Private Sub CajaChica_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lbltotal.AutoSize = True
        ' Falls back to today when the main form's cash date text is not a valid date.
        Dim hoy As Date = If(IsDate(Main.LblFecaja.Text), CDate(Main.LblFecaja.Text), Today)
        For i As Integer = 0 To 11
            ' Lists the current month and the eleven before it, newest first, in the same MM-yyyy
            ' form used in the voucher file names.
            cmbmes.Items.Add(hoy.AddMonths(-i).ToString("MM-yyyy"))
        Next
        ' Selecting the first entry raises cmbmes_SelectedIndexChanged, so the current month loads
        ' as the form opens.
        cmbmes.SelectedIndex = 0
        Dim fondos As New DataGridView
        ' Only the vdecovi=10 row is read; if it is missing, lbltotal keeps its designer text.
        If LlenarListado(fondos, "select vcash1, vcash2, vcash3 from fondocajachican where vdecovi=10") > 0 Then
            Dim r As DataRow = CType(fondos.DataSource, DataTable).Rows(0)
            lbltotal.Text = Mone.ToString & " " & My_Formati(CDbl(r("vcash1")), decTot, 1) & "  " & Monex1.ToString & " " & My_Formati(CDbl(r("vcash2")), decTot, 1) &
                            "  " & Monex2.ToString & " " & My_Formati(CDbl(r("vcash3")), decTot, 1)
        End If
    End Sub

    Private Sub cmbmes_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbmes.SelectedIndexChanged
        Dim tabla As New DataTable
        For Each c As String In {"Operacion", "Fecha", "Descripcion", "Moneda", "Monto"}
            tabla.Columns.Add(c)
        Next
        Dim archivo As String = RutaMain.ToString & EmpFolder & "Servicios\fvcce10_" & cmbmes.Text & ".hab"
        If My.Computer.FileSystem.FileExists(archivo) Then
            For Each linea As String In IO.File.ReadAllLines(archivo)
                ' The first character of each line is dropped before splitting on "|"; lines with
                ' fewer than five fields are skipped.
                Dim c() As String = Split(Mid(linea, 2), "|")
                If c.Length >= 5 Then tabla.Rows.Add(If(c(0) = "+", "Ingreso", "Egreso"), c(1), c(2), c(3), c(4))
            Next
        End If
        ' A missing file still binds the empty table, which clears the rows of the previously
        ' chosen month.
        db1.DataSource = tabla
    End Sub
End Class
