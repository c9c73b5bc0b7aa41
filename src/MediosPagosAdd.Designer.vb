Partial Class MediosPagosAdd
    Friend WithEvents LblConcepto As Label
    Friend WithEvents LblFalta As Label
    Friend WithEvents CmbMedio As ComboBox
    Friend WithEvents LblMoneda As Label
    Friend WithEvents TxtMonto As TextBox
    Friend WithEvents LblTasa As Label
    Friend WithEvents TxtReferencia As TextBox
    Friend WithEvents BtnAgregar As Button
    Friend WithEvents BtnCerrar As Button

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.LblConcepto = New Label With {.Location = New Point(12, 10), .Size = New Size(420, 20)}
        Me.LblFalta = New Label With {.Name = "LblFalta", .Location = New Point(12, 34), .Size = New Size(420, 24), .Font = New Font("Segoe UI", 11.0!, FontStyle.Bold)}
        Dim LblMedio As New Label With {.Location = New Point(12, 70), .Size = New Size(90, 22), .Text = "Medio de pago"}
        Me.CmbMedio = New ComboBox With {.Name = "CmbMedio", .Location = New Point(110, 67), .Size = New Size(320, 24), .DropDownStyle = ComboBoxStyle.DropDownList}
        Me.LblMoneda = New Label With {.Name = "LblMoneda", .Location = New Point(12, 104), .Size = New Size(90, 22), .Text = "Monto"}
        Me.TxtMonto = New TextBox With {.Name = "TxtMonto", .Location = New Point(110, 101), .Size = New Size(150, 22), .TextAlign = HorizontalAlignment.Right}
        Me.LblTasa = New Label With {.Name = "LblTasa", .Location = New Point(270, 104), .Size = New Size(160, 22)}
        Dim LblRef As New Label With {.Location = New Point(12, 138), .Size = New Size(90, 22), .Text = "Referencia"}
        Me.TxtReferencia = New TextBox With {.Name = "TxtReferencia", .Location = New Point(110, 135), .Size = New Size(200, 22), .MaxLength = 20}
        Me.BtnAgregar = New Button With {.Name = "BtnAgregar", .Location = New Point(200, 175), .Size = New Size(110, 32), .Text = "&Agregar Pago"}
        Me.BtnCerrar = New Button With {.Name = "BtnCerrar", .Location = New Point(320, 175), .Size = New Size(110, 32), .Text = "&Cerrar"}
        Me.Controls.AddRange(New Control() {Me.LblConcepto, Me.LblFalta, LblMedio, Me.CmbMedio, Me.LblMoneda, Me.TxtMonto, Me.LblTasa, LblRef, Me.TxtReferencia, Me.BtnAgregar, Me.BtnCerrar})
        Me.AcceptButton = Me.BtnAgregar
        Me.CancelButton = Me.BtnCerrar
        Me.ClientSize = New Size(445, 220)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MediosPagosAdd"
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Agregar Medio de Pago"
    End Sub
End Class
