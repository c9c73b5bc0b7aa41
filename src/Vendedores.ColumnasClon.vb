' Rebuilds DbClonar's columns to copy Db2's headers in the same order.
Imports MySql.Data.MySqlClient
Imports System.Drawing.Drawing2D
Imports iTextSharp.text
Imports iTextSharp.text.pdf


Partial Public Class Vendedores
    Inherits System.Windows.Forms.Form

    Sub PreparaColumnasClon()
        Dim i As Integer
        ' Clearing first keeps repeated calls from duplicating columns.
        DbClonar.Columns.Clear()
        For i = 0 To Db2.Columns.Count - 1
            DbClonar.Columns.Add(i, Db2.Columns(i).HeaderText)
        Next

    End Sub

End Class
