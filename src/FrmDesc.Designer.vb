Partial Class FrmDesc
    Friend WithEvents lblbasecalculo As Label
    Friend WithEvents txtporcent As TextBox
    Friend WithEvents txtbsespecific As TextBox
    Friend WithEvents LblMaximo As Label
    Friend WithEvents BtnAceptar As Button
    Friend WithEvents BtnCancelar As Button

    Private Sub InitializeComponent()
        Dim LblBase As New Label With {.Location = New Point(12, 15), .Size = New Size(130, 22), .Text = "Base de cálculo"}
        Me.lblbasecalculo = New Label With {.Name = "lblbasecalculo", .Location = New Point(150, 15), .Size = New Size(130, 22), .Text = "0", .TextAlign = ContentAlignment.MiddleRight}
        Dim LblPorc As New Label With {.Location = New Point(12, 45), .Size = New Size(130, 22), .Text = "Porcentaje"}
        Me.txtporcent = New TextBox With {.Name = "txtporcent", .Location = New Point(150, 42), .Size = New Size(130, 22), .TextAlign = HorizontalAlignment.Right, .Text = "0"}
        Dim LblMonto As New Label With {.Location = New Point(12, 75), .Size = New Size(130, 22), .Text = "Monto"}
        Me.txtbsespecific = New TextBox With {.Name = "txtbsespecific", .Location = New Point(150, 72), .Size = New Size(130, 22), .TextAlign = HorizontalAlignment.Right, .Text = "0"}
        Me.LblMaximo = New Label With {.Location = New Point(12, 102), .Size = New Size(270, 22)}
        Me.BtnAceptar = New Button With {.Name = "BtnAceptar", .Location = New Point(50, 130), .Size = New Size(110, 32), .Text = "&Aceptar"}
        Me.BtnCancelar = New Button With {.Name = "BtnCancelar", .Location = New Point(170, 130), .Size = New Size(110, 32), .Text = "&Cancelar"}
        Me.Controls.AddRange(New Control() {LblBase, Me.lblbasecalculo, LblPorc, Me.txtporcent, LblMonto, Me.txtbsespecific, Me.LblMaximo, Me.BtnAceptar, Me.BtnCancelar})
        Me.AcceptButton = Me.BtnAceptar
        Me.CancelButton = Me.BtnCancelar
        Me.ClientSize = New Size(300, 175)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmDesc"
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Descuentos"
    End Sub
End Class
