' Makes the toolbar button fire the menu item's click, so both controls share one handler.
Imports Clinicas.ModDeclaraciones
Imports MySql.Data.MySqlClient
Imports System.Drawing.Printing
Imports System.Xml.Serialization
Imports DFiscalCOM
Imports DTDFISCALCOMLib
Imports VmaxComVe



Partial Public Class accservi
    Inherits System.Windows.Forms.Form

    Private Sub ToolStripButton8_Click(sender As Object, e As EventArgs) Handles ToolStripButton8.Click
        ' PerformClick raises the menu item's Click event, so changes to that handler also change
        ' this button's behaviour.
        Me.SalirToolStripMenuItem.PerformClick()

    End Sub

    Private Sub txtfilt1_Click(sender As Object, e As EventArgs) Handles txtfilt1.Click

    End Sub
End Class
