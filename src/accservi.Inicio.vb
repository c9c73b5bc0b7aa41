' Handles the form's exit menu, blocks closing while an operation is running, and on load places
' the form and names the three currency menu items.
Imports MySql.Data.MySqlClient
Partial Public Class accservi
    Inherits System.Windows.Forms.Form

#Region "Eventos"
    Private Sub SalirToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Close()
    End Sub
    Private Sub accservi_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' While TipTon is True, closing is cancelled with a warning, so the Salir menu item cannot
        ' close the form either.
        If TipTon = True Then
            MsgBox("¡No puede cerrar, hasta finalizar la operación!", MsgBoxStyle.Exclamation, "Salir de funciones")
            e.Cancel = True
        Else
            e.Cancel = False
            Me.Dispose()
        End If

    End Sub
    Private Sub accservi_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblacciones.BackColor = MyColorD3xD
        Call LocalColumns()
        Me.Location = New Point(4, 5)
        Call Linkdeacciones("")
        ' Each caption adds the matching currency value as text.
        mnudefine1.Text = "Cambiar a Moneda Principal " + Mone.ToString
        mnudefine2.Text = "Cambiar a Moneda Secundaria " + Monex1.ToString
        mnudefine3.Text = "Cambiar a Moneda Terciaria " + Monex2.ToString
    End Sub

#End Region

End Class
