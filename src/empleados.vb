' Declares part of a Windows Forms form class. It holds designer-managed controls (labels,
' checkboxes, numeric spinners, a button and menu items) plus a few form-level counters. The MySql
' client import lets this file name that library's types without qualification.
Imports MySql.Data.MySqlClient
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class empleados
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, methods can bind to them with Handles clauses, and
    ''' assigning a new control instance moves those bindings to it.
    ''' </summary>
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents lbltotdiasbonoB As System.Windows.Forms.Label
    Friend WithEvents chkdiasbonob As System.Windows.Forms.CheckBox
    Friend WithEvents ndiasbonoB As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbltotvalor1 As System.Windows.Forms.Label
    Friend WithEvents lbltotvalor2 As System.Windows.Forms.Label
    Friend WithEvents lbltotvalor9 As System.Windows.Forms.Label
    Friend WithEvents lbltotvalor3 As System.Windows.Forms.Label
    Friend WithEvents lbltotvalor8 As System.Windows.Forms.Label
    Friend WithEvents lbltotvalor7 As System.Windows.Forms.Label
    Friend WithEvents lbltotvalor6 As System.Windows.Forms.Label
    Friend WithEvents lbltotvalor5 As System.Windows.Forms.Label
    Friend WithEvents lbltotvalor4 As System.Windows.Forms.Label
    Friend WithEvents btnimprimirrecibo As System.Windows.Forms.Button
    Friend WithEvents lbltdeduc As System.Windows.Forms.Label
    Friend WithEvents lbltcargos As System.Windows.Forms.Label
    Friend WithEvents ImprimirListaDeEmpeadosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportarListaDeEmpleadosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents chkhorasadicnoche As System.Windows.Forms.CheckBox
    Friend WithEvents nhorasextrasadnoche As System.Windows.Forms.NumericUpDown
    Friend WithEvents lbltothorasadicnoche As System.Windows.Forms.Label
    Friend WithEvents numax4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label86 As System.Windows.Forms.Label

    ''' <summary>
    ''' Dim at class level makes these fields Private to the form, and each new form instance starts
    ''' them at zero. Short fields accept only -32768 to 32767.
    ''' </summary>
    Dim nuevo As Short
    Dim nuevosueldo As Short
    Dim Slrow As Integer, slrow1 As Integer
    Dim Slrow2 As Integer, slrow3 As Integer
    ''' <summary>
    ''' In this single Dim, all three names share the Integer type.
    ''' </summary>
    Dim ItemsImpresos, MaximoTotal, page1 As Integer
End Class
