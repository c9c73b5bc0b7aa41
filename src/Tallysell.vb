''' <summary>
''' Sizes and colours of a product (tycolorfull, names in tyctallavinc and tyccolorvinc) for a
''' transfer (modo 3): those with stock are listed with the quantity to take from each; accepting
''' lists one row a size and colour in Traslados.
''' </summary>
Partial Public Class Tallysell
    Friend Function PrepararAmbiente(ByVal Nmodo As Integer, ByVal NtipoTyC As Integer, ByVal Ncode As String, ByVal Ndescribe As String, ByVal Nexiste As Double, ByVal Ndeposito As Integer) As Boolean
        lblcode.Text = Ncode
        lbldescribe.Text = Ndescribe
        Dim n As Integer = LlenarListado(db1, "select f.tcftalla as Talla, ifnull(t.tatipo,'') as NTalla, f.tfccolor as Color, ifnull(c.catipo,'') as NColor, f.tfexiste as Existencia, 0.0 as Cantidad from tycolorfull f left join tyctallavinc t on t.taid=f.tcftalla left join tyccolorvinc c on c.caid=f.tfccolor where f.tcfcod=@p0 and f.tfexiste>0 order by f.tcftalla, f.tfccolor", Ncode)
        For Each c As DataGridViewColumn In db1.Columns
            c.ReadOnly = c.Name <> "Cantidad"
        Next
        Return n > 0
    End Function

    Private Sub btnaceptar_Click(sender As Object, e As EventArgs) Handles btnaceptar.Click
        db1.EndEdit()
        If Traslados.AgregarElegidos(db1.DataSource, "0", Sub(r As DataRow)
                                                             Traslados.lbllATALLA.Text = r("Talla").ToString
                                                             Traslados.lblelcolor.Text = r("Color").ToString
                                                         End Sub) Then
            Close()
        Else
            MsgBox("¡Indique cantidades que las tallas y colores tengan, hasta la cantidad a trasladar!", MsgBoxStyle.Exclamation, Text)
        End If
    End Sub
End Class
