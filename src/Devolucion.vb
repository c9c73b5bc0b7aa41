''' <summary>
''' Returns: looks up a sales document by its order number and type and lists its lines, with
''' what was already returned, as stored in docventas.
''' </summary>
Partial Public Class Devolucion
    Private Sub Devolucion_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lbltotal.AutoSize = True
        If cmbtipo.Items.Count = 0 Then cmbtipo.Items.AddRange(New Object() {"FCT", "NTE"})
        cmbtipo.SelectedIndex = 0
    End Sub

    Private Sub btnbuscar_Click(sender As Object, e As EventArgs) Handles btnbuscar.Click
        If Val(txtpedido.Text) <= 0 Then
            MsgBox("¡Indique el número de pedido del documento!", MsgBoxStyle.Exclamation, Text)
            Exit Sub
        End If
        Dim filas As Integer = LlenarListado(db1, "select dv_code as Codigo, dv_details as Detalle, dv_qty as Cantidad, dv_priceunit as Precio, dv_devueltos as Devueltos " &
                                             "from docventas where dv_idpedido=@p0 and dv_freenow=@p1", CInt(Val(txtpedido.Text)), CInt(DevTipoDocumentoSoloPagosByte(cmbtipo.Text)))
        Dim total As Double = 0
        For Each fila As DataGridViewRow In db1.Rows
            total += Val(CStr(fila.Cells("Cantidad").Value)) * Val(CStr(fila.Cells("Precio").Value))
        Next
        lbltotal.Text = If(filas = 0, "Documento no encontrado", "Total " & Mone.ToString & " " & My_Formati(total, decTot, 1))
    End Sub
End Class
