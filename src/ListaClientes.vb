''' <summary>
''' Customer, patient or professional list; chkopcion.Text says which list and where the pick
''' goes: the calling screen's own lookup by RIF or criterion, the customer record, or yumanyitemp.
''' </summary>
Partial Public Class ListaClientes
    Private Sub ListaClientes_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Select Case chkopcion.Text
            Case "Listado de Pacientes"
                LlenarListado(db1, "select * from pacientes")
            Case "Listado de Medicos y Profesionales", "Agregar Resultados a Medicos Add"
                LlenarListado(db1, "select * from medicosprof")
            Case Else
                LlenarListado(db1, "select cid as Id, crif as RIF, cnombre as Nombre, ctelefono as Telefono, cdireccion as Direccion from clientes order by cnombre")
        End Select
    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        FiltrarListado(db1, TextBox1.Text)
    End Sub

    Private Function Celda(ByVal ParamArray nombres() As String) As String
        For Each n As String In nombres
            If db1.Columns.Contains(n) Then Return db1.CurrentRow.Cells(n).Value.ToString
        Next
        Return db1.CurrentRow.Cells(0).Value.ToString
    End Function

    Private Sub Elegir(sender As Object, e As EventArgs) Handles btnadd.Click, db1.DoubleClick
        If db1.CurrentRow Is Nothing Then Exit Sub
        Dim rif As String = Celda("RIF", "crif", "mrif")
        yumanyitemp = Celda("Id", "cid", "mid")
        Select Case chkopcion.Text
            Case "Agregar Resultados a Pagos"
                If FormIsOpenYet("PagoNew") Then PagoNew.LocalCliente(rif, 1) Else Pagos.PagosClienteAqui(rif, 1)
            Case "Agregar Resultados a Ordenes de Servicio"
                OrderServices.LocalCliente(rif)
            Case "Agregar Resultados a Medicos Add"
                MedicosAdd.FindMedicos(rif, 1)
            Case "Agregar Resultados a Reportes H"
                Reportes.yumanyitemp = rif & "|" & Celda("Nombre", "cnombre")
            Case "Agregar Resultados a rventasnew"
                RventasNew.TxtCriterio.Text = rif
            Case "Agregar Resultados a Cuentas"
                Cuenta.LblCriterioFinal.Tag = Val(yumanyitemp)
                Cuenta.LblCriterioFinal.Text = Celda("Nombre", "cnombre")
            Case "Listado de clientes"
                Clientes.MdiParent = Main
                Clientes.Show()
                Clientes.FindCliente(rif, 1)
        End Select
        Close()
    End Sub
End Class
