''' <summary>
''' Money movements of a date range: every payment (Dbcaja) and the totals per payment means
''' (DbTotalMedios), read from ispagos.
''' </summary>
Partial Public Class Rfinanciero
    Friend Sub SetDatosIniciales(ByVal Ncliente As String, ByVal Nusuario As String, ByVal Nfecha1 As String, ByVal Nfecha2 As String, ByVal Ntitulo As String,
                                 ByVal N1 As Integer, ByVal N2 As Integer, ByVal N3 As Integer, ByVal Nagrupado As Boolean, ByVal Nsolocalcular As Boolean)
        ' The same title goes to both the window caption and the on-screen heading label.
        Text = Ntitulo
        lbltitulo.Text = Ntitulo
        lblfechas.Text = Nfecha1 & " - " & Nfecha2
        ' Both dates are converted once and bound as @p0 and @p1 in both queries; between includes
        ' both ends of the range.
        Dim f1 As String = FechaFormatedYMD(Nfecha1), f2 As String = FechaFormatedYMD(Nfecha2)
        LlenarListado(Dbcaja, "select sidped as Pedido, stipopago as Medio, smoneda as Moneda, smontoa as Monto, stcambio as Tasa, sambito as Ambito, sdatepayme as FechaDoc, " &
                      "sdatepay as Fecha, stipodoc as TipoDoc, smontob as Total, sstatuspayme as Estado, sdebehaber as DebeHaber, scontar as Contar, stime_reg as Hora, " &
                      "sidbank as Banco, sidbankget as BancoRecibe, sdeta as DetalleA, sdetb as DetalleB, sphone as Telefono, suser as Usuario, sref as Referencia " &
                      "from ispagos where sdatepay between @p0 and @p1 order by sdatepay, sidped", f1, f2)
        ' A true sdebehaber negates the amount, so those rows subtract from the sums; e.g. two
        ' rows of one medio with smontoa 100 and 30, the second flagged, give Movimientos 2 and
        ' TotalMedio 70.
        LlenarListado(DbTotalMedios, "select count(*) as Movimientos, stipopago as Medio, sum(if(sdebehaber,-smontoa,smontoa)) as TotalMedio, sum(if(sdebehaber,-smontob,smontob)) as TotalLocal " &
                      "from ispagos where sdatepay between @p0 and @p1 group by stipopago order by stipopago", f1, f2)
    End Sub
End Class
