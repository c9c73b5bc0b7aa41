' Each click handler puts its menu item's text in lblmoneda and lblhidemoneda, swaps in the
' txtnameotrmone name for non-Mone choices, then calls DeterminaElCambio.
Imports MySql.Data
Imports MySql.Data.MySqlClient
Imports System.Data.SqlClient
Imports System.Drawing.Printing

Partial Public Class Etiquet
    Inherits System.Windows.Forms.Form

    Private Sub Tlmonea_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlmonea.Click
        lblmoneda.Text = tlmonea.Text
        lblhidemoneda.Text = lblmoneda.Text
        ' If txtnameotrmone is empty, lblhidemoneda keeps the item text.
        If lblhidemoneda.Text <> Mone.ToString And txtnameotrmone.Text <> "" Then
            lblhidemoneda.Text = txtnameotrmone.Text
        End If
        ' Called after both labels are set.
        DeterminaElCambio()
    End Sub

    Private Sub Tlmoneb_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlmoneb.Click
        lblmoneda.Text = tlmoneb.Text
        lblhidemoneda.Text = lblmoneda.Text
        If lblhidemoneda.Text <> Mone.ToString And txtnameotrmone.Text <> "" Then
            lblhidemoneda.Text = txtnameotrmone.Text
        End If
        DeterminaElCambio()
    End Sub

End Class
