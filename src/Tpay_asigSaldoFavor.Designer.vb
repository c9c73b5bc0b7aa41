Partial Class Tpay_asigSaldoFavor
    Friend WithEvents LblCliente As Label
    Friend WithEvents LblCambio As Label
    Friend WithEvents TxtMonto As TextBox
    Friend WithEvents BtnAceptar As Button
    Friend WithEvents BtnCancelar As Button

    Private Sub InitializeComponent()
        Me.LblCliente = New Label With {.Location = New Point(12, 12), .Size = New Size(300, 22)}
        Me.LblCambio = New Label With {.Location = New Point(12, 38), .Size = New Size(300, 22)}
        Dim LblMonto As New Label With {.Location = New Point(12, 70), .Size = New Size(150, 22), .Text = "Saldo a Favor"}
        Me.TxtMonto = New TextBox With {.Name = "TxtMonto", .Location = New Point(170, 67), .Size = New Size(130, 22), .TextAlign = HorizontalAlignment.Right}
        Me.BtnAceptar = New Button With {.Name = "BtnAceptar", .Location = New Point(70, 105), .Size = New Size(110, 32), .Text = "&Aceptar"}
        Me.BtnCancelar = New Button With {.Name = "BtnCancelar", .Location = New Point(190, 105), .Size = New Size(110, 32), .Text = "&Cancelar"}
        Me.Controls.AddRange(New Control() {Me.LblCliente, Me.LblCambio, LblMonto, Me.TxtMonto, Me.BtnAceptar, Me.BtnCancelar})
        Me.AcceptButton = Me.BtnAceptar
        Me.CancelButton = Me.BtnCancelar
        Me.ClientSize = New Size(320, 150)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Tpay_asigSaldoFavor"
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Cambio a Saldo a Favor"
    End Sub
End Class
