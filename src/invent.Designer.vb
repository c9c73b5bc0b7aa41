<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class invent
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents l0 As System.Windows.Forms.Label
    Friend WithEvents txtsearch As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents l6 As System.Windows.Forms.Label
    Friend WithEvents l5 As System.Windows.Forms.Label
    Friend WithEvents txtprovee As System.Windows.Forms.TextBox
    Friend WithEvents l7 As System.Windows.Forms.Label
    Friend WithEvents txtidprovee As System.Windows.Forms.TextBox
    Friend WithEvents l1 As System.Windows.Forms.Label
    Friend WithEvents txtcodigo As System.Windows.Forms.TextBox
    Friend WithEvents l2 As System.Windows.Forms.Label
    Friend WithEvents txtdescribe As System.Windows.Forms.TextBox
    Friend WithEvents l3 As System.Windows.Forms.Label
    Friend WithEvents txtcosto As System.Windows.Forms.TextBox
    Friend WithEvents l4 As System.Windows.Forms.Label
    Friend WithEvents txtprecio As System.Windows.Forms.TextBox
    Friend WithEvents l8 As System.Windows.Forms.Label
    Friend WithEvents cmbiva As System.Windows.Forms.ComboBox
    Friend WithEvents btnguardar As System.Windows.Forms.Button
    Friend WithEvents lblcrearaqui As System.Windows.Forms.Label
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents db1 As System.Windows.Forms.DataGridView

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.l0 = New System.Windows.Forms.Label()
        Me.txtsearch = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.l6 = New System.Windows.Forms.Label()
        Me.l5 = New System.Windows.Forms.Label()
        Me.txtprovee = New System.Windows.Forms.TextBox()
        Me.l7 = New System.Windows.Forms.Label()
        Me.txtidprovee = New System.Windows.Forms.TextBox()
        Me.l1 = New System.Windows.Forms.Label()
        Me.txtcodigo = New System.Windows.Forms.TextBox()
        Me.l2 = New System.Windows.Forms.Label()
        Me.txtdescribe = New System.Windows.Forms.TextBox()
        Me.l3 = New System.Windows.Forms.Label()
        Me.txtcosto = New System.Windows.Forms.TextBox()
        Me.l4 = New System.Windows.Forms.Label()
        Me.txtprecio = New System.Windows.Forms.TextBox()
        Me.l8 = New System.Windows.Forms.Label()
        Me.cmbiva = New System.Windows.Forms.ComboBox()
        Me.btnguardar = New System.Windows.Forms.Button()
        Me.lblcrearaqui = New System.Windows.Forms.Label()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.db1 = New System.Windows.Forms.DataGridView()
        Me.SuspendLayout()
        Me.l0.Name = "l0"
        Me.l0.Location = New System.Drawing.Point(10, 8)
        Me.l0.Size = New System.Drawing.Size(380, 23)
        Me.l0.Text = "Buscar"
        Me.txtsearch.Name = "txtsearch"
        Me.txtsearch.Location = New System.Drawing.Point(400, 8)
        Me.txtsearch.Size = New System.Drawing.Size(380, 23)
        Me.Button1.Name = "Button1"
        Me.Button1.Location = New System.Drawing.Point(10, 38)
        Me.Button1.Size = New System.Drawing.Size(380, 23)
        Me.Button1.Text = "Buscar"
        Me.l6.Name = "l6"
        Me.l6.Location = New System.Drawing.Point(400, 38)
        Me.l6.Size = New System.Drawing.Size(380, 23)
        Me.l6.Text = ""
        Me.l5.Name = "l5"
        Me.l5.Location = New System.Drawing.Point(10, 68)
        Me.l5.Size = New System.Drawing.Size(380, 23)
        Me.l5.Text = "Proveedor"
        Me.txtprovee.Name = "txtprovee"
        Me.txtprovee.Location = New System.Drawing.Point(400, 68)
        Me.txtprovee.Size = New System.Drawing.Size(380, 23)
        Me.l7.Name = "l7"
        Me.l7.Location = New System.Drawing.Point(10, 98)
        Me.l7.Size = New System.Drawing.Size(380, 23)
        Me.l7.Text = "Id proveedor"
        Me.txtidprovee.Name = "txtidprovee"
        Me.txtidprovee.Location = New System.Drawing.Point(400, 98)
        Me.txtidprovee.Size = New System.Drawing.Size(380, 23)
        Me.l1.Name = "l1"
        Me.l1.Location = New System.Drawing.Point(10, 128)
        Me.l1.Size = New System.Drawing.Size(380, 23)
        Me.l1.Text = "Código"
        Me.txtcodigo.Name = "txtcodigo"
        Me.txtcodigo.Location = New System.Drawing.Point(400, 128)
        Me.txtcodigo.Size = New System.Drawing.Size(380, 23)
        Me.l2.Name = "l2"
        Me.l2.Location = New System.Drawing.Point(10, 158)
        Me.l2.Size = New System.Drawing.Size(380, 23)
        Me.l2.Text = "Descripción"
        Me.txtdescribe.Name = "txtdescribe"
        Me.txtdescribe.Location = New System.Drawing.Point(400, 158)
        Me.txtdescribe.Size = New System.Drawing.Size(380, 23)
        Me.l3.Name = "l3"
        Me.l3.Location = New System.Drawing.Point(10, 188)
        Me.l3.Size = New System.Drawing.Size(380, 23)
        Me.l3.Text = "Costo"
        Me.txtcosto.Name = "txtcosto"
        Me.txtcosto.Location = New System.Drawing.Point(400, 188)
        Me.txtcosto.Size = New System.Drawing.Size(380, 23)
        Me.l4.Name = "l4"
        Me.l4.Location = New System.Drawing.Point(10, 218)
        Me.l4.Size = New System.Drawing.Size(380, 23)
        Me.l4.Text = "Precio"
        Me.txtprecio.Name = "txtprecio"
        Me.txtprecio.Location = New System.Drawing.Point(400, 218)
        Me.txtprecio.Size = New System.Drawing.Size(380, 23)
        Me.l8.Name = "l8"
        Me.l8.Location = New System.Drawing.Point(10, 248)
        Me.l8.Size = New System.Drawing.Size(380, 23)
        Me.l8.Text = "Impuesto"
        Me.cmbiva.Name = "cmbiva"
        Me.cmbiva.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbiva.Location = New System.Drawing.Point(400, 248)
        Me.cmbiva.Size = New System.Drawing.Size(380, 23)
        Me.btnguardar.Name = "btnguardar"
        Me.btnguardar.Location = New System.Drawing.Point(10, 278)
        Me.btnguardar.Size = New System.Drawing.Size(380, 23)
        Me.btnguardar.Text = "Crear producto"
        Me.lblcrearaqui.Name = "lblcrearaqui"
        Me.lblcrearaqui.Location = New System.Drawing.Point(400, 278)
        Me.lblcrearaqui.Size = New System.Drawing.Size(380, 23)
        Me.lblcrearaqui.Text = ""
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Text = "Productos"
        Me.TabControl1.Location = New System.Drawing.Point(10, 313)
        Me.TabControl1.Size = New System.Drawing.Size(770, 300)
        Me.db1.Name = "db1"
        Me.db1.AllowUserToAddRows = False
        Me.db1.ReadOnly = True
        Me.db1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.db1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Controls.Add(Me.l0)
        Me.Controls.Add(Me.txtsearch)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.l6)
        Me.Controls.Add(Me.l5)
        Me.Controls.Add(Me.txtprovee)
        Me.Controls.Add(Me.l7)
        Me.Controls.Add(Me.txtidprovee)
        Me.Controls.Add(Me.l1)
        Me.Controls.Add(Me.txtcodigo)
        Me.Controls.Add(Me.l2)
        Me.Controls.Add(Me.txtdescribe)
        Me.Controls.Add(Me.l3)
        Me.Controls.Add(Me.txtcosto)
        Me.Controls.Add(Me.l4)
        Me.Controls.Add(Me.txtprecio)
        Me.Controls.Add(Me.l8)
        Me.Controls.Add(Me.cmbiva)
        Me.Controls.Add(Me.btnguardar)
        Me.Controls.Add(Me.lblcrearaqui)
        Me.TabControl1.TabPages.Add(Me.TabPage1)
        Me.Controls.Add(Me.TabControl1)
        Me.TabPage1.Controls.Add(Me.db1)
        Me.ClientSize = New System.Drawing.Size(790, 628)
        Me.Name = "invent"
        Me.Text = "Inventario"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
