Partial Public Class AuditoriaFiscal
    Private Sub AuditoriaFiscal_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The newest audit entries come first by nfecha. Entries with the same date have no set
        ' order, because ntime is not in the ORDER BY.
        LlenarListado(db1, "select nfecha as Fecha, ntime as Hora, ntabla as Evento, nregistros as Registros, nusuarioguardia as Usuario, ntabaudithas as Detalle from nauditoria order by nfecha desc")
        FiltrarListado(db1, txtbuscar.Text)
    End Sub

    Private Sub txtbuscar_TextChanged(sender As Object, e As EventArgs) Handles txtbuscar.TextChanged
        FiltrarListado(db1, txtbuscar.Text)
    End Sub
End Class
