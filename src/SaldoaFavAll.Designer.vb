Partial Class SaldoaFavAll
    Friend WithEvents LblA As Label
    Friend WithEvents TxtA As TextBox
    Friend WithEvents LblB As Label
    Friend WithEvents TxtB As TextBox
    Friend WithEvents LblC As Label
    Friend WithEvents TxtC As TextBox
    Friend WithEvents BtnAceptar As Button
    Friend WithEvents BtnCancelar As Button

    Private Sub InitializeComponent()
        Me.LblA = New Label With {.Location = New Point(12, 15), .Size = New Size(220, 22)}
        Me.TxtA = New TextBox With {.Name = "TxtA", .Location = New Point(240, 12), .Size = New Size(120, 22), .TextAlign = HorizontalAlignment.Right}
        Me.LblB = New Label With {.Location = New Point(12, 45), .Size = New Size(220, 22)}
        Me.TxtB = New TextBox With {.Name = "TxtB", .Location = New Point(240, 42), .Size = New Size(120, 22), .TextAlign = HorizontalAlignment.Right}
        Me.LblC = New Label With {.Location = New Point(12, 75), .Size = New Size(220, 22)}
        Me.TxtC = New TextBox With {.Name = "TxtC", .Location = New Point(240, 72), .Size = New Size(120, 22), .TextAlign = HorizontalAlignment.Right}
        Me.BtnAceptar = New Button With {.Name = "BtnAceptar", .Location = New Point(120, 110), .Size = New Size(110, 32), .Text = "&Aceptar"}
        Me.BtnCancelar = New Button With {.Name = "BtnCancelar", .Location = New Point(250, 110), .Size = New Size(110, 32), .Text = "&Cancelar"}
        Me.Controls.AddRange(New Control() {Me.LblA, Me.TxtA, Me.LblB, Me.TxtB, Me.LblC, Me.TxtC, Me.BtnAceptar, Me.BtnCancelar})
        Me.AcceptButton = Me.BtnAceptar
        Me.CancelButton = Me.BtnCancelar
        Me.ClientSize = New Size(375, 155)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SaldoaFavAll"
        Me.StartPosition = FormStartPosition.CenterParent
    End Sub
End Class
