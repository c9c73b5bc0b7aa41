''' <summary>
''' Fiscal printer console: X and Z reports on the invoice printer of this station.
''' </summary>
Partial Public Class FiscalInf
    Private Sub FiscalInf_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblimpresora.AutoSize = True
        lblresultado.AutoSize = True
        ' The label shows the configured invoice printer and its port.
        lblimpresora.Text = ImpFact.ToString & " " & PFpuerto.ToString
    End Sub

    Private Sub btnx_Click(sender As Object, e As EventArgs) Handles btnx.Click
        Dim fiscal As New Fiscales
        ' The X report needs no confirmation.
        lblresultado.Text = If(fiscal.Set_CierreX(ImpFact.ToString), "Reporte X emitido", "No se pudo emitir el reporte X")
    End Sub

    Private Sub btnz_Click(sender As Object, e As EventArgs) Handles btnz.Click
        ' The Z report asks first, and answering No leaves the printer untouched.
        If MsgBox("¿Emitir el reporte Z (cierre fiscal del día)?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, Text) = MsgBoxResult.No Then Exit Sub
        Dim fiscal As New Fiscales
        lblresultado.Text = If(fiscal.Set_CierreZ(ImpFact.ToString), "Reporte Z emitido", "No se pudo emitir el reporte Z")
    End Sub
End Class
