Partial Class MerchantSettings
    Friend WithEvents TxtDireccion As TextBox
    Friend WithEvents TxtLlave As TextBox
    Friend WithEvents TxtLlavePublica As TextBox
    Friend WithEvents TxtTelefono As TextBox
    Friend WithEvents BtnGuardar As Button

    Private Sub InitializeComponent()
        Me.TxtDireccion = New TextBox With {.Name = "TxtDireccion"}
        Me.TxtLlave = New TextBox With {.Name = "TxtLlave"}
        Me.TxtLlavePublica = New TextBox With {.Name = "TxtLlavePublica"}
        Me.TxtTelefono = New TextBox With {.Name = "TxtTelefono"}
        Dim Campos() As TextBox = {Me.TxtDireccion, Me.TxtLlave, Me.TxtLlavePublica, Me.TxtTelefono}
        Dim Titulos() As String = {"Dirección del servicio", "Llave (KeyId)", "Llave pública", "Teléfono del comercio"}
        For i As Integer = 0 To 3
            Me.Controls.Add(New Label With {.Location = New Point(12, 15 + i * 30), .Size = New Size(140, 22), .Text = Titulos(i)})
            Campos(i).Location = New Point(160, 12 + i * 30)
            Campos(i).Size = New Size(280, 22)
            Me.Controls.Add(Campos(i))
        Next
        Me.BtnGuardar = New Button With {.Name = "BtnGuardar", .Location = New Point(330, 135), .Size = New Size(110, 32), .Text = "&Guardar"}
        Me.Controls.Add(Me.BtnGuardar)
        Me.AcceptButton = Me.BtnGuardar
        Me.ClientSize = New Size(455, 180)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MerchantSettings"
        Me.StartPosition = FormStartPosition.CenterParent
    End Sub
End Class
