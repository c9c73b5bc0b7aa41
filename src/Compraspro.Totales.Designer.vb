Partial Class Compraspro
    Inherits System.Windows.Forms.Form

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart7()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Compraspro))
        Me.lbli3.Text = "0"
        Me.lbli3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label53
        '
        Me.Label53.BackColor = System.Drawing.Color.Gray
        Me.Label53.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label53.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label53.ForeColor = System.Drawing.Color.White
        Me.Label53.Location = New System.Drawing.Point(185, 36)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(85, 18)
        Me.Label53.TabIndex = 198
        Me.Label53.Text = "Iva"
        Me.Label53.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl3
        '
        Me.lbl3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lbl3.Location = New System.Drawing.Point(94, 54)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(85, 18)
        Me.lbl3.TabIndex = 189
        Me.lbl3.Text = "0"
        Me.lbl3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label64
        '
        Me.Label64.BackColor = System.Drawing.Color.Gray
        Me.Label64.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label64.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label64.ForeColor = System.Drawing.Color.White
        Me.Label64.Location = New System.Drawing.Point(94, 36)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(85, 18)
        Me.Label64.TabIndex = 188
        Me.Label64.Text = "Base Imp"
        Me.Label64.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbli2
        '
        Me.lbli2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbli2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbli2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lbli2.Location = New System.Drawing.Point(3, 54)
        Me.lbli2.Name = "lbli2"
        Me.lbli2.Size = New System.Drawing.Size(85, 18)
        Me.lbli2.TabIndex = 197
        Me.lbli2.Text = "0"
        Me.lbli2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label67
        '
        Me.Label67.BackColor = System.Drawing.Color.Gray
        Me.Label67.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label67.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label67.ForeColor = System.Drawing.Color.White
        Me.Label67.Location = New System.Drawing.Point(3, 36)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(85, 18)
        Me.Label67.TabIndex = 196
        Me.Label67.Text = "Iva"
        Me.Label67.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl2
        '
        Me.lbl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lbl2.Location = New System.Drawing.Point(731, 18)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(90, 18)
        Me.lbl2.TabIndex = 187
        Me.lbl2.Text = "0"
        Me.lbl2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label62
        '
        Me.Label62.BackColor = System.Drawing.Color.Gray
        Me.Label62.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label62.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label62.ForeColor = System.Drawing.Color.White
        Me.Label62.Location = New System.Drawing.Point(731, 0)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(90, 18)
        Me.Label62.TabIndex = 186
        Me.Label62.Text = "Base Imp"
        Me.Label62.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbli1
        '
        Me.lbli1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbli1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbli1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lbli1.Location = New System.Drawing.Point(640, 18)
        Me.lbli1.Name = "lbli1"
        Me.lbli1.Size = New System.Drawing.Size(85, 18)
        Me.lbli1.TabIndex = 195
        Me.lbli1.Text = "0"
        Me.lbli1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label69
        '
        Me.Label69.BackColor = System.Drawing.Color.Gray
        Me.Label69.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label69.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label69.ForeColor = System.Drawing.Color.White
        Me.Label69.Location = New System.Drawing.Point(640, 0)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(85, 18)
        Me.Label69.TabIndex = 194
        Me.Label69.Text = "Iva"
        Me.Label69.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl1
        '
        Me.lbl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbl1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lbl1.Location = New System.Drawing.Point(549, 18)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(85, 18)
        Me.lbl1.TabIndex = 185
        Me.lbl1.Text = "0"
        Me.lbl1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label50
        '
        Me.Label50.BackColor = System.Drawing.Color.Gray
        Me.Label50.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label50.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.ForeColor = System.Drawing.Color.White
        Me.Label50.Location = New System.Drawing.Point(549, 0)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(85, 18)
        Me.Label50.TabIndex = 184
        Me.Label50.Text = "Base Imp"
        Me.Label50.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label66
        '
        Me.Label66.BackColor = System.Drawing.Color.Gray
        Me.Label66.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label66.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label66.ForeColor = System.Drawing.Color.White
        Me.Label66.Location = New System.Drawing.Point(458, 0)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(85, 18)
        Me.Label66.TabIndex = 190
        Me.Label66.Text = "Exento"
        Me.Label66.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblex
        '
        Me.lblex.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblex.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblex.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblex.Location = New System.Drawing.Point(458, 18)
        Me.lblex.Name = "lblex"
        Me.lblex.Size = New System.Drawing.Size(85, 18)
        Me.lblex.TabIndex = 191
        Me.lblex.Text = "0"
        Me.lblex.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label212
        '
        Me.Label212.BackColor = System.Drawing.Color.Gray
        Me.Label212.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label212.Font = New System.Drawing.Font("Segoe UI", 7.0!)
        Me.Label212.ForeColor = System.Drawing.Color.White
        Me.Label212.Location = New System.Drawing.Point(94, 0)
        Me.Label212.Name = "Label212"
        Me.Label212.Size = New System.Drawing.Size(85, 18)
        Me.Label212.TabIndex = 193
        Me.Label212.Text = "- Dcto x Items"
        Me.Label212.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblDescxprod
        '
        Me.LblDescxprod.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblDescxprod.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDescxprod.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LblDescxprod.Location = New System.Drawing.Point(94, 18)
        Me.LblDescxprod.Name = "LblDescxprod"
        Me.LblDescxprod.Size = New System.Drawing.Size(85, 18)
        Me.LblDescxprod.TabIndex = 194
        Me.LblDescxprod.Text = "0"
        Me.LblDescxprod.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label52
        '
        Me.Label52.BackColor = System.Drawing.Color.Gray
        Me.Label52.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label52.Font = New System.Drawing.Font("Segoe UI", 8.0!)
        Me.Label52.ForeColor = System.Drawing.Color.White
        Me.Label52.Location = New System.Drawing.Point(185, 0)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(85, 18)
        Me.Label52.TabIndex = 192
        Me.Label52.Text = "- Dcto Global"
        Me.Label52.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LblDescGlobal
        '
        Me.LblDescGlobal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblDescGlobal.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDescGlobal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.LblDescGlobal.Location = New System.Drawing.Point(185, 18)
        Me.LblDescGlobal.Name = "LblDescGlobal"
        Me.LblDescGlobal.Size = New System.Drawing.Size(85, 18)
        Me.LblDescGlobal.TabIndex = 193
        Me.LblDescGlobal.Text = "0"
        Me.LblDescGlobal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TableLayoutPanel7
        '
        Me.TableLayoutPanel7.BackColor = System.Drawing.Color.DimGray
        Me.TableLayoutPanel7.ColumnCount = 6
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 124.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 77.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel7.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel7.Controls.Add(Me.LblTotItems, 1, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.Label218, 0, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.lbltotramon, 5, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.Label17, 4, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.lbltotalfinal, 3, 0)
        Me.TableLayoutPanel7.Controls.Add(Me.Label46, 2, 0)
        Me.TableLayoutPanel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel7.Location = New System.Drawing.Point(3, 362)
        Me.TableLayoutPanel7.Name = "TableLayoutPanel7"
        Me.TableLayoutPanel7.RowCount = 1
        Me.TableLayoutPanel7.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel7.Size = New System.Drawing.Size(824, 25)
        Me.TableLayoutPanel7.TabIndex = 213
        '
        'LblTotItems
        '
        Me.LblTotItems.BackColor = System.Drawing.Color.Transparent
        Me.LblTotItems.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LblTotItems.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.LblTotItems.ForeColor = System.Drawing.Color.White
        Me.LblTotItems.Location = New System.Drawing.Point(127, 0)
        Me.LblTotItems.Name = "LblTotItems"
        Me.LblTotItems.Size = New System.Drawing.Size(71, 25)
        Me.LblTotItems.TabIndex = 494
        Me.LblTotItems.Text = "0"
        Me.LblTotItems.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label218
        '
        Me.Label218.BackColor = System.Drawing.Color.Transparent
        Me.Label218.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label218.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label218.ForeColor = System.Drawing.Color.White
        Me.Label218.Location = New System.Drawing.Point(3, 0)
        Me.Label218.Name = "Label218"
        Me.Label218.Size = New System.Drawing.Size(118, 25)
        Me.Label218.TabIndex = 493
        Me.Label218.Text = "Total Renglones"
        Me.Label218.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbltotramon
        '
        Me.lbltotramon.BackColor = System.Drawing.Color.Transparent
        Me.lbltotramon.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbltotramon.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lbltotramon.ForeColor = System.Drawing.Color.Gold
        Me.lbltotramon.Location = New System.Drawing.Point(669, 0)
        Me.lbltotramon.Name = "lbltotramon"
        Me.lbltotramon.Size = New System.Drawing.Size(152, 25)
        Me.lbltotramon.TabIndex = 183
        Me.lbltotramon.Text = "0"
        Me.lbltotramon.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label17.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.Yellow
        Me.Label17.Location = New System.Drawing.Point(514, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(149, 25)
        Me.Label17.TabIndex = 492
        Me.Label17.Text = "Total Compra *"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbltotalfinal
        '
        Me.lbltotalfinal.BackColor = System.Drawing.Color.Transparent
        Me.lbltotalfinal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lbltotalfinal.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lbltotalfinal.ForeColor = System.Drawing.Color.White
        Me.lbltotalfinal.Location = New System.Drawing.Point(359, 0)
        Me.lbltotalfinal.Name = "lbltotalfinal"
        Me.lbltotalfinal.Size = New System.Drawing.Size(149, 25)
        Me.lbltotalfinal.TabIndex = 182
        Me.lbltotalfinal.Text = "0"
        Me.lbltotalfinal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label46
        '
        Me.Label46.BackColor = System.Drawing.Color.Transparent
        Me.Label46.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label46.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.ForeColor = System.Drawing.Color.White
        Me.Label46.Location = New System.Drawing.Point(204, 0)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(149, 25)
        Me.Label46.TabIndex = 181
        Me.Label46.Text = "Total Compra"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Compraspro
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(864, 556)
        Me.Controls.Add(Me.flp)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MinimumSize = New System.Drawing.Size(800, 590)
        Me.Name = "Compraspro"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Compras de Productos"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.TableLayoutPanel5.ResumeLayout(False)
        Me.TableLayoutPanel5.PerformLayout()
        CType(Me.Dbcompra, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TabC2.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TableLayoutPanel6.ResumeLayout(False)
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        CType(Me.dbocitems, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.grpshow1.ResumeLayout(False)
        Me.grpshow1.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox17.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpbase.ResumeLayout(False)
        Me.grpbase.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grppro.ResumeLayout(False)
        Me.grppro.PerformLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grptyc.ResumeLayout(False)
        Me.grptyc.PerformLayout()
        Me.grplote.ResumeLayout(False)
        Me.grplote.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        CType(Me.db3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.ToolStrip4.ResumeLayout(False)
        Me.ToolStrip4.PerformLayout()
        Me.ToolStrip3.ResumeLayout(False)
        Me.ToolStrip3.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.flp.ResumeLayout(False)
        Me.Panel11.ResumeLayout(False)
        Me.Panel11.PerformLayout()
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.TableLayoutPanel7.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
