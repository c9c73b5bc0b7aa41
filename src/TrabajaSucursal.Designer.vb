<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class TrabajaSucursal
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblaqui As System.Windows.Forms.Label
    Friend WithEvents lblparametros As System.Windows.Forms.Label
    Friend WithEvents lblsentencias As System.Windows.Forms.Label
    Friend WithEvents lblall As System.Windows.Forms.Label
    Friend WithEvents lblresultado As System.Windows.Forms.Label
    Friend WithEvents btnejecutar As System.Windows.Forms.Button
    Friend WithEvents btncerrar As System.Windows.Forms.Button
    Friend WithEvents db1 As System.Windows.Forms.DataGridView

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.lblaqui = New System.Windows.Forms.Label()
        Me.lblparametros = New System.Windows.Forms.Label()
        Me.lblsentencias = New System.Windows.Forms.Label()
        Me.lblall = New System.Windows.Forms.Label()
        Me.lblresultado = New System.Windows.Forms.Label()
        Me.btnejecutar = New System.Windows.Forms.Button()
        Me.btncerrar = New System.Windows.Forms.Button()
        Me.db1 = New System.Windows.Forms.DataGridView()
        Me.SuspendLayout()
        Me.lblaqui.Name = "lblaqui"
        Me.lblaqui.Location = New System.Drawing.Point(10, 8)
        Me.lblaqui.Size = New System.Drawing.Size(380, 23)
        Me.lblaqui.Text = ""
        Me.lblparametros.Name = "lblparametros"
        Me.lblparametros.Location = New System.Drawing.Point(400, 8)
        Me.lblparametros.Size = New System.Drawing.Size(380, 23)
        Me.lblparametros.Text = ""
        Me.lblsentencias.Name = "lblsentencias"
        Me.lblsentencias.Location = New System.Drawing.Point(10, 38)
        Me.lblsentencias.Size = New System.Drawing.Size(380, 23)
        Me.lblsentencias.Text = ""
        Me.lblall.Name = "lblall"
        Me.lblall.Location = New System.Drawing.Point(400, 38)
        Me.lblall.Size = New System.Drawing.Size(380, 23)
        Me.lblall.Text = ""
        Me.lblresultado.Name = "lblresultado"
        Me.lblresultado.Location = New System.Drawing.Point(10, 68)
        Me.lblresultado.Size = New System.Drawing.Size(380, 23)
        Me.lblresultado.Text = ""
        Me.btnejecutar.Name = "btnejecutar"
        Me.btnejecutar.Location = New System.Drawing.Point(400, 68)
        Me.btnejecutar.Size = New System.Drawing.Size(380, 23)
        Me.btnejecutar.Text = "Ejecutar"
        Me.btncerrar.Name = "btncerrar"
        Me.btncerrar.Location = New System.Drawing.Point(10, 98)
        Me.btncerrar.Size = New System.Drawing.Size(380, 23)
        Me.btncerrar.Text = "Cerrar"
        Me.db1.Name = "db1"
        Me.db1.AllowUserToAddRows = False
        Me.db1.ReadOnly = True
        Me.db1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.db1.Location = New System.Drawing.Point(10, 133)
        Me.db1.Size = New System.Drawing.Size(770, 300)
        Me.Controls.Add(Me.lblaqui)
        Me.Controls.Add(Me.lblparametros)
        Me.Controls.Add(Me.lblsentencias)
        Me.Controls.Add(Me.lblall)
        Me.Controls.Add(Me.lblresultado)
        Me.Controls.Add(Me.btnejecutar)
        Me.Controls.Add(Me.btncerrar)
        Me.Controls.Add(Me.db1)
        Me.ClientSize = New System.Drawing.Size(790, 448)
        Me.Name = "TrabajaSucursal"
        Me.Text = "Trabajar con Sucursal"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
