' Declares the controls of a Windows Forms window as one part of a partial class: toolstrip
' labels, two toolstrip text boxes, buttons, separators, menu items, a label, a layout panel and a
' check box, plus three form-level state fields. Every control is Friend WithEvents, so handlers
' in other parts of the class can bind to it with Handles clauses, and the MySQL client namespace
' is imported for those parts.
Imports MySql.Data.MySqlClient
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class accmore
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Assigning a new object to any WithEvents field moves its Handles-bound handlers to that
    ''' object, so replace controls by assignment and not by altering handler wiring.
    ''' </summary>
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lblaa1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtfilt1 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents lblaa2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtfilt2 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents tlapplic As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator19 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tlprint As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlexport As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton8 As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblacciones As System.Windows.Forms.Label
    Friend WithEvents lbliddepart As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lblwhat As System.Windows.Forms.ToolStripLabel
    Friend WithEvents tlcheck As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblresultado As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents EliminarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EliminarProductosSinMovimientoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem19 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuajustacostomonedasx As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' These unqualified types resolve only through a project-level import of System.Windows.Forms,
    ''' since this file imports only the MySQL namespace.
    ''' </summary>
    Friend WithEvents TipoDeUnidadToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CambiarTipoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents chktodos As CheckBox
    Friend WithEvents AjustarLosCostosPorRecoversióndividirEntreToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DefinirPrecioIgualAOtroPrecioToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents MnuGanSobreGan As ToolStripMenuItem

    ''' <summary>
    ''' Fields start at 0 and False when the form is created and keep their values for the form's
    ''' lifetime.
    ''' </summary>
    Dim slrow As Integer
    Dim sliminarproduct As Boolean
    Dim notificadoCambiosBackup As Boolean
End Class
