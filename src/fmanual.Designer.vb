Partial Class fmanual
    Friend WithEvents cmbdocumento As ComboBox
    Friend WithEvents TxtNumero As TextBox
    Friend WithEvents TxtControl As TextBox
    Friend WithEvents BtnAceptar As Button

    Private Sub InitializeComponent()
        Dim LblDoc As New Label With {.Location = New Point(12, 15), .Size = New Size(120, 22), .Text = "Documento"}
        Me.cmbdocumento = New ComboBox With {.Name = "cmbdocumento", .Location = New Point(140, 12), .Size = New Size(160, 24), .DropDownStyle = ComboBoxStyle.DropDownList}
        Dim LblNum As New Label With {.Location = New Point(12, 45), .Size = New Size(120, 22), .Text = "Número"}
        Me.TxtNumero = New TextBox With {.Name = "TxtNumero", .Location = New Point(140, 42), .Size = New Size(160, 22), .MaxLength = 20}
        Dim LblCtrl As New Label With {.Location = New Point(12, 75), .Size = New Size(120, 22), .Text = "Nro. Control"}
        Me.TxtControl = New TextBox With {.Name = "TxtControl", .Location = New Point(140, 72), .Size = New Size(160, 22), .MaxLength = 20}
        Me.BtnAceptar = New Button With {.Name = "BtnAceptar", .Location = New Point(190, 105), .Size = New Size(110, 32), .Text = "&Aceptar"}
        Me.Controls.AddRange(New Control() {LblDoc, Me.cmbdocumento, LblNum, Me.TxtNumero, LblCtrl, Me.TxtControl, Me.BtnAceptar})
        Me.AcceptButton = Me.BtnAceptar
        Me.ClientSize = New Size(315, 150)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fmanual"
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Facturado Manualmente"
    End Sub
End Class
