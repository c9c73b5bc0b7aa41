''' <summary>
''' Opened by the transfers (lblopcione names the use), a double click hands the branch back: to
''' the transfer being prepared, or as the branch its history is filtered by.
''' </summary>
Partial Public Class SucursalesMain
    Private Sub db1_DoubleClick(sender As Object, e As EventArgs) Handles db1.DoubleClick
        If db1.CurrentRow Is Nothing Then Exit Sub
        Dim id As Integer = CInt(Val(db1.CurrentRow.Cells("idsuc").Value))
        Select Case lblopcione.Text
            Case "Seleccionar Sucursal"
                Traslados.TraerDatosSucursal(id)
            Case "Seleccionar Sucursal para consulta"
                Traslados.LblElcriterio.Tag = id
                Traslados.LblElcriterio.Text = UCase(db1.CurrentRow.Cells("suc_name").Value.ToString)
            Case Else
                Exit Sub
        End Select
        Close()
    End Sub
End Class
