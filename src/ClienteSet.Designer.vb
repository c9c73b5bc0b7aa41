Partial Class ClienteSet
    Friend WithEvents TxtRif As TextBox
    Friend WithEvents TxtNombre As TextBox
    Friend WithEvents TxtDireccion As TextBox
    Friend WithEvents TxtTelefono As TextBox
    Friend WithEvents TxtCorreo As TextBox
    Friend WithEvents CmbJuridico As ComboBox
    Friend WithEvents CmbIdentifica As ComboBox
    Friend WithEvents CmbContribuye As ComboBox
    Friend WithEvents BtnGuardar As Button
    Friend WithEvents BtnCancelar As Button

    Private Sub InitializeComponent()
        Me.TxtRif = New TextBox With {.Name = "TxtRif"}
        Me.TxtNombre = New TextBox With {.Name = "TxtNombre"}
        Me.TxtDireccion = New TextBox With {.Name = "TxtDireccion"}
        Me.TxtTelefono = New TextBox With {.Name = "TxtTelefono"}
        Me.TxtCorreo = New TextBox With {.Name = "TxtCorreo"}
        Me.CmbJuridico = New ComboBox With {.Name = "CmbJuridico", .DropDownStyle = ComboBoxStyle.DropDownList}
        Me.CmbIdentifica = New ComboBox With {.Name = "CmbIdentifica", .DropDownStyle = ComboBoxStyle.DropDownList}
        Me.CmbContribuye = New ComboBox With {.Name = "CmbContribuye", .DropDownStyle = ComboBoxStyle.DropDownList}
        Dim Campos() As Control = {Me.TxtRif, Me.TxtNombre, Me.TxtDireccion, Me.TxtTelefono, Me.TxtCorreo, Me.CmbJuridico, Me.CmbIdentifica, Me.CmbContribuye}
        Dim Titulos() As String = {"RIF / Cédula", "Nombre", "Dirección", "Teléfono", "Correo", "Persona", "Identificación", "Contribuyente"}
        For i As Integer = 0 To Campos.Length - 1
            Me.Controls.Add(New Label With {.Location = New Point(12, 15 + i * 30), .Size = New Size(110, 22), .Text = Titulos(i)})
            Campos(i).Location = New Point(130, 12 + i * 30)
            Campos(i).Size = New Size(280, 22)
            Me.Controls.Add(Campos(i))
        Next
        Me.BtnGuardar = New Button With {.Name = "BtnGuardar", .Location = New Point(180, 260), .Size = New Size(110, 32), .Text = "&Guardar"}
        Me.BtnCancelar = New Button With {.Name = "BtnCancelar", .Location = New Point(300, 260), .Size = New Size(110, 32), .Text = "&Cancelar"}
        Me.Controls.AddRange(New Control() {Me.BtnGuardar, Me.BtnCancelar})
        Me.AcceptButton = Me.BtnGuardar
        Me.CancelButton = Me.BtnCancelar
        Me.ClientSize = New Size(425, 305)
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ClienteSet"
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Cliente"
    End Sub
End Class
