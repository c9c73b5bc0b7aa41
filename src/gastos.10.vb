Imports System.Text
Imports System.Drawing.Printing
Imports MySql.Data.MySqlClient
Imports System.Drawing.Text
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class gastos
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms

End Class
