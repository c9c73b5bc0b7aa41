Imports MySql.Data.MySqlClient
Imports System.Runtime.InteropServices
Imports System.Drawing.Printing

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Vendedores
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The Friend WithEvents fields below can be reached by any code in the same assembly, and
    ''' WithEvents binds every Handles clause that names a field to whichever control the field
    ''' holds at the moment; storing a different control moves those handlers to it, and storing
    ''' Nothing detaches them.
    ''' </summary>
    Friend WithEvents LblTotalLastComi As System.Windows.Forms.Label
    Friend WithEvents LblFechaLastCom As System.Windows.Forms.Label
    Friend WithEvents TodasLasVentasDelMesActualToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TodosLosProductosEnElMesActualToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LblNombreVende As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TxtComiCalculo As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    ''' <summary>
    ''' ToolStrip3 and ToolStrip4 are containers, while the ToolStripDropDownButton,
    ''' ToolStripMenuItem, ToolStripSeparator, ToolStripButton and ToolStripLabel fields are items
    ''' that live in a strip's Items or a drop-down's DropDownItems collection rather than in a
    ''' form's Controls collection, so searching Controls will not find them.
    ''' </summary>
    Friend WithEvents ToolStrip3 As System.Windows.Forms.ToolStrip
    Friend WithEvents Tlvendedores As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStrip4 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Tlprint As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton12 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents Label14 As System.Windows.Forms.Label
    ''' <summary>
    ''' A ComboBox reports SelectedIndex -1 and SelectedItem Nothing while no entry is selected, so
    ''' reading CmbOrigen or CmbFiltros before a choice is made yields those values.
    ''' </summary>
    Friend WithEvents CmbOrigen As System.Windows.Forms.ComboBox
    Friend WithEvents LblorigenAnsw As System.Windows.Forms.Label
    Friend WithEvents LblFilstroAnsw As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents CmbFiltros As System.Windows.Forms.ComboBox
    Friend WithEvents LblOpcione As System.Windows.Forms.Label
    Friend WithEvents tlmonsel As System.Windows.Forms.ToolStripDropDownButton
    ''' <summary>
    ''' Checking one of tlmonea, tlmoneb or tlmonec does not uncheck the others by itself, since
    ''' ToolStripMenuItem.Checked is set on each item separately.
    ''' </summary>
    Friend WithEvents tlmonea As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tlmoneb As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tlmonec As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblmoneda As System.Windows.Forms.ToolStripLabel
    Friend WithEvents BtnConsulta As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    ''' <summary>
    ''' A ProgressBar Value must lie between Minimum and Maximum, or setting it throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Friend WithEvents Pb1 As System.Windows.Forms.ProgressBar
    Friend WithEvents TlPagar As System.Windows.Forms.ToolStripButton
    Friend WithEvents LblLastMOnto As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' With AllowUserToAddRows left at its default of True, a DataGridView such as DbHist or
    ''' DbClonar shows a blank new row that Rows.Count includes, so a grid with 3 data rows reports
    ''' 4.
    ''' </summary>
    Friend WithEvents DbHist As System.Windows.Forms.DataGridView
    Friend WithEvents DbClonar As System.Windows.Forms.DataGridView
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents LblNroUltimoRecibo As System.Windows.Forms.Label

    ''' <summary>
    ''' This is an Integer, not a Boolean, and it starts at 0 for each new form instance.
    ''' </summary>
    Private Isnuevo As Integer
    ''' <summary>
    ''' Slrow and Slrow1 start at 0 for each form instance, so a stored 0 cannot be told apart from
    ''' a field that was never assigned.
    ''' </summary>
    Private Slrow As Integer
    Private Slrow1 As Integer
    ''' <summary>
    ''' These counters start at 0 for each form instance and top out at 2,147,483,647.
    ''' </summary>
    Private ItemsImpresos As Integer
    Private MaximoTotal As Integer
    Private Page1 As Integer
    ''' <summary>
    ''' A Byte holds only 0 to 255, and with Visual Basic's default overflow checking, going past
    ''' 255 throws OverflowException instead of wrapping to 0.
    ''' </summary>
    Private NdonpageEstoy As Byte

End Class
