''' <summary>
''' Sales and purchase books of a period: cmbmodo picks the book, cmbmoving the period
''' (PreparoCriterio sets the dates) and Mostrardato lists the documents with their totals.
''' </summary>
Partial Public Class Libros
    Private Sub Libros_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If cmbmodo.Items.Count = 0 Then cmbmodo.Items.AddRange(New Object() {"Libro de Ventas", "Libro de Compras"})
        If cmbmoving.Items.Count = 0 Then cmbmoving.Items.AddRange(New Object() {"HOY", "MES", "AÑO", "RANGO"})
        If cmbmodo.Text = "" Then cmbmodo.SelectedIndex = 0
        If cmbmoving.Text = "" Then cmbmoving.Text = "MES"
        elblp1.Text = "Documentos" : elblp2.Text = "Total" : elblp3.Text = "Exento" : elblp4.Text = "Base" : elblp5.Text = "Impuesto"
        ' The period the caller set before the list had its items.
        PreparoCriterio(cmbmoving.Text)
    End Sub

    Friend Sub PreparoCriterio(ByVal Nmoving As String)
        Dim hoy As Date = If(IsDate(Main.LblFecaja.Text), CDate(Main.LblFecaja.Text), Today)
        Select Case UCase(Nmoving)
            Case "HOY"
                date1.Value = hoy : date2.Value = hoy
            Case "MES"
                ' The month of date1, which callers set before asking for a month's book.
                date1.Value = New Date(date1.Value.Year, date1.Value.Month, 1) : date2.Value = date1.Value.AddMonths(1).AddDays(-1)
            Case "AÑO"
                date1.Value = New Date(hoy.Year, 1, 1) : date2.Value = New Date(hoy.Year, 12, 31)
        End Select
    End Sub

    Friend Sub Mostrardato(ByVal Nmoving As String)
        Dim filas As Integer
        If cmbmodo.Text = "Libro de Compras" Then
            filas = LlenarListado(db1, "select lbfecha as Fecha, lbrif as RIF, lbnombre as Proveedor, lbnfac as Factura, lbctrl as Control, lbtotal as Total, lbexento as Exento, " &
                                  "lbbase1+lbbase2+lbbase3+lbbase4 as Base, lbiva1+lbiva2+lbiva3+lbiva4 as Impuesto from lbcompras where lbfecha between @p0 and @p1 order by lbfecha", date1.Value.Date, date2.Value.Date)
        Else
            ' The fiscal documents alone, a credit note's amounts negative, as EjecutarOrdenes sums them.
            filas = LlenarListado(db1, "select fdate as Fecha, ftipo as Tipo, fnumero as Numero, fclienterif as RIF, fclienten as Cliente, " & String.Format(ConSigno, "ftotal") & " as Total, " & String.Format(ConSigno, "fexento") & " as Exento, " &
                                  String.Format(ConSigno, "fbase1+fbase2+fbase3+fbase4") & " as Base, " & String.Format(ConSigno, "ftotal-fexento-fbase1-fbase2-fbase3-fbase4") & " as Impuesto from ventas where fdate between @p0 and @p1 and ftipo in ('FCT','NDB','NCD') order by fdate", date1.Value.Date, date2.Value.Date)
        End If
        Dim t As DataTable = CType(db1.DataSource, DataTable)
        lbldondeE.Text = cmbmodo.Text & " " & Nmoving & " " & date1.Value.ToString("dd/MM/yyyy") & " - " & date2.Value.ToString("dd/MM/yyyy")
        lblp1.Text = filas
        lblp2.Text = My_Formati(Suma(t, "Total"), decTot, 1)
        lblp3.Text = My_Formati(Suma(t, "Exento"), decTot, 1)
        lblp4.Text = My_Formati(Suma(t, "Base"), decTot, 1)
        lblp5.Text = My_Formati(Suma(t, "Impuesto"), decTot, 1)
    End Sub

    Private Function Suma(ByVal t As DataTable, ByVal col As String) As Double
        Dim total As Double = 0
        If t Is Nothing OrElse Not t.Columns.Contains(col) Then Return 0
        For Each r As DataRow In t.Rows
            If Not IsDBNull(r(col)) Then total += CDbl(r(col))
        Next
        Return total
    End Function

    Private Sub cmbmoving_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbmoving.SelectedIndexChanged
        PreparoCriterio(cmbmoving.Text)
    End Sub

    Private Sub btnmostrar_Click(sender As Object, e As EventArgs) Handles btnmostrar.Click
        If date1.Value.Date > date2.Value.Date Then
            MsgBox("¡La fecha inicial es posterior a la final!", MsgBoxStyle.Exclamation, Text)
            Exit Sub
        End If
        Mostrardato(cmbmoving.Text)
    End Sub
End Class
