' Declares, as the designer-generated half of a Windows Forms form, the labels, panels, picture
' boxes, a menu item, a check box and buttons the form shows. Each is a Friend WithEvents field,
' so handlers in the class can bind to it through Handles clauses, and other code in the same
' assembly can read or replace it. Until something assigns them, every one of these fields is
' Nothing.
Imports System.Reflection.Emit
Imports MySql.Data.MySqlClient
Imports TfhkaNet.IF.VE
Imports TfhkaNet.IF


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class Pagos
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Assigning a new object to a WithEvents field moves its Handles-bound handlers from the old
    ''' instance to the new one, so the old control stops raising into this form's handlers.
    ''' </summary>
    Friend WithEvents lblprd As System.Windows.Forms.Label
    Friend WithEvents lblafav1 As System.Windows.Forms.Label
    Friend WithEvents lblafav2 As System.Windows.Forms.Label
    Friend WithEvents lblafav3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents lblcaligtf As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents piigtf As System.Windows.Forms.PictureBox
    Friend WithEvents lbltotigtf As System.Windows.Forms.Label
    Friend WithEvents pirecargo As System.Windows.Forms.PictureBox
    Friend WithEvents pidcto As System.Windows.Forms.PictureBox
    Friend WithEvents lblotro1 As System.Windows.Forms.Label
    Friend WithEvents lblotro2 As System.Windows.Forms.Label
    Friend WithEvents pnlinternacional As System.Windows.Forms.Panel
    Friend WithEvents btninternacional As System.Windows.Forms.Button
    Friend WithEvents lblinternacional As System.Windows.Forms.Label
    Friend WithEvents mnumedio11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lbldet_otrnacional As System.Windows.Forms.Label
    Friend WithEvents lbldet_internacional As System.Windows.Forms.Label
    Friend WithEvents lbldet_pmovil As System.Windows.Forms.Label
    Friend WithEvents lbldet_tdebit As System.Windows.Forms.Label
    Friend WithEvents lbldet_cheques As System.Windows.Forms.Label
    Friend WithEvents lbldet_especial As System.Windows.Forms.Label
    Friend WithEvents lbldet_tcredit As System.Windows.Forms.Label
    ''' <summary>
    ''' The short type names here resolve through project-level imports, since this file imports no
    ''' Windows Forms namespace.
    ''' </summary>
    Friend WithEvents chkcalcularigt As CheckBox
    Friend WithEvents Button6 As Button
    Friend WithEvents LblUltimoPago As System.Windows.Forms.Label

    'En lugar de borrar historia de la venta haremos un crud
    ''' <summary>
    ''' Also a Byte that starts at 0, with the same 0 to 255 range and overflow rule. It is Private,
    ''' so only this class can change it.
    ''' </summary>
    Private SienlaceVpos As Byte
End Class
