''' <summary>
''' Stock moved by the counts of the data collectors (scanpalm): a shortage leaves the place as
''' auto-consumption, and every move is written to the day's product movements (moveproducts).
''' </summary>
Partial Friend Class Stock

    ' Takes ncantidad units of ncode out of the place ndep ("EX", "D1" ...) as auto-consumption
    ' worth ntotal; 1 when the product moved, else 0.
    Friend Function Set_AutoconsumoProducts(ByVal ncode As String, ByVal ncantidad As Double, ByVal ntotal As Double, ByVal ndep As String, ByVal ndoc As String) As Integer
        Dim col As String = ColumnaProducto(ndep)
        Dim extra As New Dictionary(Of String, Object) From {{"@total", ntotal}}
        If Ejecutar("UPDATE productos SET " & col & "=" & col & "-@q0, psalidasx=psalidasx+@q0, ptotalsalidas=ptotalsalidas+@total WHERE pcode=@code", ncode, 1, 1, {ncantidad}, extra) = 0 Then Return 0
        HistoricoMovimientosProductosDiarioLocaL(Main.LblFecaja.Text, ncode, "Salida x Autoconsumo", ndoc, 0, 0, ncantidad, ntotal)
        Return 1
    End Function

    ' One line of the day's movements of a product: units and amount in, units and amount out.
    Friend Function HistoricoMovimientosProductosDiarioLocaL(ByVal nfecha As String, ByVal ncode As String, ByVal nconcepto As String, ByVal ndoc As String,
                                                             ByVal nentra As Double, ByVal ntotalentra As Double, ByVal nsale As Double, ByVal ntotalsale As Double) As Boolean
        Dim extra As New Dictionary(Of String, Object) From {{"@fecha", FechaFormatedYMD(nfecha)}, {"@concepto", nconcepto}, {"@doc", ndoc},
            {"@te", ntotalentra}, {"@ts", ntotalsale}}
        Return Ejecutar("INSERT INTO moveproducts(mcode,mdate,mconcepto,mdocumento,mentradas,mtotalentradas,msalidas,mtotalsalidas) VALUES(@code,@fecha,@concepto,@doc,@q0,@te,@q1,@ts)",
                        ncode, 1, 1, {nentra, nsale}, extra) > 0
    End Function
End Class
