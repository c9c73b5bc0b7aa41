''' <summary>
''' Lots of a product (lotes) for a transfer (modo 3): the lots with stock in the origin's place
''' (Ndeposito, 0 the main store) are listed with the quantity to take from each; accepting lists
''' one row a lot in Traslados.
''' </summary>
Partial Public Class LotesAdd
    Friend Function PrepararEntornosLoad(ByVal Nmodo As Integer, ByVal Ncode As String, ByVal Ndescribe As String, ByVal NmonedaId As Integer, ByVal Nmoneda As Integer, ByVal Ndeposito As Integer) As Boolean
        lblcode.Text = Ncode
        lbldescribe.Text = Ndescribe
        Dim col As String = If(Ndeposito > 0 And Ndeposito < 11, "lexiste" & Ndeposito, "lexiste")
        Dim n As Integer = LlenarListado(db1, "select lpcombo as Lote, lpvence as Vence, " & col & " as Existencia, 0.0 as Cantidad from lotes where lpcode=@p0 and " & col & ">0 order by lpvence", Ncode)
        For Each c As DataGridViewColumn In db1.Columns
            c.ReadOnly = c.Name <> "Cantidad"
        Next
        Return n > 0
    End Function

    Private Sub btnaceptar_Click(sender As Object, e As EventArgs) Handles btnaceptar.Click
        db1.EndEdit()
        If Traslados.AgregarElegidos(db1.DataSource, Traslados.lbltotallote.Text, Sub(r As DataRow)
                                                                                      Traslados.lblnlote.Text = r("Lote").ToString
                                                                                      Traslados.lblfechalote.Text = If(IsDBNull(r("Vence")), "", CDate(r("Vence")).ToShortDateString())
                                                                                  End Sub) Then
            Close()
        Else
            MsgBox("¡Indique cantidades que los lotes tengan, hasta la cantidad a trasladar!", MsgBoxStyle.Exclamation, Text)
        End If
    End Sub
End Class
