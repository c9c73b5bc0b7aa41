Partial Class tpay_moneydif
    Friend WithEvents CmbDivisa As ComboBox

    Private Sub InitializeDivisa()
        Me.CmbDivisa = New ComboBox With {.Name = "CmbDivisa", .Location = New Point(270, 45), .Size = New Size(80, 22), .DropDownStyle = ComboBoxStyle.DropDownList}
        Me.Controls.Add(Me.CmbDivisa)
    End Sub

    Public Sub New()
        MyBase.New()
        InitializeDivisa()
    End Sub
End Class
