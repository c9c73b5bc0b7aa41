Imports System.ComponentModel
Imports Clinicas.Funciones_Clinicas

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class PagoNew
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each Friend WithEvents control field lets any method with a Handles clause for it, in any
    ''' part of this partial class, receive that control's events; assigning a different control to
    ''' the field moves those handlers to the new control.
    ''' </summary>
    Friend WithEvents lbltotigtf As System.Windows.Forms.ToolStripLabel
    ''' <summary>
    ''' TxtciPaciente and txtCedulaPaciente are two separate TextBox fields, so text set in one does
    ''' not appear in the other unless some code copies it across.
    ''' </summary>
    Friend WithEvents TxtPnombre As System.Windows.Forms.TextBox
    Friend WithEvents BtnSEarchPaciente As System.Windows.Forms.Button
    Friend WithEvents TxtciPaciente As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtcarta As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents CmbAgrupada As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents txtCedulaPaciente As System.Windows.Forms.TextBox
    Friend WithEvents TxtRif As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents LblPordonde As System.Windows.Forms.Label
    Friend WithEvents lblLineCarta As System.Windows.Forms.Label
    Friend WithEvents txtCartaVence As System.Windows.Forms.Label
    Friend WithEvents txtCartaEmite As System.Windows.Forms.Label
    Friend WithEvents lblidPciente As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents cmbvende As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Also a Label despite its name, the same as TxtTelV, TxtDirv, txtCartaVence and
    ''' txtCartaEmite.
    ''' </summary>
    Friend WithEvents txtinterv As System.Windows.Forms.Label
    Friend WithEvents lblSeguro As System.Windows.Forms.Label
    Friend WithEvents lblhistoria As System.Windows.Forms.Label
    Friend WithEvents FacturarPorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MetodoPrincipalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MetodoSecundarioToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuntesi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LblNombreTerceros As System.Windows.Forms.Label
    Friend WithEvents LblRifTerceros As System.Windows.Forms.Label

    ''' <summary>
    ''' Because Esther is ReadOnly, only this initializer or a constructor can assign it, so each
    ''' form instance creates one Prod_listados and keeps that same object for as long as the form
    ''' exists.
    ''' </summary>
    ReadOnly Esther As New Prod_listados
    ''' <summary>
    ''' Byte: 0 to 255, no negative values.
    ''' </summary>
    Dim SienlaceVpos As Byte
    ''' <summary>
    ''' Starts as False, so any code that reads it before it is assigned takes the False case.
    ''' </summary>
    Dim deContadoOaCRedito As Boolean

    ''' <summary>
    ''' Like deContadoOaCRedito, it stays False until it is assigned.
    ''' </summary>
    Dim lagrupa As Boolean

End Class
