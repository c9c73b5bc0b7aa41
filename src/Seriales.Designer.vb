<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Seriales
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblcode As System.Windows.Forms.Label
    Friend WithEvents lblcuantoss As System.Windows.Forms.Label
    Friend WithEvents lblwho As System.Windows.Forms.Label
    Friend WithEvents lstseriales As System.Windows.Forms.CheckedListBox
    Friend WithEvents btnaceptar As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.lblcode = New System.Windows.Forms.Label()
        Me.lblcuantoss = New System.Windows.Forms.Label()
        Me.lblwho = New System.Windows.Forms.Label()
        Me.lstseriales = New System.Windows.Forms.CheckedListBox()
        Me.btnaceptar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.lblcode.Name = "lblcode"
        Me.lblcode.Location = New System.Drawing.Point(10, 8)
        Me.lblcode.Size = New System.Drawing.Size(180, 23)
        Me.lblcuantoss.Name = "lblcuantoss"
        Me.lblcuantoss.Location = New System.Drawing.Point(200, 8)
        Me.lblcuantoss.Size = New System.Drawing.Size(80, 23)
        Me.lblwho.Name = "lblwho"
        Me.lblwho.Location = New System.Drawing.Point(290, 8)
        Me.lblwho.Size = New System.Drawing.Size(80, 23)
        Me.lblwho.Visible = False
        Me.lstseriales.Name = "lstseriales"
        Me.lstseriales.CheckOnClick = True
        Me.lstseriales.Location = New System.Drawing.Point(10, 38)
        Me.lstseriales.Size = New System.Drawing.Size(360, 250)
        Me.btnaceptar.Name = "btnaceptar"
        Me.btnaceptar.Location = New System.Drawing.Point(10, 298)
        Me.btnaceptar.Size = New System.Drawing.Size(360, 23)
        Me.btnaceptar.Text = "Aceptar"
        Me.Controls.Add(Me.lblcode)
        Me.Controls.Add(Me.lblcuantoss)
        Me.Controls.Add(Me.lblwho)
        Me.Controls.Add(Me.lstseriales)
        Me.Controls.Add(Me.btnaceptar)
        Me.ClientSize = New System.Drawing.Size(380, 331)
        Me.Name = "Seriales"
        Me.Text = "Seriales"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
