''' <summary>
''' Bulk SMS: one message for every customer with a phone. The messages go to the company's SMS
''' outbox file, one "phone|message" line each, for the sending service to take.
''' </summary>
Partial Public Class SmsProfile
    Private Sub SmsProfile_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LlenarListado(db1, "select cnombre as Cliente, ctelefono as Telefono from clientes where ctelefono<>'' order by cnombre")
        lblresultado.AutoSize = True
    End Sub

    Private Sub btnenviar_Click(sender As Object, e As EventArgs) Handles btnenviar.Click
        If Trim(txtmensaje.Text) = "" Then
            MsgBox("¡Escriba el mensaje!", MsgBoxStyle.Exclamation, Text)
            Exit Sub
        End If
        Dim enviados As Integer = 0
        For Each fila As DataGridViewRow In db1.Rows
            If GuardarCualquierDato_Append(RutaMain.ToString & EmpFolder & "Servicios\SmsSalida.txt", fila.Cells("Telefono").Value.ToString & "|" & Strings.Left(txtmensaje.Text, 160)) Then enviados += 1
        Next
        lblresultado.Text = "Mensajes en cola: " & enviados
    End Sub
End Class
