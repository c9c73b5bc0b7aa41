Partial Class SellToCredit
    Friend WithEvents Nu1 As NumericUpDown
    Friend WithEvents ChkIgtf As CheckBox
    Friend WithEvents BtnAceptar As Button
    Friend WithEvents BtnCancelar As Button

    Private Sub InitializeComponent()
        Dim LblDias As New Label With {.Location = New Point(12, 15), .Size = New Size(150, 22), .Text = "Días de crédito"}
        Me.Nu1 = New NumericUpDown With {.Name = "Nu1", .Location = New Point(170, 12), .Size = New Size(80, 22), .Maximum = 365}
        Me.ChkIgtf = New CheckBox With {.Name = "ChkIgtf", .Location = New Point(12, 45), .Size = New Size(240, 22), .Text = "Aplicar IGTF al crédito"}
        Me.BtnAceptar = New Button With {.Name = "BtnAceptar", .Location = New Point(20, 80), .Size = New Size(110, 32), .Text = "&Aceptar"}
        Me.BtnCancelar = New Button With {.Name = "BtnCancelar", .Location = New Point(140, 80), .Size = New Size(110, 32), .Text = "&Cancelar"}
        Me.Controls.AddRange(New Control() {LblDias, Me.Nu1, Me.ChkIgtf, Me.BtnAceptar, Me.BtnCancelar})
        Me.AcceptButton = Me.BtnAceptar
        Me.CancelButton = Me.BtnCancelar
        Me.ClientSize = New Size(270, 125)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SellToCredit"
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Venta a Crédito"
    End Sub
End Class
