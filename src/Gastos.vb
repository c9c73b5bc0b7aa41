' Partial Windows Forms form class whose designer-managed half declares the controls: ten text
' columns for a data grid, two table layout panels, a text box, labels, a check box and a tool
' strip button, plus four per-form integer fields; the attribute marks it as generated by the
' Forms designer.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Gastos
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents lets any code in the assembly reach these columns and lets handlers bind
    ''' to their events with Handles clauses.
    ''' </summary>
    Friend WithEvents DataGridViewTextBoxColumn22 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn23 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn24 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn25 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn26 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn27 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn28 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn29 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn30 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn31 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TableLayoutPanel7 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtdescribo As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TlTotales As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents LblSaldoFavProveedor As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents LblClonInformation As System.Windows.Forms.Label
    Friend WithEvents lbltotalGasto As System.Windows.Forms.Label
    Friend WithEvents ChkSinNroDoc As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Being WithEvents, this button's Click can be handled through a Handles clause on a method of
    ''' this form.
    ''' </summary>
    Friend WithEvents TlSeePayWay As System.Windows.Forms.ToolStripButton

    ''' <summary>
    ''' At class level, Dim declares a Private field, so each form instance keeps its own copies,
    ''' and each starts at zero.
    ''' </summary>
    Dim Slrow As Integer
    Dim Slrow1 As Integer
    Dim Slrow3 As Integer
    Dim Crear As Integer

End Class
