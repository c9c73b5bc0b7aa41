''' <summary>
''' Extraordinary expense paid out of a station's till during an operator's session (CajaInfp):
''' the concept, amount and currency typed go to the day's movements of that station and operator
''' as an outflow, which the session's transactions list under Salidas.
''' </summary>
Partial Public Class EgresoGastoExt
    Private Estacion As String = ""
    Private Operador As String = ""

    Friend Sub SetDatosIniciales(ByVal Libre As Boolean, ByVal Nestacion As String, ByVal Noperador As String, ByVal Nfecha As String, ByVal Nmoneda As String)
        Estacion = Nestacion : Operador = Noperador
        lblsesion.Text = Nestacion & " - " & Noperador & " (" & Nfecha & ")"
        cmbmoneda.Items.Clear()
        For Each m As String In {Mone.ToString, Monex1.ToString, Monex2.ToString}
            If m <> "" Then cmbmoneda.Items.Add(m)
        Next
        cmbmoneda.Text = Nmoneda
        txtconcepto.Text = ""
        txtmonto.Text = ""
    End Sub

    Private Sub btnaceptar_Click(sender As Object, e As EventArgs) Handles btnaceptar.Click
        ' The movement line is split on "|", so the concept may not hold one.
        Dim concepto As String = Trim(Replace(txtconcepto.Text, "|", " "))
        If concepto = "" Then
            MsgBox("¡Especifique el concepto del gasto!", MsgBoxStyle.Exclamation, Text)
            txtconcepto.Focus()
            Exit Sub
        End If
        Dim monto As Double = 0
        If IsNumeric(txtmonto.Text) Then monto = CDbl(txtmonto.Text)
        If monto <= 0 Then
            MsgBox("¡El monto es incorrecto!", MsgBoxStyle.Exclamation, Text)
            txtmonto.Focus()
            Exit Sub
        End If
        If ReportarMovimientoEstationOperador(Operador, Estacion, "-", monto, cmbmoneda.Text, concepto) Then
            Close()
        Else
            MsgBox("¡No se pudo registrar el gasto!", MsgBoxStyle.Exclamation, Text)
        End If
    End Sub

    Private Sub btncancelar_Click(sender As Object, e As EventArgs) Handles btncancelar.Click
        Close()
    End Sub
End Class
