''' <summary>
''' Amount dialog of the cash desk funds (CajaInfp). Mode 1 adds the amount typed to the fixed
''' fund of the session's station and operator, mode 2 takes it off, never more than the current
''' balance passed in as the limit.
''' </summary>
Partial Public Class TdeudaAjuste
    Private Modo As Byte = 1
    Private Limite As Double = 0
    Private Moneda As String = ""

    Friend Sub SetInfoData(ByVal Nmodo As Byte, ByVal Libre As Integer, ByVal Ntitulo As String, ByVal NtextoMonto As String, ByVal NtextoLimite As String,
                           ByVal Nmoneda As String, ByVal Nmonto As Double, ByVal Nlimite As Double, ByVal Libre2 As Boolean, ByVal Libre3 As Boolean, ByVal Libre4 As Integer)
        Modo = Nmodo : Limite = Nlimite : Moneda = Nmoneda
        Text = Ntitulo
        lblmonto.Text = NtextoMonto & " " & Nmoneda
        lbllimite.Text = NtextoLimite & " " & Nmoneda & ": " & My_Formati(Nlimite, decTot, 1)
        txtmonto.Text = If(Nmonto > 0, CStr(Nmonto), "")
    End Sub

    Private Sub btnaceptar_Click(sender As Object, e As EventArgs) Handles btnaceptar.Click
        Dim monto As Double = 0
        If IsNumeric(txtmonto.Text) Then monto = CDbl(txtmonto.Text)
        If monto <= 0 Then
            MsgBox("¡El monto es incorrecto!", MsgBoxStyle.Exclamation, Text)
            txtmonto.Focus()
            Exit Sub
        End If
        If Modo = 2 And monto > Limite Then
            MsgBox("¡El monto supera el saldo actual!", MsgBoxStyle.Exclamation, Text)
            txtmonto.Focus()
            Exit Sub
        End If
        If CajaInfp.Set_Aumentar_DisminuirFondoCaja(DevMonedaID(Moneda), monto, If(Modo = 2, "-"c, "+"c), Text) Then
            Close()
        Else
            MsgBox("¡No se pudo ajustar el fondo de caja!", MsgBoxStyle.Exclamation, Text)
        End If
    End Sub

    Private Sub btncancelar_Click(sender As Object, e As EventArgs) Handles btncancelar.Click
        Close()
    End Sub
End Class
