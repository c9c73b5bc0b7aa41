''' <summary>
''' Open debts with suppliers (deudasupplierlist). PrepararEntorno lists those of one supplier
''' (all when 0); ProcesarDoc adds one debt by id; Pagar settles the selected one.
''' </summary>
Partial Public Class PagoProveedores
    ''' <summary>
    ''' Saldo is worked out in the query as debt minus paid. Totalizar and btnpagar_Click read the
    ''' columns by the aliases Id, Documento and Saldo, so renaming an alias breaks them.
    ''' </summary>
    Private Const Consulta As String = "select t1.lyo as Id, t2.snombre as Proveedor, t1.ldocnumber as Documento, t1.lfecha as Fecha, t1.lfechavence as Vence, " &
        "t1.ltotaldeuda as Deuda, t1.ltotalpagado as Pagado, t1.ltotaldeuda-t1.ltotalpagado as Saldo from deudasupplierlist t1 join proveedores t2 ON t1.lidcliente = t2.sproid "
    ''' <summary>
    ''' Fecha holds the date given to PrepararEntorno. When it is empty, the payment falls back to
    ''' the cash-register date.
    ''' </summary>
    Private Fecha As String = ""

    Friend Sub PrepararEntorno(ByVal Ntipo As Integer, ByVal Nidprov As Integer, ByVal Nidcompra As Integer, ByVal Nmodo As Integer, ByVal Ncondicion As Integer, ByVal Nfecha As String)
        Fecha = Nfecha
        ' The "@p0=0" test makes the supplier filter match every row when Nidprov is 0. Only debts
        ' with a positive balance are listed, soonest due date first.
        LlenarListado(db1, Consulta & "where t1.ltotaldeuda>t1.ltotalpagado and (t1.lidcliente=@p0 or @p0=0) order by t1.lfechavence", Nidprov)
        Totalizar()
    End Sub

    Friend Function ProcesarDoc(ByVal Niddoc As Integer, ByVal Nmoneda As Integer) As Boolean
        Dim actual As DataTable = TryCast(db1.DataSource, DataTable)
        Dim nuevo As New DataGridView
        ' The row is loaded into a throwaway grid. A count of 0 means the id matched nothing, and
        ' the shown list stays untouched.
        If LlenarListado(nuevo, Consulta & "where t1.lyo=@p0", Niddoc) = 0 Then Return False
        If actual Is Nothing Then
            db1.DataSource = nuevo.DataSource
        Else
            ' When the grid already holds a table, the new rows are merged into it instead of
            ' replacing it.
            actual.Merge(CType(nuevo.DataSource, DataTable))
        End If
        Totalizar()
        Return True
    End Function

    Private Sub Totalizar()
        Dim saldo As Double = 0
        Dim t As DataTable = TryCast(db1.DataSource, DataTable)
        If t IsNot Nothing Then
            For Each r As DataRow In t.Select()
                ' Select() leaves out deleted rows, so a paid row stops counting at once. For
                ' example, balances of 100 and 40.5 give 140.5.
                saldo += CDbl(r("Saldo"))
            Next
        End If
        lbltotal.Text = "Saldo " & Mone.ToString & " " & My_Formati(saldo, decTot, 1)
    End Sub

    Private Sub PagoProveedores_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' All suppliers are loaded only when no caller filled the grid before the form opened.
        If db1.DataSource Is Nothing Then PrepararEntorno(0, 0, 0, 0, 0, Main.LblFecaja.Text)
    End Sub

    Private Sub btnpagar_Click(sender As Object, e As EventArgs) Handles btnpagar.Click
        If db1.CurrentRow Is Nothing Then Exit Sub
        Dim id As Integer = CInt(db1.CurrentRow.Cells("Id").Value)
        If MsgBox("¿Pagar el saldo del documento " & db1.CurrentRow.Cells("Documento").Value.ToString & "?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, Text) = MsgBoxResult.No Then Exit Sub
        ' The whole remaining balance is paid in a single call.
        If Not Inst_AbonarDevolverDeudaSupplierDocs(id, CDbl(db1.CurrentRow.Cells("Saldo").Value), If(Fecha = "", Main.LblFecaja.Text, Fecha), True) Then
            MsgBox("¡No se pudo registrar el pago!", MsgBoxStyle.Exclamation, Text) : Exit Sub
        End If
        ' The bound row is deleted locally instead of requerying, and the total is then
        ' recomputed.
        CType(db1.CurrentRow.DataBoundItem, DataRowView).Delete()
        Totalizar()
    End Sub
End Class
