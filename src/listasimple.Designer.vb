<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class listasimple
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LstItems = New System.Windows.Forms.ListBox()
        Me.BtnAceptar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'LstItems
        '
        Me.LstItems.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LstItems.Name = "LstItems"
        '
        'BtnAceptar
        '
        Me.BtnAceptar.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.BtnAceptar.Name = "BtnAceptar"
        Me.BtnAceptar.Size = New System.Drawing.Size(280, 28)
        Me.BtnAceptar.Text = "Aceptar"
        '
        'listasimple
        '
        Me.ClientSize = New System.Drawing.Size(280, 320)
        Me.Controls.Add(Me.LstItems)
        Me.Controls.Add(Me.BtnAceptar)
        Me.Name = "listasimple"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents LstItems As System.Windows.Forms.ListBox
    Friend WithEvents BtnAceptar As System.Windows.Forms.Button
End Class
