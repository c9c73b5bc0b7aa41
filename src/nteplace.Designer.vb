Partial Class nteplace
    Friend WithEvents CmbMoneda As ComboBox
    Friend WithEvents BtnAceptar As Button

    Private Sub InitializeComponent()
        Dim LblMon As New Label With {.Location = New Point(12, 15), .Size = New Size(120, 22), .Text = "Moneda de la Nota"}
        Me.CmbMoneda = New ComboBox With {.Name = "CmbMoneda", .Location = New Point(140, 12), .Size = New Size(120, 24), .DropDownStyle = ComboBoxStyle.DropDownList}
        Me.BtnAceptar = New Button With {.Name = "BtnAceptar", .Location = New Point(150, 48), .Size = New Size(110, 32), .Text = "&Aceptar"}
        Me.Controls.AddRange(New Control() {LblMon, Me.CmbMoneda, Me.BtnAceptar})
        Me.AcceptButton = Me.BtnAceptar
        Me.ClientSize = New Size(275, 92)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "nteplace"
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Nota de Entrega"
    End Sub
End Class
