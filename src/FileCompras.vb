''' <summary>
''' Includes products in the purchase being entered from a text file, one product a line: code,
''' quantity and optionally unit cost, separated by a tab or ";". Each line goes through the
''' purchase screen's own search and add, as if typed there.
''' </summary>
Partial Public Class FileCompras

    Private Sub btnbuscar_Click(sender As Object, e As EventArgs) Handles btnbuscar.Click
        Using dlg As New OpenFileDialog With {.Filter = "Archivos de texto (*.txt;*.csv)|*.txt;*.csv|Todos (*.*)|*.*"}
            If dlg.ShowDialog(Me) = DialogResult.OK Then txtarchivo.Text = dlg.FileName
        End Using
    End Sub

    Private Sub btnincluir_Click(sender As Object, e As EventArgs) Handles btnincluir.Click
        If Not My.Computer.FileSystem.FileExists(txtarchivo.Text) Then
            MsgBox("¡Debe seleccionar un archivo existente!", MsgBoxStyle.Exclamation, "Incluir productos mediante archivo")
            Exit Sub
        End If
        Dim incluidos As Integer = 0
        Dim noexisten As Integer = 0
        For Each linea As String In IO.File.ReadAllLines(txtarchivo.Text)
            Dim campos() As String = linea.Split({vbTab, ";"}, StringSplitOptions.None)
            If campos.Length < 2 OrElse Trim(campos(0)) = "" OrElse Not IsNumeric(campos(1)) Then Continue For
            Compraspro.txtsearch.Text = Trim(campos(0))
            If Compraspro.Buscar_producto_enCompras(Compraspro.txtsearch.Text, 0) Then
                If campos.Length > 2 AndAlso IsNumeric(campos(2)) Then Compraspro.txtcosto.Text = campos(2)
                Compraspro.txtexistencia.Text = campos(1)
                Compraspro.AplicarFormula()
                Compraspro.CalculoPreciosVenta()
                Dim antes As Integer = Compraspro.db3.Rows.Count
                Compraspro.PulsarBotondeAgregar()
                If Compraspro.db3.Rows.Count > antes Then incluidos += 1
            Else
                noexisten += 1
            End If
        Next
        lblresultado.Text = incluidos & " productos incluidos, " & noexisten & " códigos no existen"
    End Sub

End Class
