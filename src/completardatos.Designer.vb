Partial Class completardatos
    Friend WithEvents lblaq As Label
    Friend WithEvents TxtDatos As TextBox
    Friend WithEvents BtnAceptar As Button

    Private Sub InitializeComponent()
        Me.lblaq = New Label With {.Name = "lblaq", .Visible = False}
        Me.TxtDatos = New TextBox With {.Name = "TxtDatos", .Location = New Point(12, 12), .Size = New Size(360, 80), .Multiline = True}
        Me.BtnAceptar = New Button With {.Name = "BtnAceptar", .Location = New Point(262, 100), .Size = New Size(110, 32), .Text = "&Aceptar"}
        Me.Controls.AddRange(New Control() {Me.lblaq, Me.TxtDatos, Me.BtnAceptar})
        Me.ClientSize = New Size(385, 145)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "completardatos"
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Datos extras"
    End Sub
End Class
