' Designer-generated half of the etiquet form that declares a numeric up-down control and a group
' box as event-capable fields.
Imports System.Drawing.Printing
Imports MySql.Data.MySqlClient

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class etiquet
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms

    Friend WithEvents nu1 As System.Windows.Forms.NumericUpDown
    ''' <summary>
    ''' Because of WithEvents, methods of this class can bind to this control's events with Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents grpextra As System.Windows.Forms.GroupBox


End Class
