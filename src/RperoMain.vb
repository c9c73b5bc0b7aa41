''' <summary>
''' Activation: asks the licence server to validate this company's RIF. Only an accepted answer
''' changes the menu; a refusal leaves the program in its demo mode.
''' </summary>
Partial Public Class RperoMain
    Private Sub RperoMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblempresa.Text = NombreEmpresa.ToString
        lblrif.Text = RifEmpresa.ToString
        lblestado.Text = If(Ltrue, "Licencia activada", "Licencia sin activar")
    End Sub

    Private Sub btnactivar_Click(sender As Object, e As EventArgs) Handles btnactivar.Click
        Dim servidor As New ParamOnlyDordaBex
        If servidor.YesIniciarParamDataD3All(RifEmpresa.ToString, True) Then
            lblestado.Text = "Licencia activada"
            Main.mnuactivarSofware.Text = "Acerca de.."
        Else
            lblestado.Text = "Activación rechazada: el programa sigue en modo demostrativo"
            MsgBox("¡No se pudo activar la licencia!", MsgBoxStyle.Exclamation, "Activar Programa")
        End If
    End Sub

    Private Sub btncerrar_Click(sender As Object, e As EventArgs) Handles btncerrar.Click
        Close()
    End Sub
End Class
