' ConfBusqueda: the column list with a tick for each shown column, and the accept button.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConfBusqueda
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lstcolumnas As System.Windows.Forms.CheckedListBox
    Friend WithEvents btnaceptar As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lstcolumnas = New System.Windows.Forms.CheckedListBox()
        Me.btnaceptar = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.lstcolumnas.CheckOnClick = True
        Me.lstcolumnas.Location = New System.Drawing.Point(12, 12)
        Me.lstcolumnas.Name = "lstcolumnas"
        Me.lstcolumnas.Size = New System.Drawing.Size(300, 300)
        Me.btnaceptar.Location = New System.Drawing.Point(232, 320)
        Me.btnaceptar.Name = "btnaceptar"
        Me.btnaceptar.Size = New System.Drawing.Size(80, 24)
        Me.btnaceptar.Text = "Aceptar"
        Me.ClientSize = New System.Drawing.Size(324, 356)
        Me.Controls.Add(Me.lstcolumnas)
        Me.Controls.Add(Me.btnaceptar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ConfBusqueda"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Columnas del listado"
        Me.ResumeLayout(False)
    End Sub
End Class
