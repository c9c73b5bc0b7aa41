''' <summary>
''' Program, company and licence state.
''' </summary>
Partial Public Class about
    ''' <summary>
    ''' Copies shared values into the labels at load, so later changes to them show only when the
    ''' form loads again.
    ''' </summary>
    Private Sub about_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblproducto.Text = SoftName
        lblversion.Text = "Versión " & localVert
        lblempresa.Text = NombreEmpresa.ToString
        lblrif.Text = RifEmpresa.ToString
        ' Ltrue alone picks the licence wording.
        lbllicencia.Text = If(Ltrue, "Licencia activada", "Licencia sin activar (modo demostrativo)")
    End Sub

    Private Sub btncerrar_Click(sender As Object, e As EventArgs) Handles btncerrar.Click
        Close()
    End Sub
End Class
