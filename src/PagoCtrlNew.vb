Imports System.Drawing.Printing
Imports System.Math
Imports System.Drawing.Imaging
Imports MySql.Data.MySqlClient
Imports System.Web.Script.Serialization
Imports System.ComponentModel


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class PagoCtrlNew
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents fields let handlers in any part of this partial class attach with Handles
    ''' clauses; assigning a different control to one of these fields moves those bindings to the
    ''' new instance.
    ''' </summary>
    Friend WithEvents ArchivoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RegresarAVentasToolStripMenuItem As ToolStripMenuItem
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handlers may update these labels
    ''' directly, and it raises nothing until it is enabled.
    ''' </summary>
    Friend WithEvents Timer1 As Timer
    Friend WithEvents MenuStrip1 As MenuStrip
    ''' <summary>
    ''' A ToolTip shows text only for controls that are given text through its SetToolTip method.
    ''' </summary>
    Friend WithEvents tpl1 As ToolTip
    ''' <summary>
    ''' TableLayoutPanel places each child by row and column cell, so moving a control means
    ''' changing its cell rather than its Location.
    ''' </summary>
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents Label1 As Label
    Friend WithEvents LblDocObjeto As Label
    Friend WithEvents LblNrodoc As Label
    Friend WithEvents LblPagosPrevios As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents LblFechaInicio As Label
    Friend WithEvents LblDeudaInicial As Label
    Friend WithEvents LblAmbito As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents lblcodigoclass As Label
    Friend WithEvents lblfila As Label
    Friend WithEvents lbllocalid As Label
    Friend WithEvents LblEntraoSale As Label
    Friend WithEvents chkrecibo As CheckBox
    Friend WithEvents LblRegistarenMOneda As Label
    Friend WithEvents LblTotSaldoAFavor As Label
    Friend WithEvents LblPedidoE As Label
    Friend WithEvents LblTipoDoc As Label
    Friend WithEvents LblNewParametrosX As Label
    Friend WithEvents lblexplico As Label
    Friend WithEvents LblOperador As Label
    Friend WithEvents LblEstation As Label
    Friend WithEvents LblCondicionarMonedas As Label
    Friend WithEvents LblCedulaNro As Label
    Friend WithEvents LblTasaCambio As Label

End Class
