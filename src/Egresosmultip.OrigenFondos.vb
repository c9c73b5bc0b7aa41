' Lets the user choose where the money for a multi-line outflow comes from, and lists that
' origin's available balances by currency. On load, the grid columns are built. Then the operation
' type in LBLTIPO.Tag switches off some shared origin flags, and Cargardenuevo fills the origin
' combo from the flags still on. Choosing an origin calls one of the Llenar functions, which write
' label, amount and currency rows into SgenerisValues and hand them to AddFondosInList. For type
' 19, SuperAccOne makes the selection by itself from Pago Movil balances and locks the station if
' they cannot cover the total.
Partial Public Class Egresosmultip
    Inherits System.Windows.Forms.Form

    Private Sub Egresosmultip_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Columns are keyed "0" to "11" and later read by index, so adding or reordering one
        ' shifts every index used below.
        db1.Columns.Clear()
        db1.Columns.Add("0", "Origen")
        db1.Columns.Add("1", "Descripción")
        db1.Columns.Add("2", "ID")
        db1.Columns.Add("3", "Moneda")
        db1.Columns.Add("4", "Monto Valor")
        ' Headings 5, 9, 10 and 11 take their currency names from Mone, Monex1 and Monex2 at load
        ' time.
        db1.Columns.Add("5", "Monto en " & Mone.ToString)
        db1.Columns.Add("6", "Detalles")
        db1.Columns.Add("7", "Convent")
        db1.Columns.Add("8", "Detalles Priv")
        db1.Columns.Add("9", "IN " & Mone.ToString)
        db1.Columns.Add("10", "IN " & Monex1.ToString)
        db1.Columns.Add("11", "IN " & Monex2.ToString)


        db1.Columns(0).Width = 140
        db1.Columns(1).Width = 160
        db1.Columns(3).Width = 60
        ' Column 2 and columns 8 to 11 stay hidden but remain part of each row.
        db1.Columns(2).Visible = False
        db1.Columns(8).Visible = False
        db1.Columns(9).Visible = False
        db1.Columns(10).Visible = False
        db1.Columns(11).Visible = False


        db1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        db1.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        db1.Rows.Clear()
        Label15.Text = Mone.ToString
        ' Exchange rate for the Monex1 currency, taken once when the form opens.
        MaintasaA = DevMonedaValorcambioDeCobroDBL(Monex1.ToString)
        ' Superlock is reset here and only case 19 sets it back to True, so only that type
        ' triggers the automatic flow below.
        Superlock = False

        ' Each case only switches flags off; any flag not named keeps whatever value it already
        ' had, and a type not listed keeps them all. For example, type 18 turns off only
        ' Sivaloresacumulados and Siretenciones.
        Select Case Val(LBLTIPO.Tag)


            Case 10 '"SalidaDine"
                Sicajanormal = False
                Siretenciones = False
                Sibancos = False
                SiPagoMovil = False
            Case 11 '"Caja Chica"
                Sicajachica = False
                Sivaloresacumulados = False
                Siretenciones = False
                Sibancos = False
                SiPagoMovil = False
                Sinodeterminado = False
                ' EspecificCaja is later passed to ListarNombreCajas when Sicajanormal is still
                ' on, so types 11 and 12 take it from Label3 while type 13 takes it from txtndoc.
                EspecificCaja = Label3.Text
                ' Quemuestro is passed to LlenarOperadorEspecifico when the user picks a caja
                ' name.
                Quemuestro = 1

            Case 12 '"Pago Suplidor"
                Sicajachica = False
                Sivaloresacumulados = False
                Siretenciones = False
                Sibancos = False
                SiPagoMovil = False
                Sinodeterminado = False

                EspecificCaja = Label3.Text
            Case 13 '"Pago Acreedor (Cxp)"
                Sicajachica = False
                Sivaloresacumulados = False
                Siretenciones = False
                Sibancos = False
                SiPagoMovil = False
                Sinodeterminado = False
                EspecificCaja = txtndoc.Text
            Case 14 '"Pago Asalariado"
                Sicajachica = False
                Sicajanormal = False
                Siretenciones = False
                Sibancos = False
                SiPagoMovil = False
                Sinodeterminado = False

            Case 15 '"Retenciones"
                Sicajachica = False
                Sicajanormal = False
                Siretenciones = False
                Sibancos = False
                SiPagoMovil = False
                Sinodeterminado = False


            Case 16 '"Aumento de Fondo"
                Sicajanormal = False
                Sivaloresacumulados = False
                Siretenciones = False
                Sibancos = False
                SiPagoMovil = False
                Sinodeterminado = False


            Case 17 '"(Sangria) Extraccion  a Fondo"
                Sicajanormal = False
                Sivaloresacumulados = False
                Siretenciones = False
                Sibancos = False
                SiPagoMovil = False
                Sinodeterminado = False


            Case 18 '"Cobro de Condo Pagado"
                Sivaloresacumulados = False
                Siretenciones = False
            Case 19 '"Devolucion de Cambio o Vuelto"
                Sicajanormal = False
                Sivaloresacumulados = False
                Siretenciones = False
                Sibancos = False
                Sinodeterminado = False
                Superlock = True
        End Select

        ' Must run before SuperAccOne, because it rebuilds the origin list and empties the detail
        ' list that SuperAccOne then fills.
        Cargardenuevo()
        If Superlock Then SuperAccOne(Val(LBLTIPO.Tag))

    End Sub


    ''' <summary>
    ''' Runs after Cargardenuevo, and only when Superlock is set. Only nu1 = 19 does anything.
    ''' </summary>
    Sub SuperAccOne(ByVal nu1 As Short)
        If nu1 = 19 Then
            '"Devolucion de Cambio o Vuelto"
            lblexplico.Text = "Afecta los saldos bancarios"
            ' Setting Text does not load balances, because the SelectedIndexChanged handler
            ' ignores changes made while the combo lacks focus; LlenarPagoMovil is therefore
            ' called directly.
            cmborigenaldo.Text = "Pago Movil"
            Dim Resp As Boolean = LlenarPagoMovil()
            ' LOOK starts False and turns True only when a first Pago Movil entry exists and
            ' adding it makes the paid total equal the final total.
            Dim LOOK As Boolean
            If Resp = True Then

                If cmbdetallelist.Items.Count > 0 Then
                    cmbdetallelist.Text = cmbdetallelist.Items(0)
                    ' Selects the first listed currency balance, then presses the add button in
                    ' code as the user would.
                    DeTerMinaDatos(cmbdetallelist.Text)
                    btnadd.PerformClick()
                    ' The exact equality of the two labels decides success. For example, a final
                    ' amount of 50 covered by 50 succeeds, but a balance of only 30 leaves LOOK
                    ' False.
                    If CDbl(lblpagado.Text) = CDbl(lblfinal.Text) Then
                        LOOK = True
                        BtnOK.PerformClick()
                    End If
                End If
            End If

            ' Reached when the connection or query fails, no Pago Movil balance is positive, or
            ' the balance does not cover the total.
            If LOOK = False Then
                MsgBox("No hay saldos disponible en bancos para Pago Movil", vbExclamation, "Sin saldos disponibles")
                HrespA = False
                ' The loop shows the lock message and calls Seguro over and over, and leaves only
                ' when HrespA becomes True; nothing in this file sets it back.
                While HrespA = False
                    MsgBox("¡Equipo Bloqueado - Esperando acciones del Supervisor!", vbExclamation, "Bloqueo de seguridad - Contacte al supervisor")
                    Seguro(111, "Bloqueo por devolución de cambio o vuelto en Pago Movil")
                End While
                ' Marks the failure on the VueltoCambio form before this form closes, so that form
                ' can see why no payment was made.
                VueltoCambio.Panel4.Tag = "FallaSaldo"
                Me.Close()
                Me.Dispose()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the origin combo from the current flags, in a fixed order, then resets the detail
    ''' list, add button, status image and totals.
    ''' </summary>
    Sub Cargardenuevo()
        cmborigenaldo.Items.Clear()

        If Sibancos = True Then
            cmborigenaldo.Items.Add("Bancos")
        End If

        If Sicajachica = True Then
            cmborigenaldo.Items.Add("Caja Chica")
        End If

        If Sinodeterminado = True Then
            cmborigenaldo.Items.Add("No Determinado")
        End If

        If Siretenciones = True Then
            cmborigenaldo.Items.Add("Retenciones")
        End If

        If SiPagoMovil = True Then
            cmborigenaldo.Items.Add("Pago Movil")
        End If

        ' The label text is compared with zero as a number, so "Saldo a Favor" appears only when
        ' it holds a positive value.
        If lblafavorA.Text > 0 Then cmborigenaldo.Items.Add("Saldo a Favor")

        If Sivaloresacumulados = True Then
            cmborigenaldo.Items.Add("Valores Acumulados")
        End If

        ' Adds the operator caja names; the selection handler routes any entry not matched by a
        ' fixed origin name to LlenarOperadorEspecifico.
        If Sicajanormal Then ListarNombreCajas(EspecificCaja)

        ' The add button stays disabled until a detail is chosen, since the detail list is emptied
        ' just after.
        btnadd.Enabled = False
        CleanFondos()
        cmbdetallelist.Items.Clear()
        cmbdetallelist.Enabled = False
        PictureBox2.Image = My.Resources._error
        SumaPagos()
    End Sub

    Private Sub Cmborigenaldo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmborigenaldo.SelectedIndexChanged
        ' Skips changes made in code, such as clearing items or setting Text, so balances load
        ' only on a user's choice.
        If cmborigenaldo.Focused = False Then Exit Sub
        If cmborigenaldo.Text = "No Determinado" Then
            lblexplico.Text = "No afectará ningún fondo o valor"
            LlenarNoDetermindado()
        ElseIf cmborigenaldo.Text = "Retenciones" Then
            lblexplico.Text = "No afectará ningún fondo o valor"
            LlenarRetenciones()
        ElseIf cmborigenaldo.Text = "Valores Acumulados" Then
            lblexplico.Text = "Afecta los valores acumulados"
            LlenarValoresAcumulados()
        ElseIf cmborigenaldo.Text = "Caja Chica" Then
            lblexplico.Text = "Afecta los valores acumulados de Caja Chica"
            LlenarCajaChica()
        ElseIf cmborigenaldo.Text = "Bancos" Then
            lblexplico.Text = "Afecta los saldos bancarios"
            LlenarBancos()
        ElseIf cmborigenaldo.Text = "Pago Movil" Then
            lblexplico.Text = "Afecta los saldos bancarios"
            LlenarPagoMovil()
        ElseIf cmborigenaldo.Text = "Saldo a Favor" Then
            lblexplico.Text = "Afecta los saldos a favor"
            LlenarSaldoAFavor()
        Else
            lblexplico.Text = "Afecta los fondos del Equipo - Operador"
            ' Any other text is taken to be a caja name added by ListarNombreCajas.
            LlenarOperadorEspecifico(cmborigenaldo.Text, Quemuestro)
        End If
    End Sub
    ''' <summary>
    ''' Always offers the three currencies with amount 0 and no database query, then returns True.
    ''' </summary>
    Private Function LlenarNoDetermindado() As Boolean
        Dim jind As Integer
        CleanFondos()

        jind = 0
        ' Each SgenerisValues row holds a display label in column 0, the available amount in
        ' column 1 and the currency name in column 2; jind is the next free row.
        SgenerisValues(jind, 0) = Esther.DevMedioPagoSTR(1) & " " & Mone.ToString
        SgenerisValues(jind, 1) = 0
        SgenerisValues(jind, 2) = Mone.ToString
        jind += 1

        SgenerisValues(jind, 0) = Esther.DevMedioPagoSTR(1) & " " & Monex1.ToString
        SgenerisValues(jind, 1) = 0
        SgenerisValues(jind, 2) = Monex1.ToString
        jind += 1

        SgenerisValues(jind, 0) = Esther.DevMedioPagoSTR(1) & " " & Monex2.ToString
        SgenerisValues(jind, 1) = 0
        SgenerisValues(jind, 2) = Monex2.ToString
        jind += 1

        AddFondosInList()

        Return True
    End Function

    ''' <summary>
    ''' Two fixed rows with amount 0, both in Mone: one labelled with IVApais and one for ISLR.
    ''' </summary>
    Private Function LlenarRetenciones() As Boolean

        Dim jind As Integer

        CleanFondos()

        jind = 0
        SgenerisValues(jind, 0) = "Retenciones de " & IVApais.ToString & " " & Mone.ToString
        SgenerisValues(jind, 1) = 0
        SgenerisValues(jind, 2) = Mone.ToString
        jind += 1


        SgenerisValues(jind, 0) = "Retenciones de ISLR " & Mone.ToString
        SgenerisValues(jind, 1) = 0
        SgenerisValues(jind, 2) = Mone.ToString
        jind += 1

        AddFondosInList()

        Return True
    End Function

    Private Function LlenarValoresAcumulados() As Boolean
        ' If the connection fails, the function returns False before CleanFondos, so the previous
        ' list stays as it was.
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then Return False

        Dim jind As Integer

        CleanFondos()

        Dim SiExiste As Boolean
        Dim Xvar As Double

        'Buscando Saldo mas grandöto
        Try
            MyData = New DataTable
            MyCommand.Connection = CoN
            ' Only the first returned row is read, and its columns vcash1, vcash2 and vcash3 map
            ' to Mone, Monex1 and Monex2.
            MyCommand.CommandText = "select * from fondocajachica where vdecovi=10;"
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)

            SiExiste = False
            If MyData.Rows.Count > 0 Then

                Xvar = Reemplazardecimales(MyData.Rows(0).Item("vcash1").ToString)
                ' Zero and negative balances are left out, so jind counts only the currencies with
                ' money. For example, vcash1 = 0 and vcash2 = 25 give one row, at index 0, for
                ' Monex1.
                If Xvar > 0 Then
                    SgenerisValues(jind, 0) = Esther.DevMedioPagoSTR(1) & " " & Mone.ToString
                    SgenerisValues(jind, 1) = Xvar
                    SgenerisValues(jind, 2) = Mone.ToString
                    jind += 1
                End If

                Xvar = Reemplazardecimales(MyData.Rows(0).Item("vcash2").ToString)
                If Xvar > 0 Then
                    SgenerisValues(jind, 0) = Esther.DevMedioPagoSTR(1) & " " & Monex1.ToString
                    SgenerisValues(jind, 1) = Xvar
                    SgenerisValues(jind, 2) = Monex1.ToString
                    jind += 1
                End If

                Xvar = Reemplazardecimales(MyData.Rows(0).Item("vcash3").ToString)
                If Xvar > 0 Then
                    SgenerisValues(jind, 0) = Esther.DevMedioPagoSTR(1) & " " & Monex2.ToString
                    SgenerisValues(jind, 1) = Xvar
                    SgenerisValues(jind, 2) = Monex2.ToString
                    jind += 1
                End If


                ' True whenever the row exists, even if no currency was positive and the list ends
                ' up empty.
                SiExiste = True
            End If
            CN_Close(CoN)

            AddFondosInList()
            Return SiExiste
        Catch ex As Exception
            CN_Close(CoN)
            CleanFondos()
            cmbdetallelist.Items.Clear()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same flow as LlenarValoresAcumulados, but it reads vbank1 to vbank3 from the same table row.
    ''' </summary>
    Private Function LlenarCajaChica() As Boolean
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then Return False

        Dim jind As Integer

        CleanFondos()
        Dim SiExiste As Boolean
        Dim Xvar As Double

        'Buscando Saldo mas grandöto
        Try
            MyData = New DataTable
            MyCommand.Connection = CoN

            MyCommand.CommandText = "select vbank1,vbank2,vbank3 from fondocajachica where vdecovi=10;"

            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)

            SiExiste = False
            If MyData.Rows.Count > 0 Then
                jind = 0
                Xvar = Reemplazardecimales(MyData.Rows(0).Item("vbank1").ToString)
                If Xvar > 0 Then
                    SgenerisValues(jind, 0) = Esther.DevMedioPagoSTR(1) & " " & Mone.ToString
                    SgenerisValues(jind, 1) = Xvar
                    SgenerisValues(jind, 2) = Mone.ToString
                    jind += 1
                End If

                Xvar = Reemplazardecimales(MyData.Rows(0).Item("vbank2").ToString)
                If Xvar > 0 Then
                    SgenerisValues(jind, 0) = Esther.DevMedioPagoSTR(1) & " " & Monex1.ToString
                    SgenerisValues(jind, 1) = Xvar
                    SgenerisValues(jind, 2) = Monex1.ToString
                    jind += 1
                End If

                Xvar = Reemplazardecimales(MyData.Rows(0).Item("vbank3").ToString)
                If Xvar > 0 Then
                    SgenerisValues(jind, 0) = Esther.DevMedioPagoSTR(1) & " " & Monex2.ToString
                    SgenerisValues(jind, 1) = Xvar
                    SgenerisValues(jind, 2) = Monex2.ToString
                    jind += 1
                End If

                SiExiste = True

            End If
            CN_Close(CoN)

            AddFondosInList()
            Return SiExiste
        Catch ex As Exception
            CN_Close(CoN)
            CleanFondos()
            cmbdetallelist.Items.Clear()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Adds up the balances of every row in banco by currency, then lists one entry per currency
    ''' with a positive total.
    ''' </summary>
    Private Function LlenarBancos() As Boolean
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then Return False

        Dim jind As Integer

        CleanFondos()
        Dim SiExiste As Boolean

        'Buscando Saldo mas grandöto
        Try
            MyData = New DataTable
            MyCommand.Connection = CoN
            MyCommand.CommandText = "select bid,bcuenta,bbanco,bmoneid,btotal from banco; "

            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            CleanFondos()

            SiExiste = False
            If MyData.Rows.Count > 0 Then
                jind = 0
                Dim Incrementable As Integer
                Dim USDTRF As Double = 0
                Dim EURTRF As Double = 0
                Dim BSTRF As Double = 0
                For Incrementable = 0 To MyData.Rows.Count - 1 Step +1

                    ' The currency name comes from bmoneid and is compared with Monex1 and Monex2;
                    ' any other name, including an unknown id, is added to the Mone total.
                    Dim MdaSTR As String = DevMonedaSTR(Val(MyData.Rows(Incrementable).Item("bmoneid").ToString))
                    Dim OtroV As Double = Reemplazardecimales(MyData.Rows(Incrementable).Item("btotal").ToString)
                    If MdaSTR = Monex1.ToString Then
                        EURTRF += OtroV
                    ElseIf MdaSTR = Monex2.ToString Then
                        USDTRF += OtroV
                    Else
                        BSTRF += OtroV
                    End If
                Next

                ' Example: bank totals of 100 and 50 in Monex1 and 30 in Mone give BSTRF = 30 at
                ' row 0 and EURTRF = 150 at row 1; USDTRF stays 0 and gets no row.
                If BSTRF > 0 Then
                    SgenerisValues(jind, 0) = Esther.DevMedioPagoSTR(4) & " " & Mone.ToString
                    SgenerisValues(jind, 1) = BSTRF
                    SgenerisValues(jind, 2) = Mone.ToString
                    jind += 1
                End If

                If EURTRF > 0 Then
                    SgenerisValues(jind, 0) = Esther.DevMedioPagoSTR(4) & " " & Monex1.ToString
                    SgenerisValues(jind, 1) = EURTRF
                    SgenerisValues(jind, 2) = Monex1.ToString
                    jind += 1
                End If

                If USDTRF > 0 Then
                    SgenerisValues(jind, 0) = Esther.DevMedioPagoSTR(4) & " " & Monex2.ToString
                    SgenerisValues(jind, 1) = USDTRF
                    SgenerisValues(jind, 2) = Monex2.ToString
                    jind += 1
                End If

                ' True whenever at least one bank row exists, even if every total is zero or
                ' negative.
                SiExiste = True
            End If
            CN_Close(CoN)

            AddFondosInList()
            Return SiExiste
        Catch ex As Exception
            CN_Close(CoN)
            CleanFondos()
            cmbdetallelist.Items.Clear()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same summing as LlenarBancos, limited to rows with instru2 = 1 and labelled with
    ''' DevMedioPagoSTR(9); its return value drives the automatic flow in SuperAccOne.
    ''' </summary>
    Private Function LlenarPagoMovil() As Boolean
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then Return False

        Dim jind As Integer

        CleanFondos()
        Dim SiExiste As Boolean

        'Buscando Saldo mas grandöto
        Try
            MyData = New DataTable
            MyCommand.Connection = CoN
            ' Only rows with instru2 = 1 count toward these totals, so a bank left out of that
            ' filter never adds to the Pago Movil balance.
            MyCommand.CommandText = "select bid,bcuenta,bbanco,bmoneid,btotal from banco where instru2=1;"

            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            CleanFondos()

            SiExiste = False
            If MyData.Rows.Count > 0 Then
                jind = 0
                Dim Incrementable As Integer
                Dim USDTRF As Double = 0
                Dim EURTRF As Double = 0
                Dim BSTRF As Double = 0
                For Incrementable = 0 To MyData.Rows.Count - 1 Step +1

                    Dim MdaSTR As String = DevMonedaSTR(Val(MyData.Rows(Incrementable).Item("bmoneid").ToString))
                    Dim OtroV As Double = Reemplazardecimales(MyData.Rows(Incrementable).Item("btotal").ToString)
                    If MdaSTR = Monex1.ToString Then
                        EURTRF += OtroV
                    ElseIf MdaSTR = Monex2.ToString Then
                        USDTRF += OtroV
                    Else
                        BSTRF += OtroV
                    End If
                Next

                ' The fixed order of Mone, then Monex1, then Monex2 decides which entry comes
                ' first in the detail list, and SuperAccOne always takes the first item.
                If BSTRF > 0 Then
                    SgenerisValues(jind, 0) = Esther.DevMedioPagoSTR(9) & " " & Mone.ToString
                    SgenerisValues(jind, 1) = BSTRF
                    SgenerisValues(jind, 2) = Mone.ToString
                    jind += 1
                End If

                If EURTRF > 0 Then
                    SgenerisValues(jind, 0) = Esther.DevMedioPagoSTR(9) & " " & Monex1.ToString
                    SgenerisValues(jind, 1) = EURTRF
                    SgenerisValues(jind, 2) = Monex1.ToString
                    jind += 1
                End If

                If USDTRF > 0 Then
                    SgenerisValues(jind, 0) = Esther.DevMedioPagoSTR(9) & " " & Monex2.ToString
                    SgenerisValues(jind, 1) = USDTRF
                    SgenerisValues(jind, 2) = Monex2.ToString
                    jind += 1
                End If

                ' Being True only means that rows were found; SuperAccOne still relies on the
                ' detail list having an item and on the paid total matching.
                SiExiste = True
            End If
            CN_Close(CoN)

            AddFondosInList()
            Return SiExiste
        Catch ex As Exception
            CN_Close(CoN)
            CleanFondos()
            cmbdetallelist.Items.Clear()
            Return False
        End Try
    End Function
End Class
