Imports MySql.Data.MySqlClient

''' <summary>
''' Supplier record and list. FindProvee fills the record by id (modo 0) or RIF (modo 1); the
''' callers read it back from txtrif, txtproveedor, txtdir, txttel and lblIdProveedor.
''' lblaccion names the caller: 1 purchases, 4 expenses, 5 the advanced product editor, 6 purchase orders, 9 service orders, 10 goods reception take the pick themselves.
''' </summary>
Partial Public Class proveedor
    Private Sub proveedor_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Listar()
        ' A positive Tag preloads that supplier by id. A Tag that is not numeric gives 0 from Val,
        ' so nothing loads.
        If Val(Tag) > 0 Then FindProvee(CStr(Tag), 0)
    End Sub

    Private Sub Listar()
        LlenarListado(db1, "select sproid as Id, srif as RIF, snombre as Nombre, stelefono as Telefono, sdireccion as Direccion, ssaldo as Saldo from proveedores order by snombre")
        ' The current search text is applied again after each reload, so refreshing after a save
        ' keeps the filter.
        FiltrarListado(db1, txtbuscar.Text)
    End Sub

    Private Sub txtbuscar_TextChanged(sender As Object, e As EventArgs) Handles txtbuscar.TextChanged
        FiltrarListado(db1, txtbuscar.Text)
    End Sub

    Friend Function FindProvee(ByVal bfind As String, ByVal modo As Short) As Boolean
        ' modo 0 passes 1 and modo 1 passes 0 to ObtenerDatosdeProveedores. The result is split on
        ' "|" into id, name, RIF, address and phone.
        Dim d() As String = Split(ObtenerDatosdeProveedores(bfind, If(modo = 0, 1S, 0S)), "|")
        lblIdProveedor.Text = d(0)
        ' When the supplier is not found, lblIdProveedor becomes blank, but the other boxes keep
        ' their previous text.
        If d(0) = "" Then Return False
        txtrif.Text = d(2)
        txtproveedor.Text = d(1)
        txtdir.Text = d(3)
        txttel.Text = d(4)
        Return True
    End Function

    Private Sub btnbuscar_Click(sender As Object, e As EventArgs) Handles btnbuscar.Click
        If Not FindProvee(txtrif.Text, 1) Then MsgBox("¡Proveedor no registrado!", MsgBoxStyle.Information, "Proveedores")
    End Sub

    Private Sub btnguardar_Click(sender As Object, e As EventArgs) Handles btnguardar.Click
        If Trim(txtrif.Text) = "" Or Trim(txtproveedor.Text) = "" Then
            MsgBox("¡Indique el RIF y el nombre del proveedor!", MsgBoxStyle.Exclamation, "Proveedores")
            Exit Sub
        End If
        ' The RIF names the supplier: a RIF already saved updates that supplier, a new one adds one.
        lblIdProveedor.Text = Split(ObtenerDatosdeProveedores(Trim(txtrif.Text), 0) & "|", "|")(0)
        ' A positive id chooses UPDATE. For example, a lookup returning "12" updates sproid 12,
        ' while an empty id gives 0 and inserts a new supplier with a balance of 0.
        Dim sql As String = If(Val(lblIdProveedor.Text) > 0,
            "UPDATE proveedores SET srif=@rif,snombre=@nom,sdireccion=@dir,stelefono=@tel where sproid=@id",
            "INSERT INTO proveedores(srif,snombre,sdireccion,stelefono,ssaldo) VALUES(@rif,@nom,@dir,@tel,0)")
        Try
            Using cn As MySqlConnection = NuevaConexionDB()
                cn.Open()
                Using cmd As New MySqlCommand(sql, cn)
                    cmd.Parameters.AddWithValue("@rif", Trim(txtrif.Text).ToUpper)
                    cmd.Parameters.AddWithValue("@nom", Trim(txtproveedor.Text).ToUpper)
                    cmd.Parameters.AddWithValue("@dir", txtdir.Text)
                    cmd.Parameters.AddWithValue("@tel", txttel.Text)
                    ' @id is added in both cases, but the INSERT text does not use it.
                    cmd.Parameters.AddWithValue("@id", Val(lblIdProveedor.Text))
                    cmd.ExecuteNonQuery()
                End Using
            End Using
            ' Reloading by RIF puts the id of a newly inserted supplier into lblIdProveedor.
            FindProvee(txtrif.Text, 1)
            Listar()
            MsgBox("¡Proveedor guardado!", MsgBoxStyle.Information, "Proveedores")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Proveedores")
        End Try
    End Sub

    Private Sub db1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles db1.CellClick
        ' A click loads the row's supplier by id, which is what btnelegir then hands to the
        ' caller.
        If db1.CurrentRow IsNot Nothing Then FindProvee(db1.CurrentRow.Cells("Id").Value.ToString, 0)
    End Sub

    Private Sub btnelegir_Click(sender As Object, e As EventArgs) Handles btnelegir.Click, db1.DoubleClick
        ' With no supplier loaded, Val gives 0 and the pick is ignored.
        If Val(lblIdProveedor.Text) = 0 Then Exit Sub
        yumanyitemp = lblIdProveedor.Text
        ' Cases 1 and 4 pass the id. Cases 6, 9 and 10 pass the RIF with dashes removed. Case 8
        ' writes the id to Tag and the name to Text. Any other value only sets yumanyitemp.
        Select Case Val(lblaccion.Text)
            Case 1
                Compraspro.BuscarProveedor(lblIdProveedor.Text, 1)
            Case 4
                Gastos.BuscarProveedor(lblIdProveedor.Text, 1)
            Case 6
                OrdenC.LocalProveedores(Replace(txtrif.Text, "-", ""))
            Case 9
                OrderServices.LocalProveedores(Replace(txtrif.Text, "-", ""))
            Case 10
                RecepcInven.LocalProveedores(Replace(txtrif.Text, "-", ""))
            Case 8
                Cuenta.LblCriterioFinal.Tag = Val(lblIdProveedor.Text)
                Cuenta.LblCriterioFinal.Text = txtproveedor.Text
            Case 5
                accmore.lbliddepart.Text = lblIdProveedor.Text
                accmore.Linkdeacciones(txtproveedor.Text)
        End Select
        ' The form closes only when it was shown modally.
        If Modal Then Close()
    End Sub
End Class
