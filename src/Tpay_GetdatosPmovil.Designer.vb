Partial Class Tpay_GetdatosPmovil
    Friend WithEvents LblOperacion As Label
    Friend WithEvents LblMonto As Label
    Friend WithEvents TxtCedula As TextBox
    Friend WithEvents TxtTelefono As TextBox
    Friend WithEvents TxtReferencia As TextBox
    Friend WithEvents BtnProcesar As Button
    Friend WithEvents BtnCancelar As Button

    Private Sub InitializeComponent()
        Me.LblOperacion = New Label With {.Location = New Point(12, 10), .Size = New Size(380, 22)}
        Me.LblMonto = New Label With {.Location = New Point(12, 35), .Size = New Size(380, 26), .Font = New Font("Segoe UI", 12.0!, FontStyle.Bold)}
        Me.TxtCedula = New TextBox With {.Name = "TxtCedula", .Location = New Point(130, 69), .Size = New Size(180, 22)}
        Me.TxtTelefono = New TextBox With {.Name = "TxtTelefono", .Location = New Point(130, 99), .Size = New Size(180, 22)}
        Me.TxtReferencia = New TextBox With {.Name = "TxtReferencia", .Location = New Point(130, 129), .Size = New Size(180, 22)}
        Me.BtnProcesar = New Button With {.Name = "BtnProcesar", .Location = New Point(160, 165), .Size = New Size(110, 32), .Text = "&Procesar"}
        Me.BtnCancelar = New Button With {.Name = "BtnCancelar", .Location = New Point(280, 165), .Size = New Size(110, 32), .Text = "&Cancelar"}
        Me.Controls.AddRange(New Control() {Me.LblOperacion, Me.LblMonto,
            New Label With {.Location = New Point(12, 72), .Size = New Size(110, 22), .Text = "Cédula"}, Me.TxtCedula,
            New Label With {.Location = New Point(12, 102), .Size = New Size(110, 22), .Text = "Teléfono"}, Me.TxtTelefono,
            New Label With {.Location = New Point(12, 132), .Size = New Size(110, 22), .Text = "Banco / Ref."}, Me.TxtReferencia, Me.BtnProcesar, Me.BtnCancelar})
        Me.AcceptButton = Me.BtnProcesar
        Me.CancelButton = Me.BtnCancelar
        Me.ClientSize = New Size(405, 210)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Tpay_GetdatosPmovil"
        Me.StartPosition = FormStartPosition.CenterParent
    End Sub
End Class
