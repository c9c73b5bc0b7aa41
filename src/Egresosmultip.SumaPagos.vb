' Builds the list of payments for an expense from the funds available at each origin.
' ListarNombreCajas fills the origin combo. LlenarOperadorEspecifico or LlenarSaldoAFavor then
' write label, amount and currency rows into the shared SgenerisValues array, and AddFondosInList
' copies the labels into the detail combo. Choosing a detail runs DeTerMinaDatos, which copies
' that row's amount and currency into the balance labels. The add button picks an InformarPago
' code, checks the balance and appends a grid row through AddList, and SumaPagos recomputes the
' totals after every grid change.
Imports System.Data.SqlClient
Partial Public Class Egresosmultip
    Inherits Form

    ''' <summary>
    ''' Loads the fondocaja row for one user into SgenerisValues, keeping only positive amounts.
    ''' Returns True when a row exists and False when the connection or the query fails.
    ''' </summary>
    Private Function LlenarOperadorEspecifico(ByVal nuser As String, ByVal ncual As Short) As Boolean
        ' A failed connection returns here, before CleanFondos runs, so the previous entries and
        ' labels stay as they were.
        If Not ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) Then Return False
        CleanFondos()
        Try
            ' The display name "Caja Unica" is stored as an empty nusuario, the reverse of the
            ' mapping in ListarNombreCajas.
            If nuser = "Caja Unica" Then nuser = ""
            MyData = New DataTable
            MyCommand.Connection = CoN
            MyCommand.Parameters.Clear()
            MyCommand.CommandText = "select * from fondocaja where nusuario=@nusuario;"
            MyCommand.Parameters.AddWithValue("@nusuario", nuser)
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            MyCommand.Parameters.Clear()
            CleanFondos()
            Dim resul As Boolean = False
            ' Only the first returned row is read.
            If MyData.Rows.Count > 0 Then
                ' cant is the next free row, and only positive amounts take one. For example, with
                ' nfondo1 = 0 and nfondo2 = 50, the Monex1 entry lands in row 0.
                Dim cant As Integer = 0
                Dim valor As Double = 0
                ' ncual = 1 reads the nfondo1..3 columns, and any other value reads the
                ' nfondomov1..3 columns. The card columns further down are read in both cases.
                If ncual = 1 Then
                    valor = Reemplazardecimales(MyData.Rows(0).Item("nfondo1").ToString)
                    If valor > 0 Then
                        SgenerisValues(cant, 0) = DevMedioPagoSTR(1) & " " & Mone.ToString
                        SgenerisValues(cant, 1) = valor
                        SgenerisValues(cant, 2) = Mone.ToString
                        cant = cant + 1
                    End If

                    valor = Reemplazardecimales(MyData.Rows(0).Item("nfondo2").ToString)
                    If valor > 0 Then
                        SgenerisValues(cant, 0) = DevMedioPagoSTR(1) & " " & Monex1.ToString
                        SgenerisValues(cant, 1) = valor
                        SgenerisValues(cant, 2) = Monex1.ToString
                        cant = cant + 1
                    End If
                    valor = Reemplazardecimales(MyData.Rows(0).Item("nfondo3").ToString)
                    If valor > 0 Then
                        SgenerisValues(cant, 0) = DevMedioPagoSTR(1) & " " & Monex2.ToString
                        SgenerisValues(cant, 1) = valor
                        SgenerisValues(cant, 2) = Monex2.ToString
                        cant = cant + 1
                    End If
                Else
                    valor = Reemplazardecimales(MyData.Rows(0).Item("nfondomov1").ToString)
                    If valor > 0 Then
                        SgenerisValues(cant, 0) = DevMedioPagoSTR(1) & " " & Mone.ToString
                        SgenerisValues(cant, 1) = valor
                        SgenerisValues(cant, 2) = Mone.ToString
                        cant = cant + 1
                    End If

                    valor = Reemplazardecimales(MyData.Rows(0).Item("nfondomov2").ToString)
                    If valor > 0 Then
                        SgenerisValues(cant, 0) = DevMedioPagoSTR(1) & " " & Monex1.ToString
                        SgenerisValues(cant, 1) = valor
                        SgenerisValues(cant, 2) = Monex1.ToString
                        cant = cant + 1
                    End If

                    valor = Reemplazardecimales(MyData.Rows(0).Item("nfondomov3").ToString)
                    If valor > 0 Then
                        SgenerisValues(cant, 0) = DevMedioPagoSTR(1) & " " & Monex2.ToString
                        SgenerisValues(cant, 1) = valor
                        SgenerisValues(cant, 2) = Monex2.ToString
                        cant = cant + 1
                    End If
                End If

                ' These three columns are labelled with DevMedioPagoSTR(2), one entry per
                ' currency.
                valor = Reemplazardecimales(MyData.Rows(0).Item("nfondocard1").ToString)
                If valor > 0 Then
                    SgenerisValues(cant, 0) = DevMedioPagoSTR(2) & " " & Mone.ToString
                    SgenerisValues(cant, 1) = valor
                    SgenerisValues(cant, 2) = Mone.ToString
                    cant = cant + 1
                End If
                valor = Reemplazardecimales(MyData.Rows(0).Item("nfondocard2").ToString)
                If valor > 0 Then
                    SgenerisValues(cant, 0) = DevMedioPagoSTR(2) & " " & Monex1.ToString
                    SgenerisValues(cant, 1) = valor
                    SgenerisValues(cant, 2) = Monex1.ToString
                    cant = cant + 1
                End If
                valor = Reemplazardecimales(MyData.Rows(0).Item("nfondocard3").ToString)
                If valor > 0 Then
                    SgenerisValues(cant, 0) = DevMedioPagoSTR(2) & " " & Monex2.ToString
                    SgenerisValues(cant, 1) = valor
                    SgenerisValues(cant, 2) = Monex2.ToString
                    cant = cant + 1
                End If


                ' These three columns are labelled with DevMedioPagoSTR(3), one entry per
                ' currency.
                valor = Reemplazardecimales(MyData.Rows(0).Item("nfondocardx1").ToString)
                If valor > 0 Then
                    SgenerisValues(cant, 0) = DevMedioPagoSTR(3) & " " & Mone.ToString
                    SgenerisValues(cant, 1) = valor
                    SgenerisValues(cant, 2) = Mone.ToString
                    cant = cant + 1
                End If
                valor = Reemplazardecimales(MyData.Rows(0).Item("nfondocardx2").ToString)
                If valor > 0 Then
                    SgenerisValues(cant, 0) = DevMedioPagoSTR(3) & " " & Monex1.ToString
                    SgenerisValues(cant, 1) = valor
                    SgenerisValues(cant, 2) = Monex1.ToString
                    cant = cant + 1
                End If

                valor = Reemplazardecimales(MyData.Rows(0).Item("nfondocardx3").ToString)
                If valor > 0 Then
                    SgenerisValues(cant, 0) = DevMedioPagoSTR(3) & " " & Monex2.ToString
                    SgenerisValues(cant, 2) = Monex2.ToString
                    SgenerisValues(cant, 1) = valor
                    cant = cant + 1
                End If
                ' Returns True whenever the row exists, even if every amount is zero and no entry
                ' was added.
                resul = True
            End If
            CN_Close(CoN)
            ' Also runs when no row was found, which leaves the detail combo empty and disabled.
            AddFondosInList()
            Return resul
        Catch ex As Exception
            ' On any error the entries, the labels and the detail combo are all cleared before
            ' returning False.
            CN_Close(CoN)
            CleanFondos()
            cmbdetallelist.Items.Clear()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds entries from the three lblafavor labels, one per currency. CDbl throws if a label
    ''' holds non-numeric text, and the function otherwise always returns True.
    ''' </summary>
    Private Function LlenarSaldoAFavor() As Boolean
        CleanFondos()
        Dim cant As Integer = 0
        If CDbl(lblafavorA.Text) > 0 Then
            SgenerisValues(cant, 0) = DevMedioPagoSTR(7) & " " & Mone.ToString
            SgenerisValues(cant, 1) = CDbl(lblafavorA.Text)
            SgenerisValues(cant, 2) = Mone.ToString
            cant = cant + 1
        End If
        If CDbl(lblafavorB.Text) > 0 Then
            SgenerisValues(cant, 0) = DevMedioPagoSTR(7) & " " & Monex1.ToString
            SgenerisValues(cant, 1) = CDbl(lblafavorB.Text)
            SgenerisValues(cant, 2) = Monex1.ToString
            cant = cant + 1
        End If
        If CDbl(lblafavorC.Text) > 0 Then
            SgenerisValues(cant, 0) = DevMedioPagoSTR(7) & " " & Monex2.ToString
            SgenerisValues(cant, 1) = CDbl(lblafavorC.Text)
            SgenerisValues(cant, 2) = Monex2.ToString
            cant = cant + 1
        End If

            AddFondosInList()
        Return True
    End Function

    ''' <summary>
    ''' Blanks the label and amount of every row, so AddFondosInList and DeTerMinaDatos treat every
    ''' row as empty. It also zeroes the balance labels and disables the add button until a detail
    ''' is chosen.
    ''' </summary>
    Sub CleanFondos()
        Dim fila As Integer
        For fila = 0 To UBound(SgenerisValues, 1)
            SgenerisValues(fila, 0) = ""
            SgenerisValues(fila, 1) = ""
        Next
        lblsaldoMain.Text = 0
        lblsaldoenbs.Text = 0
        lblmontoaplicado.Text = 0
        ' Reformats the labels that were just zeroed, so they show the decTot format.
        Alidarcositas()
        btnadd.Enabled = False
    End Sub
    ''' <summary>
    ''' Copies each non-blank label into the detail combo in row order. The combo is enabled and the
    ''' picture switches to the cash image only when at least one entry exists.
    ''' </summary>
    Public Sub AddFondosInList()
        cmbdetallelist.Items.Clear()
        cmbdetallelist.Enabled = False
        PictureBox2.Image = My.Resources._error
        Dim fila As Integer
        For fila = 0 To UBound(SgenerisValues, 1)
            If SgenerisValues(fila, 0) <> "" Then cmbdetallelist.Items.Add(SgenerisValues(fila, 0))
        Next
        If cmbdetallelist.Items.Count > 0 Then
            cmbdetallelist.Enabled = True
            PictureBox2.Image = My.Resources.cash
        End If
    End Sub

    ''' <summary>
    ''' Appends cash box names to the origin combo without clearing it first. An empty argument
    ''' lists every row, otherwise only the matching user is listed, and query errors are swallowed
    ''' after closing the connection.
    ''' </summary>
    Public Sub ListarNombreCajas(ByVal ncajal As String)
        If Not ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) Then Exit Sub
        MyData = New DataTable
        MyCommand.Connection = CoN
        MyCommand.Parameters.Clear()
        Dim addon As String = ""
        If ncajal <> "" Then
            If ncajal = "Caja Unica" Then ncajal = ""
            addon = " where nusuario=@nusuario"
            MyCommand.Parameters.AddWithValue("@nusuario", ncajal)
        End If
        ' Only the fixed where clause is concatenated into the text, while the user name goes in
        ' as a parameter.
        MyCommand.CommandText = "select nusuario from fondocaja" & addon & " Order By nusuario asc;"
        Try
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            MyCommand.Parameters.Clear()
            If MyData.Rows.Count > 0 Then
                Dim fila As Integer
                For fila = 0 To MyData.Rows.Count - 1
                    Dim nusuario As String = MyData.Rows(fila).Item("nusuario").ToString
                    ' An empty nusuario is shown as "Caja Unica", which LlenarOperadorEspecifico
                    ' maps back to empty.
                    If nusuario = "" Then nusuario = "Caja Unica"
                    cmborigenaldo.Items.Add(nusuario)
                Next
            End If
            CN_Close(CoN)
        Catch ex As Exception
            CN_Close(CoN)
        End Try
    End Sub

    ''' <summary>
    ''' Treats lblmontoaplicado as the amount in Mone and moves it into lblsaldoenbs. When the
    ''' current currency is Monex1 or Monex2, the applied label shows lblotr1 or lblotr2 instead.
    ''' Example: applied 100, currency Monex1, lblotr1 2.5 gives an applied display of 2.5 and
    ''' lblsaldoenbs 100. The implicit text-to-Double conversions throw on non-numeric text.
    ''' </summary>
    Sub Alidarcositas()
        Dim valor1 As Double = lblmontoaplicado.Text
        Dim valor3 As Double = lblsaldoMain.Text

        Dim valor2 As Double = valor1
        If lblmonedaenCurso.Text <> Mone.ToString Then
            If lblmonedaenCurso.Text = Monex1.ToString Then
                valor2 = lblotr1.Text
            End If
            If lblmonedaenCurso.Text = Monex2.ToString Then
                valor2 = lblotr2.Text
            End If
        End If
        lblmontoaplicado.Text = My_Formati(valor2, decTot, 1)
        lblsaldoenbs.Text = My_Formati(valor1, decTot, 1)
    End Sub
    Private Sub cmbdetallelist_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbdetallelist.SelectedIndexChanged
        ' Ignores selection changes the user did not make, such as those caused by AddFondosInList
        ' refilling the combo.
        If cmbdetallelist.Focused = False Then Exit Sub
        DeTerMinaDatos(cmbdetallelist.Text)
    End Sub
    ''' <summary>
    ''' Finds the first SgenerisValues row whose label equals alst, so with duplicate labels the
    ''' first one wins. If no row matches, the balance labels stay as they were, but Alidarcositas
    ''' still runs.
    ''' </summary>
    Sub DeTerMinaDatos(ByVal alst As String)
        If alst = "" Then Exit Sub
        Dim monto As Double = 0
        Dim mon As String = ""
        Dim maxfil As Integer = UBound(SgenerisValues, 1)
        Dim fila As Integer = 0
        Dim calcat As Boolean = False
        Do Until calcat Or fila > maxfil
            If SgenerisValues(fila, 0) = alst Then
                monto = SgenerisValues(fila, 1)
                mon = SgenerisValues(fila, 2)
                calcat = True
            End If
            fila = fila + 1
        Loop

        If calcat Then
                    ' A zero or negative amount still enables the add button for the origins "No
                    ' Determinado" and "Retenciones". For every other origin the balance is reset
                    ' to zero in Mone.
                    If monto > 0 Or cmborigenaldo.Text = "No Determinado" Or cmborigenaldo.Text = "Retenciones" Then
                        btnadd.Enabled = True
                        lblsaldoMain.Text = My_Formati(monto, decTot, 1)
                        lblmonedaenCurso.Text = mon
                    Else
                        lblsaldoMain.Text = My_Formati(0, decTot, 1)
                        btnadd.Enabled = False
                        lblmonedaenCurso.Text = Mone.ToString
                    End If
        End If
        Alidarcositas()
    End Sub
    ''' <summary>
    ''' Totals the numeric cells of column 5, which AddList fills from lblsaldoenbs, and counts
    ''' them. UbicacioneX becomes the shared column 0 origin when every row has the same one.
    ''' Example: origins A, A, B give a count of 2 against 3 rows, so it becomes "Varios Origenes".
    ''' </summary>
    Sub SumaPagos()
        Dim totalaplicados As Double
        Dim contador As Integer = 0
        Button1.Enabled = False
        Button3.Enabled = False
        lblpgo.BackColor = Color.Gray
        UbicacioneX = ""
        Dim i As Integer
        Dim contadororigen1 As Integer = 0
        For i = 0 To db1.RowCount - 1
            If IsNumeric(db1(5, i).Value) Then
                totalaplicados = totalaplicados + db1(5, i).Value
                contador = contador + 1
            End If
            If i = 0 Then
                UbicacioneX = db1(0, 0).Value
            End If
            If UbicacioneX = db1(0, i).Value Then
                contadororigen1 = contadororigen1 + 1
            End If
        Next
        ' After the loop, i equals RowCount. With no rows both values are 0, so UbicacioneX stays
        ' empty.
        If contadororigen1 <> i Then UbicacioneX = "Varios Origenes"
        lblpagado.Text = My_Formati(totalaplicados, decTot, 1)

        ' The remaining amount is shown only when lblfinal is positive. Example: final 500 and
        ' paid 320 show 180.
        If CDbl(lblfinal.Text) > 0 Then
            lblfalta.Text = My_Formati(CDbl(lblfinal.Text) - totalaplicados, decTot, 1)
            lblfalta.Visible = True
        Else
            lblfalta.Visible = False
            Label15.Text = "" 'diferencias
            Label9.Text = ""
        End If

        If totalaplicados >= lblfinal.Text Then
        End If
        If db1.Rows.Count > 0 Then
            Button3.Enabled = True
        End If

        ' No numeric amounts shows DevMedioPagoSTR(20) on a red label; otherwise it shows
        ' DevMedioPagoSTR(10). The Tag holds the matching code from DevMedioPagpINT.
        If contador = 0 Then
            lblpgo.Text = DevMedioPagoSTR(20)
            lblpgo.BackColor = Color.Red
        Else
            lblpgo.Text = DevMedioPagoSTR(10)
        End If
        lblpgo.Tag = DevMedioPagpINT(lblpgo.Text)
        InformaCambioOtrasMonedas()
    End Sub

    ''' <summary>
    ''' Always shows Mone as the currency. When PvpEnOtraMOneda is set, it adds the final and paid
    ''' totals converted with MaintasaA and prefixed with Monex1.
    ''' </summary>
    Private Sub InformaCambioOtrasMonedas()
        lblmonx.Text = Mone.ToString
        Label1.Text = Mone.ToString
        Label4.Text = ""
        Label10.Text = ""
        If PvpEnOtraMOneda Then
            Label4.Text = Monex1.ToString & " " & My_Formati(PriceInDifMoneyDownS(CDbl(lblfinal.Text), MaintasaA), decTot, 1)
            Label10.Text = Monex1.ToString & " " & My_Formati(PriceInDifMoneyDownS(CDbl(lblpagado.Text), MaintasaA), decTot, 1)
        End If
    End Sub
    ''' <summary>
    ''' Validates the selections, picks an InformarPago code from the origin and the detail, and
    ''' adds a grid row only when a non-zero amount results and the balance check passes.
    ''' </summary>
    Private Sub btnothers_Click(sender As Object, e As EventArgs) Handles btnadd.Click
        If cmborigenaldo.Text = "" Then
            MsgBox("¡No ha definido los origenes de Saldo!", MsgBoxStyle.Exclamation, "Datos incompletos")
            Exit Sub
        End If
        If cmbdetallelist.Text = "" Then
            MsgBox("¡No ha definido los Detalles vinculados a origenes!", MsgBoxStyle.Exclamation, "Datos incompletos")
            Exit Sub
        End If
        ' lblfalta is visible only when lblfinal is positive. In that case, nothing more can be
        ' added once the remaining amount is zero or below.
        If lblfalta.Visible = True Then
            If CDbl(lblfalta.Text) <= 0 Then
                MsgBox("¡Ya superó el total adeudado!", MsgBoxStyle.Exclamation, "Pago Completado")
                Exit Sub
            End If
        End If

        ' Resets the working fields that InformarPago fills in, so values from the previous
        ' payment cannot leak into this one.
        lblmontoaplicado.Text = 0
        lbldet_todos.Text = ""
        lblmontoaplicado.Tag = ""
        lblotr0.Text = 0
        lblotr1.Text = 0
        lblotr2.Text = 0
        lblmontoaplicado.Text = 0
        Alidarcositas()
        ' For this origin the code follows the current currency: 1 for Monex1, 2 for Monex2, and 0
        ' for anything else.
        If cmborigenaldo.Text = "No Determinado" Then
            If lblmonedaenCurso.Text = Monex1.ToString Then
                InformarPago(1)
            ElseIf lblmonedaenCurso.Text = Monex2.ToString Then
                InformarPago(2)
            Else
                InformarPago(0)
            End If

        ElseIf cmborigenaldo.Text = "Retenciones" Then
            InformarPago(0)

        ElseIf cmborigenaldo.Text = "Valores Acumulados" Then
            ' Here the detail label decides the code. Every currency of DevMedioPagoSTR(2) maps to
            ' 3, and every currency of DevMedioPagoSTR(3) maps to 4.
            If cmbdetallelist.Text = DevMedioPagoSTR(1) & " " & Mone.ToString Then
                InformarPago(0)
            ElseIf cmbdetallelist.Text = DevMedioPagoSTR(1) & " " & Monex1.ToString Then
                InformarPago(1)
            ElseIf cmbdetallelist.Text = DevMedioPagoSTR(1) & " " & Monex2.ToString Then
                InformarPago(2)
            ElseIf cmbdetallelist.Text = DevMedioPagoSTR(6) & " " & Mone.ToString Then
                InformarPago(7)

            ElseIf cmbdetallelist.Text = DevMedioPagoSTR(2) & " " & Mone.ToString Then
                InformarPago(3)
            ElseIf cmbdetallelist.Text = DevMedioPagoSTR(2) & " " & Monex1.ToString Then
                InformarPago(3)
            ElseIf cmbdetallelist.Text = DevMedioPagoSTR(2) & " " & Monex2.ToString Then
                InformarPago(3)

            ElseIf cmbdetallelist.Text = DevMedioPagoSTR(3) & " " & Mone.ToString Then
                InformarPago(4)
            ElseIf cmbdetallelist.Text = DevMedioPagoSTR(3) & " " & Monex1.ToString Then
                InformarPago(4)
            ElseIf cmbdetallelist.Text = DevMedioPagoSTR(3) & " " & Monex2.ToString Then
                InformarPago(4)
            End If


        ElseIf cmborigenaldo.Text = "Caja Chica" Then
            If lblmonedaenCurso.Text = Monex1.ToString Then
                InformarPago(1)
            ElseIf lblmonedaenCurso.Text = Monex2.ToString Then
                InformarPago(2)
            Else
                InformarPago(0)
            End If
        ElseIf cmborigenaldo.Text = "Bancos" Then
            If cmbdetallelist.Text = DevMedioPagoSTR(4) & " " & Mone.ToString Then
                InformarPago(8)
            Else
                InformarPago(9)
            End If
        ElseIf cmborigenaldo.Text = DevMedioPagoSTR(9) Then
            InformarPago(10)

        ElseIf cmborigenaldo.Text = "Saldo a Favor" Then
            If lblmonedaenCurso.Text = Monex1.ToString Then
                InformarPago(12)
            ElseIf lblmonedaenCurso.Text = Monex2.ToString Then
                InformarPago(13)
            Else
                InformarPago(6)
            End If

        Else

            ' Any other origin, such as the cash box names from ListarNombreCajas, uses the same
            ' detail-to-code mapping as "Valores Acumulados". A detail that matches none of them
            ' calls nothing, so the amount stays zero.
            If cmbdetallelist.Text = DevMedioPagoSTR(1) & " " & Mone.ToString Then
                InformarPago(0)
            ElseIf cmbdetallelist.Text = DevMedioPagoSTR(1) & " " & Monex1.ToString Then
                InformarPago(1)
            ElseIf cmbdetallelist.Text = DevMedioPagoSTR(1) & " " & Monex2.ToString Then
                InformarPago(2)
            ElseIf cmbdetallelist.Text = DevMedioPagoSTR(6) & " " & Mone.ToString Then
                InformarPago(7)

            ElseIf cmbdetallelist.Text = DevMedioPagoSTR(2) & " " & Mone.ToString Then
                InformarPago(3)
            ElseIf cmbdetallelist.Text = DevMedioPagoSTR(2) & " " & Monex1.ToString Then
                InformarPago(3)
            ElseIf cmbdetallelist.Text = DevMedioPagoSTR(2) & " " & Monex2.ToString Then
                InformarPago(3)

            ElseIf cmbdetallelist.Text = DevMedioPagoSTR(3) & " " & Mone.ToString Then
                InformarPago(4)
            ElseIf cmbdetallelist.Text = DevMedioPagoSTR(3) & " " & Monex1.ToString Then
                InformarPago(4)
            ElseIf cmbdetallelist.Text = DevMedioPagoSTR(3) & " " & Monex2.ToString Then
                InformarPago(4)
            End If
        End If
        Alidarcositas()
        ' A zero amount after InformarPago stops here, before the balance check and before any row
        ' is added.
        If CDbl(lblmontoaplicado.Text) = 0 Then Exit Sub
        If IsInsuficienteSaldo(cmborigenaldo.Text, cmbdetallelist.Text, lblmontoaplicado.Text) Then
            MsgBox("¡El monto a pagar del origen " & UbicacioneX & ", es superior al saldo total!",
                         MsgBoxStyle.Exclamation, "Monto supera total de saldo de Origen")
            Exit Sub
        End If
        AddList()
    End Sub

    ''' <summary>
    ''' Non-numeric lblotr values become 0 so the CDbl calls cannot throw. Column 4 gets the
    ''' displayed applied amount and column 5 gets the Mone amount, which is the column SumaPagos
    ''' totals.
    ''' </summary>
    Private Sub AddList()
        If Not IsNumeric(lblotr0.Text) Then lblotr0.Text = 0
        If Not IsNumeric(lblotr1.Text) Then lblotr1.Text = 0
        If Not IsNumeric(lblotr2.Text) Then lblotr2.Text = 0
        db1.Rows.Add(cmborigenaldo.Text, cmbdetallelist.Text, "0", lblmonedaenCurso.Text, lblmontoaplicado.Text, lblsaldoenbs.Text, lblmontoaplicado.Tag, "", lbldet_todos.Text, CDbl(lblotr0.Text), CDbl(lblotr1.Text), CDbl(lblotr2.Text))

        ' Totals are recomputed before the working fields are cleared, and then Cargardenuevo
        ' runs.
        SumaPagos()
        lblmontoaplicado.Text = 0 'limpiamos los datos 
        lbldet_todos.Text = ""
        lblmontoaplicado.Tag = ""
        lblotr0.Text = 0
        lblotr1.Text = 0
        lblotr2.Text = 0
        Cargardenuevo()
        cmborigenaldo.Focus()
    End Sub
    ''' <summary>
    ''' Clears every row, then recomputes the totals, which disables this button again.
    ''' </summary>
    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Button3.Enabled = False
        db1.Rows.Clear()
        SumaPagos()
        Cargardenuevo()
    End Sub

    ''' <summary>
    ''' Removes the row recorded in Slrow, and when it is the only row it also clears the grid and
    ''' reloads. SumaPagos does not re-enable this button, so a row must be clicked again before the
    ''' next removal.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Button1.Enabled = False
        If db1.Rows.Count = 1 Then
            db1.Rows.Clear()
            Cargardenuevo()
        Else
            db1.Rows.RemoveAt(Slrow)
        End If
        SumaPagos()
    End Sub

    ''' <summary>
    ''' Keeps Slrow in step with keyboard navigation and re-enables the remove button.
    ''' </summary>
    Private Sub db1_KeyUp(sender As Object, e As KeyEventArgs) Handles db1.KeyUp
        If db1.Rows.Count = 0 Then Exit Sub
        Slrow = db1.CurrentRow.Index
        Button1.Enabled = True
    End Sub

    ''' <summary>
    ''' Records the clicked row for Button1 and re-enables the remove button.
    ''' </summary>
    Private Sub db1_Click(sender As Object, e As EventArgs) Handles db1.Click
        If db1.Rows.Count = 0 Then Exit Sub
        Slrow = db1.CurrentRow.Index
        Button1.Enabled = True
    End Sub
    ''' <summary>
    ''' Closes the form and then disposes it.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
        Me.Dispose()
    End Sub
End Class
