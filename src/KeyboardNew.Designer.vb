Partial Class KeyboardNew
    Friend WithEvents Teclas As FlowLayoutPanel

    Private Sub InitializeComponent()
        Me.Teclas = New FlowLayoutPanel With {.Name = "Teclas", .Dock = DockStyle.Fill}
        Me.Controls.Add(Me.Teclas)
        Me.ClientSize = New Size(520, 240)
        Me.FormBorderStyle = FormBorderStyle.FixedToolWindow
        Me.Name = "KeyboardNew"
        Me.StartPosition = FormStartPosition.Manual
        Me.Location = New Point(0, 0)
        Me.Text = "Teclado"
        Me.TopMost = True
    End Sub
End Class
