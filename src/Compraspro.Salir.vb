' Handles the exit menu item by closing this form, then disposing it through the base Form class.
Imports MySql.Data.MySqlClient

Imports System.Data.Common
Partial Public Class Compraspro
    Inherits System.Windows.Forms.Form

    Private Sub SalirToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Close()
        MyBase.Dispose()
    End Sub

End Class
