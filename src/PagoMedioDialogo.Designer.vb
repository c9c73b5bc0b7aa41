Partial Class PagoMedioDialogo
    Friend WithEvents LblTitulo As Label
    Friend WithEvents LblMoneda As Label
    Friend WithEvents TxtMonto As TextBox
    Friend WithEvents LblReferencia As Label
    Friend WithEvents TxtReferencia As TextBox
    Friend WithEvents BtnAceptar As Button
    Friend WithEvents BtnCancelar As Button

    Private Sub InitializeComponent()
        Me.LblTitulo = New Label With {.Location = New Point(12, 12), .Size = New Size(340, 22), .Font = New Font("Segoe UI", 11.0!, FontStyle.Bold)}
        Me.LblMoneda = New Label With {.Location = New Point(12, 48), .Size = New Size(90, 22), .Text = "Monto"}
        Me.TxtMonto = New TextBox With {.Name = "TxtMonto", .Location = New Point(110, 45), .Size = New Size(150, 22), .TextAlign = HorizontalAlignment.Right}
        Me.LblReferencia = New Label With {.Location = New Point(12, 80), .Size = New Size(90, 22), .Text = "Referencia"}
        Me.TxtReferencia = New TextBox With {.Name = "TxtReferencia", .Location = New Point(110, 77), .Size = New Size(240, 22), .MaxLength = 20}
        Me.BtnAceptar = New Button With {.Name = "BtnAceptar", .Location = New Point(110, 115), .Size = New Size(110, 32), .Text = "&Aceptar"}
        Me.BtnCancelar = New Button With {.Name = "BtnCancelar", .Location = New Point(240, 115), .Size = New Size(110, 32), .Text = "&Cancelar"}
        Me.Controls.AddRange(New Control() {Me.LblTitulo, Me.LblMoneda, Me.TxtMonto, Me.LblReferencia, Me.TxtReferencia, Me.BtnAceptar, Me.BtnCancelar})
        Me.AcceptButton = Me.BtnAceptar
        Me.CancelButton = Me.BtnCancelar
        Me.ClientSize = New Size(370, 160)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
    End Sub
End Class
