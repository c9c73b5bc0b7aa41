<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class scanpalm
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents makes each control field visible across this assembly and lets methods
    ''' subscribe to its events with a Handles clause; assigning a new object to the field moves
    ''' those handlers to it, and the field holds Nothing until assigned.
    ''' </summary>
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents lblrescnt As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel3 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents lbltotalres1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents lblresultar As System.Windows.Forms.ToolStripLabel
    ''' <summary>
    ''' Each of the three DataGridView fields raises its own events, so a Handles clause must name
    ''' the specific grid it listens to.
    ''' </summary>
    Friend WithEvents db1 As System.Windows.Forms.DataGridView
    Friend WithEvents db2 As System.Windows.Forms.DataGridView
    Friend WithEvents dbresult As System.Windows.Forms.DataGridView
    Friend WithEvents lbltexisrest As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblnfilet As System.Windows.Forms.Label
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents dbhistorico As System.Windows.Forms.DataGridView
    Friend WithEvents TableLayoutPanel7 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents ToolStrip3 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel4 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents lblnamehist As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tlmostrarhis As System.Windows.Forms.ToolStripButton
    Friend WithEvents EliminarLosArchivosDeRecolectaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator

    ''' <summary>
    ''' Dim at class level makes these fields Private, shared by every part of this partial class
    ''' but hidden from other types. Integer fields start at 0 until assigned.
    ''' </summary>
    Dim cory, corx As Integer

    ''' <summary>
    ''' These counters share the Integer range of the coordinate fields; with Visual Basic's default
    ''' overflow checking, arithmetic beyond Integer.MaxValue throws OverflowException instead of
    ''' wrapping around.
    ''' </summary>
    Dim itemsActuales As Integer
    Dim maxItems As Integer
    Dim ItemsImpresos As Integer
    Dim maximoTotal As Integer

End Class
