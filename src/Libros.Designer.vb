<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Libros
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmbmodo As System.Windows.Forms.ComboBox
    Friend WithEvents cmbmoving As System.Windows.Forms.ComboBox
    Friend WithEvents date1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents date2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnmostrar As System.Windows.Forms.Button
    Friend WithEvents lbldondeE As System.Windows.Forms.Label
    Friend WithEvents elblp1 As System.Windows.Forms.Label
    Friend WithEvents lblp1 As System.Windows.Forms.Label
    Friend WithEvents elblp2 As System.Windows.Forms.Label
    Friend WithEvents lblp2 As System.Windows.Forms.Label
    Friend WithEvents elblp3 As System.Windows.Forms.Label
    Friend WithEvents lblp3 As System.Windows.Forms.Label
    Friend WithEvents elblp4 As System.Windows.Forms.Label
    Friend WithEvents lblp4 As System.Windows.Forms.Label
    Friend WithEvents elblp5 As System.Windows.Forms.Label
    Friend WithEvents lblp5 As System.Windows.Forms.Label
    Friend WithEvents elblp6 As System.Windows.Forms.Label
    Friend WithEvents lblp6 As System.Windows.Forms.Label
    Friend WithEvents elblp7 As System.Windows.Forms.Label
    Friend WithEvents lblp7 As System.Windows.Forms.Label
    Friend WithEvents elblp8 As System.Windows.Forms.Label
    Friend WithEvents lblp8 As System.Windows.Forms.Label
    Friend WithEvents elblp9 As System.Windows.Forms.Label
    Friend WithEvents lblp9 As System.Windows.Forms.Label
    Friend WithEvents lblp13 As System.Windows.Forms.Label
    Friend WithEvents lblp14 As System.Windows.Forms.Label
    Friend WithEvents lblp20 As System.Windows.Forms.Label
    Friend WithEvents db1 As System.Windows.Forms.DataGridView

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.cmbmodo = New System.Windows.Forms.ComboBox()
        Me.cmbmoving = New System.Windows.Forms.ComboBox()
        Me.date1 = New System.Windows.Forms.DateTimePicker()
        Me.date2 = New System.Windows.Forms.DateTimePicker()
        Me.btnmostrar = New System.Windows.Forms.Button()
        Me.lbldondeE = New System.Windows.Forms.Label()
        Me.elblp1 = New System.Windows.Forms.Label()
        Me.lblp1 = New System.Windows.Forms.Label()
        Me.elblp2 = New System.Windows.Forms.Label()
        Me.lblp2 = New System.Windows.Forms.Label()
        Me.elblp3 = New System.Windows.Forms.Label()
        Me.lblp3 = New System.Windows.Forms.Label()
        Me.elblp4 = New System.Windows.Forms.Label()
        Me.lblp4 = New System.Windows.Forms.Label()
        Me.elblp5 = New System.Windows.Forms.Label()
        Me.lblp5 = New System.Windows.Forms.Label()
        Me.elblp6 = New System.Windows.Forms.Label()
        Me.lblp6 = New System.Windows.Forms.Label()
        Me.elblp7 = New System.Windows.Forms.Label()
        Me.lblp7 = New System.Windows.Forms.Label()
        Me.elblp8 = New System.Windows.Forms.Label()
        Me.lblp8 = New System.Windows.Forms.Label()
        Me.elblp9 = New System.Windows.Forms.Label()
        Me.lblp9 = New System.Windows.Forms.Label()
        Me.lblp13 = New System.Windows.Forms.Label()
        Me.lblp14 = New System.Windows.Forms.Label()
        Me.lblp20 = New System.Windows.Forms.Label()
        Me.db1 = New System.Windows.Forms.DataGridView()
        Me.SuspendLayout()
        Me.cmbmodo.Name = "cmbmodo"
        Me.cmbmodo.Location = New System.Drawing.Point(10, 8)
        Me.cmbmodo.Size = New System.Drawing.Size(380, 23)
        Me.cmbmoving.Name = "cmbmoving"
        Me.cmbmoving.Location = New System.Drawing.Point(400, 8)
        Me.cmbmoving.Size = New System.Drawing.Size(380, 23)
        Me.date1.Name = "date1"
        Me.date1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.date1.Location = New System.Drawing.Point(10, 38)
        Me.date1.Size = New System.Drawing.Size(380, 23)
        Me.date2.Name = "date2"
        Me.date2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.date2.Location = New System.Drawing.Point(400, 38)
        Me.date2.Size = New System.Drawing.Size(380, 23)
        Me.btnmostrar.Name = "btnmostrar"
        Me.btnmostrar.Location = New System.Drawing.Point(10, 68)
        Me.btnmostrar.Size = New System.Drawing.Size(380, 23)
        Me.btnmostrar.Text = "Mostrar"
        Me.lbldondeE.Name = "lbldondeE"
        Me.lbldondeE.Location = New System.Drawing.Point(400, 68)
        Me.lbldondeE.Size = New System.Drawing.Size(380, 23)
        Me.lbldondeE.Text = ""
        Me.elblp1.Name = "elblp1"
        Me.elblp1.Location = New System.Drawing.Point(10, 98)
        Me.elblp1.Size = New System.Drawing.Size(380, 23)
        Me.elblp1.Text = ""
        Me.lblp1.Name = "lblp1"
        Me.lblp1.Location = New System.Drawing.Point(400, 98)
        Me.lblp1.Size = New System.Drawing.Size(380, 23)
        Me.lblp1.Text = ""
        Me.elblp2.Name = "elblp2"
        Me.elblp2.Location = New System.Drawing.Point(10, 128)
        Me.elblp2.Size = New System.Drawing.Size(380, 23)
        Me.elblp2.Text = ""
        Me.lblp2.Name = "lblp2"
        Me.lblp2.Location = New System.Drawing.Point(400, 128)
        Me.lblp2.Size = New System.Drawing.Size(380, 23)
        Me.lblp2.Text = ""
        Me.elblp3.Name = "elblp3"
        Me.elblp3.Location = New System.Drawing.Point(10, 158)
        Me.elblp3.Size = New System.Drawing.Size(380, 23)
        Me.elblp3.Text = ""
        Me.lblp3.Name = "lblp3"
        Me.lblp3.Location = New System.Drawing.Point(400, 158)
        Me.lblp3.Size = New System.Drawing.Size(380, 23)
        Me.lblp3.Text = ""
        Me.elblp4.Name = "elblp4"
        Me.elblp4.Location = New System.Drawing.Point(10, 188)
        Me.elblp4.Size = New System.Drawing.Size(380, 23)
        Me.elblp4.Text = ""
        Me.lblp4.Name = "lblp4"
        Me.lblp4.Location = New System.Drawing.Point(400, 188)
        Me.lblp4.Size = New System.Drawing.Size(380, 23)
        Me.lblp4.Text = ""
        Me.elblp5.Name = "elblp5"
        Me.elblp5.Location = New System.Drawing.Point(10, 218)
        Me.elblp5.Size = New System.Drawing.Size(380, 23)
        Me.elblp5.Text = ""
        Me.lblp5.Name = "lblp5"
        Me.lblp5.Location = New System.Drawing.Point(400, 218)
        Me.lblp5.Size = New System.Drawing.Size(380, 23)
        Me.lblp5.Text = ""
        Me.elblp6.Name = "elblp6"
        Me.elblp6.Location = New System.Drawing.Point(10, 248)
        Me.elblp6.Size = New System.Drawing.Size(380, 23)
        Me.elblp6.Text = ""
        Me.lblp6.Name = "lblp6"
        Me.lblp6.Location = New System.Drawing.Point(400, 248)
        Me.lblp6.Size = New System.Drawing.Size(380, 23)
        Me.lblp6.Text = ""
        Me.elblp7.Name = "elblp7"
        Me.elblp7.Location = New System.Drawing.Point(10, 278)
        Me.elblp7.Size = New System.Drawing.Size(380, 23)
        Me.elblp7.Text = ""
        Me.lblp7.Name = "lblp7"
        Me.lblp7.Location = New System.Drawing.Point(400, 278)
        Me.lblp7.Size = New System.Drawing.Size(380, 23)
        Me.lblp7.Text = ""
        Me.elblp8.Name = "elblp8"
        Me.elblp8.Location = New System.Drawing.Point(10, 308)
        Me.elblp8.Size = New System.Drawing.Size(380, 23)
        Me.elblp8.Text = ""
        Me.lblp8.Name = "lblp8"
        Me.lblp8.Location = New System.Drawing.Point(400, 308)
        Me.lblp8.Size = New System.Drawing.Size(380, 23)
        Me.lblp8.Text = ""
        Me.elblp9.Name = "elblp9"
        Me.elblp9.Location = New System.Drawing.Point(10, 338)
        Me.elblp9.Size = New System.Drawing.Size(380, 23)
        Me.elblp9.Text = ""
        Me.lblp9.Name = "lblp9"
        Me.lblp9.Location = New System.Drawing.Point(400, 338)
        Me.lblp9.Size = New System.Drawing.Size(380, 23)
        Me.lblp9.Text = ""
        Me.lblp13.Name = "lblp13"
        Me.lblp13.Location = New System.Drawing.Point(10, 368)
        Me.lblp13.Size = New System.Drawing.Size(380, 23)
        Me.lblp13.Text = ""
        Me.lblp14.Name = "lblp14"
        Me.lblp14.Location = New System.Drawing.Point(400, 368)
        Me.lblp14.Size = New System.Drawing.Size(380, 23)
        Me.lblp14.Text = ""
        Me.lblp20.Name = "lblp20"
        Me.lblp20.Location = New System.Drawing.Point(10, 398)
        Me.lblp20.Size = New System.Drawing.Size(380, 23)
        Me.lblp20.Text = ""
        Me.db1.Name = "db1"
        Me.db1.AllowUserToAddRows = False
        Me.db1.ReadOnly = True
        Me.db1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.db1.Location = New System.Drawing.Point(10, 433)
        Me.db1.Size = New System.Drawing.Size(770, 300)
        Me.Controls.Add(Me.cmbmodo)
        Me.Controls.Add(Me.cmbmoving)
        Me.Controls.Add(Me.date1)
        Me.Controls.Add(Me.date2)
        Me.Controls.Add(Me.btnmostrar)
        Me.Controls.Add(Me.lbldondeE)
        Me.Controls.Add(Me.elblp1)
        Me.Controls.Add(Me.lblp1)
        Me.Controls.Add(Me.elblp2)
        Me.Controls.Add(Me.lblp2)
        Me.Controls.Add(Me.elblp3)
        Me.Controls.Add(Me.lblp3)
        Me.Controls.Add(Me.elblp4)
        Me.Controls.Add(Me.lblp4)
        Me.Controls.Add(Me.elblp5)
        Me.Controls.Add(Me.lblp5)
        Me.Controls.Add(Me.elblp6)
        Me.Controls.Add(Me.lblp6)
        Me.Controls.Add(Me.elblp7)
        Me.Controls.Add(Me.lblp7)
        Me.Controls.Add(Me.elblp8)
        Me.Controls.Add(Me.lblp8)
        Me.Controls.Add(Me.elblp9)
        Me.Controls.Add(Me.lblp9)
        Me.Controls.Add(Me.lblp13)
        Me.Controls.Add(Me.lblp14)
        Me.Controls.Add(Me.lblp20)
        Me.Controls.Add(Me.db1)
        Me.ClientSize = New System.Drawing.Size(790, 748)
        Me.Name = "Libros"
        Me.Text = "Libro de Venta, Compra y Resumen"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
