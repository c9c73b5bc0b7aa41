Partial Class Tpay_GetDatosCard
    Friend WithEvents LblOperacion As Label
    Friend WithEvents LblMonto As Label
    Friend WithEvents TxtCedula As TextBox
    Friend WithEvents LblReferencia As Label
    Friend WithEvents TxtReferencia As TextBox
    Friend WithEvents BtnProcesar As Button
    Friend WithEvents BtnCancelar As Button

    Private Sub InitializeComponent()
        Me.LblOperacion = New Label With {.Location = New Point(12, 10), .Size = New Size(380, 22)}
        Me.LblMonto = New Label With {.Location = New Point(12, 35), .Size = New Size(380, 26), .Font = New Font("Segoe UI", 12.0!, FontStyle.Bold)}
        Dim LblCedula As New Label With {.Location = New Point(12, 72), .Size = New Size(110, 22), .Text = "Cédula"}
        Me.TxtCedula = New TextBox With {.Name = "TxtCedula", .Location = New Point(130, 69), .Size = New Size(180, 22)}
        Me.LblReferencia = New Label With {.Location = New Point(12, 102), .Size = New Size(110, 22)}
        Me.TxtReferencia = New TextBox With {.Name = "TxtReferencia", .Location = New Point(130, 99), .Size = New Size(180, 22)}
        Me.BtnProcesar = New Button With {.Name = "BtnProcesar", .Location = New Point(160, 135), .Size = New Size(110, 32), .Text = "&Procesar"}
        Me.BtnCancelar = New Button With {.Name = "BtnCancelar", .Location = New Point(280, 135), .Size = New Size(110, 32), .Text = "&Cancelar"}
        Me.Controls.AddRange(New Control() {Me.LblOperacion, Me.LblMonto, LblCedula, Me.TxtCedula, Me.LblReferencia, Me.TxtReferencia, Me.BtnProcesar, Me.BtnCancelar})
        Me.AcceptButton = Me.BtnProcesar
        Me.CancelButton = Me.BtnCancelar
        Me.ClientSize = New Size(405, 180)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Tpay_GetDatosCard"
        Me.StartPosition = FormStartPosition.CenterParent
    End Sub
End Class
