Imports MySql.Data.MySqlClient
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class accservi
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each menu item below is Friend, so any code in the same assembly can read or replace it.
    ''' Because it is WithEvents, assigning a different ToolStripMenuItem moves every Handles-bound
    ''' handler from the old item to the new one, and assigning Nothing leaves the item's events
    ''' unhandled.
    ''' </summary>
    Friend WithEvents DefinirSoloElPrecioDeVenta1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DefinirSoloElPrecioDeCostoFacturaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TodosLosProductosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MonedaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The three mnudefine items are separate fields, not an array, so code that must act on all of
    ''' them has to name each one.
    ''' </summary>
    Friend WithEvents mnudefine1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnudefine2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnudefine3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RedondearToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GananciaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem15 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AplicarUnRedondeoTodosLosPreciosDeVentaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem16 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem17 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GarantíaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The labels, text boxes and separators declared after ToolStrip2 are distinct objects.
    ''' Whether they sit in this strip depends on its Items collection, not on the order of these
    ''' declarations.
    ''' </summary>
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents lblaa1 As System.Windows.Forms.ToolStripLabel
    ''' <summary>
    ''' A ToolStripTextBox raises TextChanged on every edit, so a Handles clause on txtfilt1 or
    ''' txtfilt2 for that event would run once per keystroke rather than once per finished entry.
    ''' </summary>
    Friend WithEvents txtfilt1 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lblaa2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents txtfilt2 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' The tool-strip fields here are all WithEvents. Renaming one means updating every Handles
    ''' clause that refers to it, or the handler stops being wired.
    ''' </summary>
    Friend WithEvents tlcheck As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' ToolStripLabel text is display-only, and reading lblresultado.Text back gives a string, so
    ''' any number shown there must be parsed again before it is reused.
    ''' </summary>
    Friend WithEvents lblresultado As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator19 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel4 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents lblqueencontre As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStrip3 As System.Windows.Forms.ToolStrip
    Friend WithEvents lblwhat As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' A ToolStripButton raises Click when pressed. CheckOnClick is off by default, so its Checked
    ''' state does not flip on its own.
    ''' </summary>
    Friend WithEvents tlapplic As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' ToolStripButton1 and ToolStripButton8 keep generic names, and Handles clauses and any other
    ''' code must refer to them by exactly these names.
    ''' </summary>
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tlprint As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlexport As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton8 As System.Windows.Forms.ToolStripButton

    ''' <summary>
    ''' Dim at class level makes this field Private to the class, which includes every partial part
    ''' of it. It holds 0 until something assigns it.
    ''' </summary>
    Dim slrow As Integer
End Class
