' Partial designer-marked Windows Forms class holding toolbar items and a label as WithEvents
' fields, plus private integer, string-array, Boolean and byte state fields.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Bancos
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers bind to these controls through Handles clauses.
    ''' </summary>
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tlexit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblAction As System.Windows.Forms.Label

    Dim Slrow As Integer
    Dim Slrow1 As Integer
    Dim ToCrear As Integer
    Dim Isedit As Integer
    ''' <summary>
    ''' Stays Nothing until assigned.
    ''' </summary>
    Dim MisDatos() As String
    Private Filtrandof As Boolean
    Private dondeEstoy As Byte
End Class
