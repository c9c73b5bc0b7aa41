' Declares part of a designer-generated Windows Forms form with toolbar buttons, separators, a
' toolbar combo box, a table layout panel and integer state fields.
Imports MySql.Data.MySqlClient

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class OrderServices
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods elsewhere in this partial class handle these controls' events
    ''' through Handles clauses.
    ''' </summary>
    Friend WithEvents tlcancelpr As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlsavepr As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tlkillpr As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tlcmbbox As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel

    ''' <summary>
    ''' The % suffix makes this an Integer that starts at 0.
    ''' </summary>
    Private EsMuyNuevo%
    ''' <summary>
    ''' Two Integer fields on one line, both starting at 0.
    ''' </summary>
    Private slrow%, imaxlejos%
    ''' <summary>
    ''' Integer by the % suffix; starts at 0.
    ''' </summary>
    Private nclaseexport%
End Class
