' Declares the controls and class-level state of the CajaInfp Windows Forms form, as one part of a
' partial class that inherits Form. Every control field is Friend WithEvents, so event handlers in
' other parts of the class can attach to them through Handles clauses. The Imports statements
' apply only to this file, not to the class's other parts.
Imports System.Drawing.Printing
Imports MySql.Data.MySqlClient
Imports System.Math
Imports System.Convert
Imports DPFP
Imports System.Web.Script.Serialization
Imports TfhkaNet
Imports zxing
Imports System.Drawing.Bitmap
Imports System.Drawing.Image
Imports System.Drawing.Imaging

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class CajaInfp
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because this and the other control fields are WithEvents, assigning a new instance to one of
    ''' them moves any Handles-bound event handlers onto that new instance.
    ''' </summary>
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ImpresionNormalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImpresiónMinimaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EquipoFiscalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents LblJ3 As System.Windows.Forms.Label
    Friend WithEvents LblJ2 As System.Windows.Forms.Label
    Friend WithEvents LblJ1 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    ''' <summary>
    ''' The tlstart, tlpausa and tlend buttons sit next to the session labels and the CmbEstation
    ''' and CmbOperador combo boxes, but this part of the class wires no behavior to them.
    ''' </summary>
    Friend WithEvents tlstart As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlpausa As System.Windows.Forms.ToolStripButton
    Friend WithEvents tlend As System.Windows.Forms.ToolStripButton
    Friend WithEvents tllock As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents DesbloquearMesasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DesbloquearBarrasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DesbloquearDeliveryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lblidsesion As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents LblStatusSession As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents TlNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents DesbloquearQuickSaleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CmbEstation As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents CmbOperador As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents lblSessonActive As System.Windows.Forms.ToolStripLabel

    ''' <summary>
    ''' A class-level Dim with no access modifier is Private, so this state is shared only among the
    ''' parts of CajaInfp. Each Integer field starts at zero until code assigns it.
    ''' </summary>
    Dim cory, corx As Integer
    Dim maxItems, ItemsImpresos As Integer
    Dim maximoTotal, localticket As Integer
    Dim simovialgo As Integer
    ''' <summary>
    ''' A Short holds only -32768 through 32767, unlike the Integer fields around it.
    ''' </summary>
    Dim Ydondestoy As Short
    Dim slrow1, Slrow2, Slrow3 As Integer


    ''' <summary>
    ''' Starts as False until some other part of the class assigns it.
    ''' </summary>
    Dim AUTORIZADO_DESBLOQUE As Boolean

    ''' <summary>
    ''' Declared without New, so no constructor runs for this field at declaration.
    ''' </summary>
    Dim Amor As Prod_listados

End Class
