Imports MySql.Data.MySqlClient
Imports System.Windows.Forms.DataGridViewContentAlignment
Imports System.Windows.Forms.DataGridView
Imports System.Math
Imports System.IO.StreamWriter
Imports System.Globalization.CultureInfo
Imports System.Globalization.NumberStyles
Imports System.Drawing.Printing
Imports iTextSharp
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.Drawing.Image
Imports RestSharp
Partial Public Class Compraspro
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms

    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton

End Class
