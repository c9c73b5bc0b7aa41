' Holds the Etiquet form's declarations. These are its menu, tab, grid, list, combo, check box,
' numeric, text and label controls as WithEvents fields, plus a set of private counters, flags,
' sizes and two Double constants that last as long as the form instance. The DesignerGenerated
' attribute marks the class as managed by the Windows Forms designer, so the controls are meant to
' be created and laid out by designer code. The declarations only carry control references and
' shared state; nothing here runs or orders any calls.
Imports System.Drawing.Drawing2D
Imports System.Text


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Etiquet
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each WithEvents control field lets a method of the class handle that control's events with a
    ''' Handles clause. Assigning a new control to the field moves those handlers from the old
    ''' control to the new one. Friend access exposes every control to any code in the same
    ''' assembly, so changes to a control's type or name can reach beyond this class.
    ''' </summary>
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ArchivoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AgregarClienteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AbrirPedidoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GuardarPedidoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImprimirToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SalirToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' TabPage1 and TabPage2 are fields separate from TabControl1, and a page appears inside the
    ''' tab control only after it is added to its TabPages collection.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents lbldress As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtref As System.Windows.Forms.TextBox
    Friend WithEvents txtcode As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents txtdescribe As System.Windows.Forms.TextBox
    Friend WithEvents txtcant As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtprecio As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents date1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lbltotalA As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmbcombo As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents tlfix As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents list1 As System.Windows.Forms.ListBox
    Friend WithEvents Db1 As System.Windows.Forms.DataGridView
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblreserva As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblplantilla As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents cmbpre As System.Windows.Forms.ComboBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents VistaPreviaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtnameotrmone As System.Windows.Forms.TextBox
    Friend WithEvents chkl1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents chkfecha As System.Windows.Forms.CheckBox
    Friend WithEvents chkotrasmonedas As System.Windows.Forms.CheckBox
    Friend WithEvents txtli1 As System.Windows.Forms.ComboBox
    Friend WithEvents chkl2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkiva As System.Windows.Forms.CheckBox
    Friend WithEvents txtli2 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbdateformar As System.Windows.Forms.ComboBox
    Friend WithEvents chkl3 As System.Windows.Forms.CheckBox
    Friend WithEvents txtprex As System.Windows.Forms.TextBox
    Friend WithEvents txtli3 As System.Windows.Forms.ComboBox
    Friend WithEvents chkcut As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' NuLinea1, nu3 and nu2 expose Value as Decimal, bounded by their Minimum and Maximum. Setting
    ''' Value outside that range throws ArgumentOutOfRangeException rather than clamping.
    ''' </summary>
    Friend WithEvents NuLinea1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents nu3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents nu2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents TxtEmpresaActual As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton6 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PlantillasPredefinidasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LblPrecio5 As System.Windows.Forms.Label
    Friend WithEvents LblPrecio4 As System.Windows.Forms.Label
    Friend WithEvents LblPrecio3 As System.Windows.Forms.Label
    Friend WithEvents LblPrecio2 As System.Windows.Forms.Label
    Friend WithEvents lblpersonlize As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents tlmonec As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Dim at class level declares Private instance fields. These Integer fields start at 0 and
    ''' keep their values between calls for the life of the form instance. Any count that must start
    ''' fresh on a repeated run has to be reset explicitly.
    ''' </summary>
    Dim maxItems As Integer
    Dim ItemsImpresos As Integer
    Dim ItemsActuales As Integer
    Dim maximoTotal As Integer
    Dim PorActual As Integer
    Dim lineamaxima As Integer
    Dim linea As Integer
    ''' <summary>
    ''' final starts as False, like any Boolean field that has not been assigned.
    ''' </summary>
    Dim final As Boolean
    Dim slrow As Integer

    ''' <summary>
    ''' Short holds only -32768 to 32767. With VB's default overflow checking, assigning a larger
    ''' value throws OverflowException instead of wrapping.
    ''' </summary>
    Dim sizecodeW As Short
    Dim sizecodeH As Short
    ''' <summary>
    ''' Const values are fixed at compile time and shared by all instances of the form. Products
    ''' with them are Double, and CInt rounds to the nearest integer with ties to even. For example,
    ''' CInt(2 * Vcmts) turns 75.590551182 into 76.
    ''' </summary>
    Const Vcmts As Double = 37.795275591
    Const lettersize As Double = 207.87
    ''' <summary>
    ''' Vwidth and Vheigh are Integer, so a Double computed from the constants above loses its
    ''' fraction to rounding when stored here. Both read as 0 until they are assigned.
    ''' </summary>
    Dim Vwidth As Integer
    Dim Vheigh As Integer

End Class
