''' <summary>
''' Company selection: lists the company blocks of the settings file; the chosen one is marked
''' preferred, loaded with LeerInicio and the program restarts its session on it.
''' </summary>
Partial Public Class EmpresaS
    Private Sub EmpresaS_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim tabla As New DataTable
        tabla.Columns.Add("Nro", GetType(Integer))
        tabla.Columns.Add("Empresa")
        tabla.Columns.Add("Servidor")
        tabla.Columns.Add("Base")
        tabla.Columns.Add("Actual")
        Dim i As Integer = 0
        For Each b In BloquesDeInicio()
            Dim v = Function(k As String) If(b.ContainsKey(k), b(k), "")
            tabla.Rows.Add(i, v("NAME"), v("SERVER"), v("DBASE") & v("PATH4"), If(Val(v("PREF")) = 1, "*", ""))
            i += 1
        Next
        db1.DataSource = tabla
    End Sub

    Private Sub btnelegir_Click(sender As Object, e As EventArgs) Handles btnelegir.Click, db1.DoubleClick
        If db1.CurrentRow Is Nothing Then Exit Sub
        Dim elegido As Integer = CInt(db1.CurrentRow.Cells("Nro").Value)
        Dim bloques = BloquesDeInicio()
        For i As Integer = 0 To bloques.Count - 1
            bloques(i)("PREF") = If(i = elegido, "1", "0")
        Next
        GuardarBloquesDeInicio(bloques)
        Close()
        If LeerInicio() Then ReinicioEmpresa()
    End Sub

    Private Sub btnsalir_Click(sender As Object, e As EventArgs) Handles btnsalir.Click
        Close()
    End Sub
End Class
