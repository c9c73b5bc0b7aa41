' Fills the product grid with rows from the productos table that match one chosen criterion and
' reports how many were found. Linkdeacciones resets the status labels and action button, maps the
' criterion named in lblavise to a mode number from 1 to 10, and calls BuscalosTodos, passing the
' id from lbliddepart for modes 1–4 and the typed text otherwise. BuscalosTodos builds a WHERE
' clause from that mode plus the stock filter chosen in tlfiltro, then runs the query. It reloads
' dbchargue with every row checked and returns the grid's row count. The action button is enabled
' only when that count is above zero.
Partial Public Class accmore
    Inherits Form

    Friend Function Linkdeacciones(ByVal lacc As String) As Boolean
        ' The UI is reset before any check, so an empty criterion or a failed search leaves the
        ' form in its "waiting" state.
        tlcheck.Enabled = False
        lblacciones.Text = "¡Ninguna acción ha sido definida aun!"
        tlopccion.Enabled = False
        lblwhat.Text = "Esperando..."
        Dim encontradosid As Boolean = False
        ' An empty criterion returns False before any database work, even for the modes that
        ' ignore the text.
        If lacc = "" Then Return False
        If lblavise.Text = "Departamento" Then
            ' Modes 1–4 use the numeric id from lbliddepart rather than lacc; for example, "12"
            ' becomes Val 12 and ends up as pdepaid='12'.
            Dim encontradosest As Integer = BuscalosTodos(Val(lbliddepart.Text), 1)
            If encontradosest > 0 Then
                lblwhat.Text = "Encontrados " & encontradosest & " Productos con el criterio"
                encontradosid = True
            End If
        ElseIf lblavise.Text = "Sub-Departamento" Then
            Dim encontradosest As Integer = BuscalosTodos(Val(lbliddepart.Text), 2)
            If encontradosest > 0 Then
                lblwhat.Text = "Encontrados " & encontradosest & " Productos con el criterio"
                encontradosid = True
            End If
        ElseIf lblavise.Text = "Marcas" Then
            Dim encontradosest As Integer = BuscalosTodos(Val(lbliddepart.Text), 3)
            If encontradosest > 0 Then
                lblwhat.Text = "Encontrados " & encontradosest & " Productos con el criterio"
                encontradosid = True
            End If
        ElseIf lblavise.Text = "Proveedores" Then
            Dim encontradosest As Integer = BuscalosTodos(Val(lbliddepart.Text), 4)
            If encontradosest > 0 Then
                lblwhat.Text = "Encontrados " & encontradosest & " Productos con el criterio"
                encontradosid = True
            End If
        ElseIf lblavise.Text = "Que Contenga..." Then
            ' Modes 5–7 pass the raw text, which BuscalosTodos matches as a substring through the
            ' @bfind parameter.
            Dim encontradosest As Integer = BuscalosTodos(lacc, 5)
            If encontradosest > 0 Then
                lblwhat.Text = "Encontrados " & encontradosest & " Productos con el criterio"
                encontradosid = True
            End If
        ElseIf lblavise.Text = GarantiaCampo.ToString Then
            Dim encontradosest As Integer = BuscalosTodos(lacc, 6)
            If encontradosest > 0 Then
                lblwhat.Text = "Encontrados " & encontradosest & " Productos con el criterio"
                encontradosid = True
            End If
        ElseIf lblavise.Text = "Extras" Then
            Dim encontradosest As Integer = BuscalosTodos(lacc, 7)
            If encontradosest > 0 Then
                lblwhat.Text = "Encontrados " & encontradosest & " Productos con el criterio"
                encontradosid = True
            End If
        ElseIf lblavise.Text = "Agotados" Then
            Dim encontradosest As Integer = BuscalosTodos(lacc, 8)
            If encontradosest > 0 Then
                lblwhat.Text = "Encontrados " & encontradosest & " Productos con el criterio"
                encontradosid = True
            End If
        ElseIf lblavise.Text = "Con Existencia" Then
            Dim encontradosest As Integer = BuscalosTodos(lacc, 9)
            If encontradosest > 0 Then
                lblwhat.Text = "Encontrados " & encontradosest & " Productos con el criterio"
                encontradosid = True
            End If
        Else
            ' Any unrecognised lblavise text falls through to mode 10, which applies no criterion
            ' of its own.
            Dim encontradosest As Integer = BuscalosTodos("Todos", 10)
            If encontradosest > 0 Then
                lblwhat.Text = "Encontrados " & encontradosest & " Productos con el criterio"
                encontradosid = True
            End If
        End If
        ' The flag is set only when a branch found more than zero rows, so zero matches take the
        ' reset path.
        If encontradosid Then
            lblacciones.Text = "Preparando Listado por " & lblavise.Text & " con Criterio " & lacc & "..."
            tlopccion.Enabled = True
            Return True
        Else
            lblacciones.Text = "¡Ninguna acción ha sido definida aun!"
            tlopccion.Enabled = False
            lblwhat.Text = "Esperando..."
            Return False
        End If
    End Function
    Private Function BuscalosTodos(ByVal bfind As String, ByVal todos As Integer) As Integer
        Dim encontrados As Integer = 0
        Dim top As Boolean = ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal)
        ' When the connection fails, 0 is returned and the grid keeps its previous contents.
        If top = False Then Return 0
        Dim sstring As String = ""
        Dim ssnew As String = ""
        ' Total stock is pexiste plus the ten depot columns. "Agotados" compares that total with
        ' the product's own pagotado threshold, so pexiste 2, depots 0 and pagotado 3 gives 2 <=
        ' 3, and the product is included.
        If tlfiltro.Text = "Con Existencias" Then
            ssnew = " and pexiste+pdeposito1+pdeposito2+pdeposito3+pdeposito4+pdeposito5+pdeposito6+pdeposito7+pdeposito8+pdeposito9+pdeposito10 > 0"
        ElseIf tlfiltro.Text = "Agotados" Then
            ssnew = " and pexiste+pdeposito1+pdeposito2+pdeposito3+pdeposito4+pdeposito5+pdeposito6+pdeposito7+pdeposito8+pdeposito9+pdeposito10 <= pagotado"
        End If
        If todos = 1 Then
            sstring &= " where pdepaid='" & Val(bfind) & "'"
        ElseIf todos = 2 Then
            sstring &= " where plinid='" & Val(bfind) & "'"
        ElseIf todos = 3 Then
            sstring &= " where pmarid='" & Val(bfind) & "'"
        ElseIf todos = 4 Then
            sstring &= " where pproid='" & Val(bfind) & "'"
        ElseIf todos = 5 Then
            sstring &= " where pdescribe like @bfind"
        ElseIf todos = 6 Then
            sstring &= " where pgarantia like @bfind"
        ElseIf todos = 7 Then
            sstring &= " where pextras like @bfind"
        Else
            If sstring = "" And ssnew <> "" Then
                ssnew = Replace(ssnew, "and", "where")
            End If
        End If
        ' A new DataTable is used on each call, while the shared command object is reused.
        MyData = New DataTable
        MyCommand.Connection = CoN
        MyCommand.CommandText = "select pcode,pdescribe, pcosto, pventa1, pporc1, pventa2, pporc2, pventa3, pporc3, pventa4, pporc4, pventa5, pporc5, piva, pcostoreal, pgastos, pdesc1, pden, pempaque, pmoneydif,pmedida,pcomision,pdescuenta,pagotado,pcostosalen FROM productos" & sstring & ssnew & " order by pdescribe asc;"
        ' The parameter list is cleared so that repeated calls on the shared command don't collect
        ' duplicate @bfind entries.
        MyCommand.Parameters.Clear()
        ' The value is wrapped in % for a contains-match ("tor" becomes "%tor%"); it is added in
        ' every mode but only referenced by modes 5–7.
        MyCommand.Parameters.AddWithValue("@bfind", "%" & bfind & "%")
        Try
            MyAdapter.SelectCommand = MyCommand
            ' If Fill throws, the grid keeps its previous rows, the error is shown and 0 is returned.
            MyAdapter.Fill(MyData)
            dbchargue.Rows.Clear()
            ' The progress bar's maximum equals the fetched row count, and it advances by one per
            ' row added.
            pb1.Maximum = MyData.Rows.Count
            pb1.Value = 0
            For f As Integer = 0 To MyData.Rows.Count - 1
                ' The first cell is True, so each row starts checked. Prices and costs go through
                ' My_Formati with decTot, while percentages and other quantities go through
                ' Reemplazardecimales. The argument order must match the grid's column order.
                dbchargue.Rows.Add(True,
                MyData.Rows(f).Item("pcode").ToString, MyData.Rows(f).Item("pdescribe").ToString, DevMonedaSTR(Val(MyData.Rows(f).Item("pmoneydif").ToString)), DevTaxNameSTR(Val(MyData.Rows(f).Item("piva").ToString)), My_Formati(Reemplazardecimales(MyData.Rows(f).Item("pcostoreal").ToString), decTot, 1), Reemplazardecimales(MyData.Rows(f).Item("pgastos").ToString), Reemplazardecimales(MyData.Rows(f).Item("pdesc1").ToString),
                My_Formati(MyData.Rows(f).Item("pcosto").ToString, decTot, 1), My_Formati(MyData.Rows(f).Item("pventa1").ToString, decTot, 1), Reemplazardecimales(MyData.Rows(f).Item("pporc1").ToString), My_Formati(MyData.Rows(f).Item("pventa2").ToString, decTot, 1), Reemplazardecimales(MyData.Rows(f).Item("pporc2").ToString), My_Formati(MyData.Rows(f).Item("pventa3").ToString, decTot, 1), Reemplazardecimales(MyData.Rows(f).Item("pporc3").ToString), My_Formati(MyData.Rows(f).Item("pventa4").ToString, decTot, 1), Reemplazardecimales(MyData.Rows(f).Item("pporc4").ToString),
                My_Formati(MyData.Rows(f).Item("pventa5").ToString, decTot, 1), Reemplazardecimales(MyData.Rows(f).Item("pporc5").ToString), MyData.Rows(f).Item("pden").ToString, MyData.Rows(f).Item("pmedida").ToString, Reemplazardecimales(MyData.Rows(f).Item("pdescuenta").ToString), Reemplazardecimales(MyData.Rows(f).Item("pcomision").ToString), Reemplazardecimales(MyData.Rows(f).Item("pempaque").ToString), Reemplazardecimales(MyData.Rows(f).Item("pagotado").ToString), My_Formati(Reemplazardecimales(MyData.Rows(f).Item("pcostosalen").ToString), decTot, 1))
                pb1.Value += 1
            Next
            ' The select-all box is checked and enabled to agree with the all-checked rows just
            ' added.
            chktodos.CheckState = CheckState.Checked
            chktodos.Enabled = True
            Me.Refresh()
            CN_Close(CoN)
            pb1.Value = pb1.Maximum
            ' The result is the grid's row count, which equals the number of rows fetched.
            encontrados = dbchargue.RowCount
        Catch ex As Exception
            CN_Close(CoN)
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error de Busqueda")
            ' The Finally block still runs after this Return.
            Return 0
        Finally
            CN_Close(CoN)
        End Try
        Return encontrados
    End Function
End Class
