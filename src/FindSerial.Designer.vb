<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FindSerial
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblquien = New System.Windows.Forms.Label()
        Me.lblestado = New System.Windows.Forms.Label()
        Me.Txtpedidito = New System.Windows.Forms.TextBox()
        Me.BtnBuscar = New System.Windows.Forms.Button()
        Me.LblTotal = New System.Windows.Forms.Label()
        Me.Db1 = New System.Windows.Forms.DataGridView()
        Me.Panel1.SuspendLayout()
        CType(Me.Db1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblquien)
        Me.Panel1.Controls.Add(Me.lblestado)
        Me.Panel1.Controls.Add(Me.Txtpedidito)
        Me.Panel1.Controls.Add(Me.BtnBuscar)
        Me.Panel1.Controls.Add(Me.LblTotal)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(880, 36)
        '
        'lblquien
        '
        Me.lblquien.Location = New System.Drawing.Point(8, 10)
        Me.lblquien.Name = "lblquien"
        Me.lblquien.Size = New System.Drawing.Size(80, 20)
        '
        'lblestado
        '
        Me.lblestado.Location = New System.Drawing.Point(90, 10)
        Me.lblestado.Name = "lblestado"
        Me.lblestado.Size = New System.Drawing.Size(80, 20)
        '
        'Txtpedidito
        '
        Me.Txtpedidito.Location = New System.Drawing.Point(175, 7)
        Me.Txtpedidito.Name = "Txtpedidito"
        Me.Txtpedidito.Size = New System.Drawing.Size(180, 22)
        '
        'BtnBuscar
        '
        Me.BtnBuscar.Location = New System.Drawing.Point(365, 5)
        Me.BtnBuscar.Name = "BtnBuscar"
        Me.BtnBuscar.Size = New System.Drawing.Size(90, 26)
        Me.BtnBuscar.Text = "Buscar"
        '
        'LblTotal
        '
        Me.LblTotal.Location = New System.Drawing.Point(470, 10)
        Me.LblTotal.Name = "LblTotal"
        Me.LblTotal.Size = New System.Drawing.Size(200, 20)
        '
        'Db1
        '
        Me.Db1.AllowUserToAddRows = False
        Me.Db1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Db1.Name = "Db1"
        Me.Db1.ReadOnly = True
        Me.Db1.Columns.Add("c0", "Documento") : Me.Db1.Columns(0).Width = 80
        Me.Db1.Columns.Add("c1", "Fecha") : Me.Db1.Columns(1).Width = 80
        Me.Db1.Columns.Add("c2", "Código") : Me.Db1.Columns(2).Width = 100
        Me.Db1.Columns.Add("c3", "Descripción") : Me.Db1.Columns(3).Width = 250
        Me.Db1.Columns.Add("c4", "Cantidad") : Me.Db1.Columns(4).Width = 70
        Me.Db1.Columns.Add("c5", "Seriales") : Me.Db1.Columns(5).Width = 200
        Me.Db1.Columns.Add("c6", "Lote") : Me.Db1.Columns(6).Width = 100
        '
        'FindSerial
        '
        Me.ClientSize = New System.Drawing.Size(880, 480)
        Me.Controls.Add(Me.Db1)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "FindSerial"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.Db1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblquien As System.Windows.Forms.Label
    Friend WithEvents lblestado As System.Windows.Forms.Label
    Friend WithEvents Txtpedidito As System.Windows.Forms.TextBox
    Friend WithEvents BtnBuscar As System.Windows.Forms.Button
    Friend WithEvents LblTotal As System.Windows.Forms.Label
    Friend WithEvents Db1 As System.Windows.Forms.DataGridView
End Class
