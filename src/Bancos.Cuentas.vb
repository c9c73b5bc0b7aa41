' Manages bank accounts in a form. On load it fills the currency labels and the currency combo,
' then lists every row of the banco table in db1, with balance totals per currency and a combined
' total. Double-click or Enter on a row does one of two things, set by lblAction. It either hands
' the account id back to ConfMediosPagos and closes, or loads the account into the edit tab
' through FindBank, which also reads that account's movements for the current month. ToCrear links
' the New and Edit buttons to cmdsalvar: 1 inserts, 2 updates and 0 means idle. ListarBancos and
' FindBank share CoN, MyCommand, MyAdapter and MyData, so each opens the connection, fills MyData
' and closes it before the other runs.
Imports System.Data.SqlTypes
Imports MySql.Data.MySqlClient
Imports System.Net.Mail



Partial Public Class Bancos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Mone is the base currency, and Monex1 and Monex2 are the two other currencies shown in their
    ''' own total labels. The combo lists the base currency first and selects it, so a new account
    ''' defaults to the base currency.
    ''' </summary>
    Private Sub Bancos_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Label13.Text = Monex1.ToString
        Me.Label10.Text = Monex2.ToString
        Me.Label12.Text = Mone.ToString
        Me.Label16.Text = Mone.ToString
        lbldatoscuenta.BackColor = MyColorDordaBex
        Label5.BackColor = MyColorDordaBex
        Label25.Text = "Saldo Actual " & Mone.ToString
        ' 87 is the collapsed height of the top row. Tladd_Click raises it to 182 to make room for
        ' the movement panel.
        tbl1.RowStyles(0).Height = 87

        Me.cmbmoneda.Items.Clear()
        Me.cmbmoneda.Items.Add(Mone.ToString)
        Me.cmbmoneda.Items.Add(Monex1.ToString)
        Me.cmbmoneda.Items.Add(Monex2.ToString)
        Me.cmbmoneda.Text = Mone.ToString
        ListarBancos()
    End Sub
    ''' <summary>
    ''' Rebuilds the grid and totals from scratch on every call. Returns True only when at least one
    ''' account row was read, and False for an empty table, a failed connection or any exception.
    ''' Column 5 holds bid, which Laccion1 reads back by index, so the column order must stay as
    ''' added here.
    ''' </summary>
    Friend Function ListarBancos() As Boolean

        Me.db1.Rows.Clear()
        Me.db1.Columns.Clear()
        Me.db1.Columns.Add(0, "Banco")
        Me.db1.Columns.Add(1, "Cuenta")
        Me.db1.Columns.Add(2, "Saldo " & Mone.ToString)
        Me.db1.Columns.Add(3, "Tipo")
        Me.db1.Columns.Add(4, "Titular")
        Me.db1.Columns.Add(5, "ID")
        Me.db1.Columns.Add(6, "Moneda")
        Me.db1.Columns.Item(0).Width = 200
        Me.db1.Columns.Item(1).Width = 200
        Me.db1.Columns.Item(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' The count and base total are reset first, so an empty table or a failed query leaves
        ' them at zero.
        Me.lbltncuentas.Text = 0
        Me.lbltotalcuentas.Text = 0
        lbldatoscuenta.Text = ""

        ListarBancos = False
        If Not ConectaLe(Ser_localHost, UserDordaBexRoot, PassDordaBexRoot, DBGlobal) Then Exit Function
        MyData = New DataTable
        MyCommand.Connection = CoN
        MyCommand.CommandText = "select bid,bcuenta,bbanco,btitular,btipo,btotal,bmoneid from banco order by bbanco ASC; "
        Try
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            Dim coK As Boolean = False
            If MyData.Rows.Count > 0 Then

                ' Balances are bucketed by bmoneid. Id 1 goes to a1(1), id 2 goes to a1(2), and
                ' any other id goes to a1(0), including 0 from a blank or non-numeric value.
                Dim a1(3) As Double
                Dim a11 As Double
                Dim x1 As Double
                Dim t As Integer
                Dim incI As Integer = MyData.Rows.Count - 1
                For t = 0 To incI
                    Dim vid As Integer = Val(MyData.Rows(t).Item("bmoneid").ToString)
                    x1 = 0
                    ' A non-numeric btotal counts as 0, both in the sums and in the grid's balance
                    ' cell.
                    If IsNumeric(MyData.Rows(t).Item("btotal").ToString) Then
                        ' The value summed is the result of My_Formati with flag 0, while the grid
                        ' cell shows the same amount through My_Formati with flag 1.
                        x1 = My_Formati(CDbl(Reemplazardecimales(MyData.Rows(t).Item("btotal").ToString)), decTot, 0)
                    End If
                    ' Example: accounts with bmoneid 1 holding 100 and 50, plus one with bmoneid 3
                    ' holding 20, give a1(1)=150 and a1(0)=20. The third account is counted in the
                    ' base-currency total.
                    If vid = 1 Then
                        a1(1) += x1
                    ElseIf vid = 2 Then
                        a1(2) += x1
                    Else
                        a1(0) += x1
                    End If
                    Me.db1.Rows.Add(MyData.Rows(t).Item("bbanco").ToString, MyData.Rows(t).Item("bcuenta").ToString.ToUpper, My_Formati(x1, decTot, 1), MyData.Rows(t).Item("btipo").ToString, MyData.Rows(t).Item("btitular").ToString, Val(MyData.Rows(t).Item("bid").ToString), DevMonedaSTR(Val(MyData.Rows(t).Item("bmoneid").ToString)))
                Next
                ' After the loop t equals incI+1, which is the row count. Three rows leave t=3.
                Me.lbltncuentas.Text = t
                Me.lbltotalcuentas.Text = My_Formati(a1(0), decTot, 1)
                Me.lblb1.Text = My_Formati(a1(1), decTot, 1)
                Me.lblb2.Text = My_Formati(a1(2), decTot, 1)

                ' The two foreign totals are read back from the label text with CDbl, so they pass
                ' through the display formatting before conversion. Each is converted with the
                ' exchange value DevMonedaValorcambioInternaDBL returns for its currency, and the
                ' sum is added to the base total to give lblfulltotalall.
                a11 = PriceInDifMoneyUPS(CDbl(lblb1.Text), DevMonedaValorcambioInternaDBL(Monex1.ToString)) + PriceInDifMoneyUPS(CDbl(lblb2.Text), DevMonedaValorcambioInternaDBL(Monex2.ToString))
                Me.lblfulltotalall.Text = My_Formati(a1(0) + a11, decTot, 1)
                coK = True
            End If
            ' The connection is closed on both the success path and the exception path.
            CN_Close(CoN)
            ListarBancos = coK
        Catch ex As Exception
            CN_Close(CoN)
            ListarBancos = False
        End Try
    End Function
    ''' <summary>
    ''' CellClick, Click and KeyUp only record the current row index in Slrow. Laccion1 later reads
    ''' column 5 of that row. The row-count guard avoids using CurrentRow when the grid is empty.
    ''' </summary>
    Private Sub db1_CellClick(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles db1.CellClick
        If db1.RowCount = 0 Then Exit Sub
        Slrow = db1.CurrentRow.Index

    End Sub
    Private Sub db1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles db1.Click
        If db1.Rows.Count = 0 Then Exit Sub
        Slrow = db1.CurrentRow.Index
    End Sub


    Private Sub db1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles db1.KeyUp
        If db1.Rows.Count = 0 Then Exit Sub
        Slrow = db1.CurrentRow.Index
    End Sub

    ''' <summary>
    ''' Acts on Slrow as last recorded by the click or key handlers, not on the cell under the
    ''' pointer.
    ''' </summary>
    Private Sub db1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles db1.DoubleClick
        If db1.Rows.Count = 0 Then Exit Sub
        Laccion1()
    End Sub

    Private Sub db1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles db1.KeyPress
        ' Only the Enter key triggers the action; every other key is ignored here.
        If e.KeyChar = ChrW(Keys.Enter) Then
            If db1.Rows.Count = 0 Then Exit Sub
            Laccion1()
        End If
    End Sub
    ''' <summary>
    ''' If lblAction is "1", the form is a picker: it returns the selected bid and closes. Otherwise
    ''' it loads that account for viewing and editing.
    ''' </summary>
    Private Sub Laccion1()
        If lblAction.Text = "1" Then
            ' The selected bid is written into ConfMediosPagos.lblidbanco before closing, so that
            ' form receives the choice through its label.
            ConfMediosPagos.lblidbanco.Text = Val(Me.db1.Item(5, Slrow).Value)
            Me.Close()
        Else
            ' When the account loads, the detail tab opens with editing enabled. When it does not,
            ' the view falls back to the list tab with editing disabled.
            If FindBank(db1.Item(5, Slrow).Value) Then
                TabControl1.SelectTab(1)
                tledit.Enabled = True
            Else
                TabControl1.SelectTab(0)
                tledit.Enabled = False
            End If
        End If

    End Sub
    ''' <summary>
    ''' Loads one account by bid into the edit fields and returns True only if a row was found. An
    ''' id of 0 returns False without touching the database or the form.
    ''' </summary>
    Public Function FindBank(ByVal bfind As Integer) As Boolean
        FindBank = False
        If bfind = 0 Then Exit Function
        If Not ConectaLe(Ser_localHost, UserDordaBexRoot, PassDordaBexRoot, DBGlobal) Then Exit Function
        MyData = New DataTable
        MyCommand.Connection = CoN
        ' bfind is an Integer, so the concatenated condition holds only digits.
        MyCommand.CommandText = "select * from banco where bid=" & bfind
        Try
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            ' Localclear runs before the row check, so an id that does not exist leaves a blank
            ' form with lblidcuenta at 0.
            Localclear()
            Dim cok As Boolean = False
            If MyData.Rows.Count > 0 Then

                lblidcuenta.Text = Val(MyData.Rows(0).Item("bID").ToString)
                txtnc.Text = MyData.Rows(0).Item("bcuenta").ToString.ToUpper
                txtbc.Text = MyData.Rows(0).Item("bbanco").ToString.ToUpper
                txttipo.Text = MyData.Rows(0).Item("btipo").ToString.ToUpper
                txttitul.Text = MyData.Rows(0).Item("btitular").ToString.ToUpper
                ' If btotal cannot be converted by CDbl, the exception jumps to the Catch block
                ' and FindBank returns False.
                txtdisponible.Text = My_Formati(CDbl(Reemplazardecimales(MyData.Rows(0).Item("btotal").ToString)), decTot, 1)
                txtobserva.Text = MyData.Rows(0).Item("botros").ToString
                cmbmoneda.Text = DevMonedaSTR(Val(MyData.Rows(0).Item("bmoneid").ToString))
                lbldatoscuenta.Text = "Cuenta " & txtbc.Text & " " & txttipo.Text & " " & txtnc.Text
                ' The instru columns hold the integer CheckState value: 0 Unchecked, 1 Checked, 2
                ' Indeterminate. cmdsalvar writes the same integers back.
                Me.chkins1.CheckState = Val(MyData.Rows(0).Item("instru1").ToString)
                Me.chkins2.CheckState = Val(MyData.Rows(0).Item("instru2").ToString)
                Me.chkins3.CheckState = Val(MyData.Rows(0).Item("instru3").ToString)
                Me.chkinst4.CheckState = Val(MyData.Rows(0).Item("instru4").ToString)

                Label25.Text = "Saldo Actual " & cmbmoneda.Text
                lblsaldoin.Text = "Saldo Inicial " & cmbmoneda.Text
                lblmonecheck.Text = cmbmoneda.Text
                tledit.Enabled = True
                tldelete.Enabled = True
                tbl1.Enabled = True
                cok = True

            End If
            CN_Close(CoN)
            ' Runs after the connection is closed and even when no row was found. In that case
            ' lblidcuenta is 0 and LeerMovimientos exits at once.
            LeerMovimientos(3)
            FindBank = cok
        Catch ex As Exception
            CN_Close(CoN)
            FindBank = False
        End Try
    End Function

#Region "Cuentas"

    ''' <summary>
    ''' Clicking or keying in the movement grid records the row in Slrow1 and enables the movement
    ''' edit and remove buttons.
    ''' </summary>
    Private Sub db2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles db2.Click
        If db2.Rows.Count = 0 Then Exit Sub
        Slrow1 = db2.CurrentRow.Index
        laccion2()
    End Sub

    Private Sub db2_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles db2.KeyUp
        If db2.Rows.Count = 0 Then Exit Sub
        Slrow1 = db2.CurrentRow.Index
        laccion2()
    End Sub
    Private Sub laccion2()
        If db2.Rows.Count = 0 Then Exit Sub
        tleditc.Enabled = True
        tlcremove.Enabled = True
    End Sub
    ''' <summary>
    ''' Resets every account field. lblidcuenta=0 is the "no account loaded" marker checked by
    ''' Tledit_Click, Tladd_Click, cmdcancel_Click, cmdsalvar_Click and LeerMovimientos.
    ''' </summary>
    Public Sub Localclear()
        Me.lblidcuenta.Text = 0
        Me.txtnc.Text = ""
        Me.txtbc.Text = ""
        Me.txttipo.Text = ""
        Me.txttipo.Items.Clear()
        Me.cmbmoneda.Text = Mone.ToString
        Me.txttitul.Text = ""
        Me.txtdisponible.Text = 0
        Me.txtobserva.Text = ""
        Me.chkins1.CheckState = CheckState.Unchecked
        Me.chkins2.CheckState = CheckState.Unchecked
        Me.chkins3.CheckState = CheckState.Unchecked
        Me.chkinst4.CheckState = CheckState.Unchecked
        Me.lblmonecheck.Text = cmbmoneda.Text
        lblsaldoin.Text = "Saldo Inicial " & Mone.ToString
        Label25.Text = "Saldo Actual " & Mone.ToString
        lbldatoscuenta.Text = "Conciliación No especifica"
    End Sub
    ''' <summary>
    ''' Starts creating an account. The cmdsalvar.Enabled check ignores the click while a create or
    ''' edit is already in progress. The grid and toolbar stay locked until save or cancel.
    ''' </summary>
    Private Sub button8_Click(sender As Object, e As System.EventArgs) Handles tlnuevo.Click
        If cmdsalvar.Enabled Then Exit Sub
        db1.Enabled = False
        tbl1.Enabled = False
        tlnuevo.Enabled = False
        tledit.Enabled = False
        tldelete.Enabled = False
        cmdsalvar.Enabled = True
        cmdcancel.Enabled = True
        Localclear()
        BloqCta(True)
        Me.txttipo.Items.Clear()
        Me.txttipo.Items.Add(UCase("Corriente"))
        Me.txttipo.Items.Add(UCase("Ahorro"))
        ToCrear = 1
        Me.txtnc.Focus()

    End Sub
    ''' <summary>
    ''' Leaves edit mode. If an account was loaded, FindBank reloads it, so values typed but not
    ''' saved are replaced by the stored ones.
    ''' </summary>
    Private Sub cmdcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcancel.Click
        db1.Enabled = True
        tbl1.Enabled = True
        tlnuevo.Enabled = True
        tledit.Enabled = True
        tldelete.Enabled = True
        cmdsalvar.Enabled = False
        cmdcancel.Enabled = False
        BloqCta(False)
        If Val(lblidcuenta.Text) = 0 Then
            TabControl1.SelectTab(0)
        Else
            FindBank(Val(lblidcuenta.Text))
        End If
        ToCrear = 0
    End Sub

    ''' <summary>
    ''' Checks the fields in order: account number of at least 3 characters, bank name, type,
    ''' holder, then a numeric balance. Only the first failure is reported, and focus moves to that
    ''' field.
    ''' </summary>
    Private Sub cmdsalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsalvar.Click
        If txtnc.Text.Length < 3 Then
            MsgBox("¡Debe especificar un número de cuenta valido!", MsgBoxStyle.Exclamation, "Datos incorrectos")
            Me.txtnc.Focus()
            Exit Sub
        ElseIf txtbc.Text = "" Then
            MsgBox("¡Debe especificar el Nombre del Banco!", MsgBoxStyle.Exclamation, "Datos incorrectos")
            Me.txtbc.Focus()
            Exit Sub
        ElseIf txttipo.Text = "" Then
            MsgBox("¡Debe especificar el Tipo de Cuenta!", MsgBoxStyle.Exclamation, "Datos incorrectos")
            Me.txttipo.Focus()
            Exit Sub
        ElseIf txttitul.Text = "" Then
            MsgBox("¡Debe especificar el Nombre del Titular!", MsgBoxStyle.Exclamation, "Datos incorrectos")
            Me.txttitul.Focus()
            Exit Sub
        ElseIf Not IsNumeric(txtdisponible.Text) Then
            MsgBox("¡Debe especificar el Total Disponible de la cuenta!", MsgBoxStyle.Exclamation, "Datos incorrectos")
            txtdisponible.Focus()
            Exit Sub
        End If
        If ToCrear = 1 Then
            ' The balance goes through CDbl and then has "," replaced by ".", so a decimal comma
            ' from the current culture becomes a point in the statement. For example "1500,5"
            ' becomes 1500.5 and is written as 1500.5. Credit, debit and line counts start at 0.
            ' Apostrophes are stripped from the observations before escaping. On failure, Exit Sub
            ' keeps edit mode so the user can retry.
            If CrearVarios("INSERT INTO banco(bcuenta,bbanco,btitular,btipo,btotal,bcredito,bdebito,botros,blineas,bmoneid,instru1,instru2,instru3,instru4)" _
              & " VALUES('" & MySqlHelper.EscapeString(txtnc.Text.ToUpper) & "','" & MySqlHelper.EscapeString(txtbc.Text.ToUpper) & "','" & MySqlHelper.EscapeString(txttitul.Text.ToUpper) & "','" & MySqlHelper.EscapeString(txttipo.Text) & "'," & Replace(CDbl(Me.txtdisponible.Text), ",", ".") & ",0,0,'" & MySqlHelper.EscapeString(txtobserva.Text.Replace("'", "")) & "',0," & DevMonedaID(cmbmoneda.Text) & "," & CType(Me.chkins1.CheckState, Integer) & "," & CType(Me.chkins2.CheckState, Integer) & "," & CType(Me.chkins3.CheckState, Integer) & "," & CType(Me.chkinst4.CheckState, Integer) & ");", 0) Then
                MsgBox("¡Cuenta creada Satisfactoriamente!", MsgBoxStyle.Information, "Mis Cuentas")
            Else
                MsgBox("Imposible Crear Nueva Cuenta", MsgBoxStyle.Exclamation, "Error al Crear") : Exit Sub
            End If
        ElseIf ToCrear = 2 Then
            ' Updates the row whose bid is in lblidcuenta and keeps edit mode if the update fails.
            If CrearVarios("update banco set bcuenta ='" & MySqlHelper.EscapeString(txtnc.Text.ToUpper) & "',bbanco='" & MySqlHelper.EscapeString(txtbc.Text.ToUpper) & "',btitular ='" & MySqlHelper.EscapeString(txttitul.Text.ToUpper) & "',btipo ='" & MySqlHelper.EscapeString(txttipo.Text) & "',botros ='" & MySqlHelper.EscapeString(txtobserva.Text) & "',blineas=0,btotal = " & Replace(CDbl(Me.txtdisponible.Text), ",", ".") & ",bmoneid=" & DevMonedaID(cmbmoneda.Text) & ",instru1=" & CType(Me.chkins1.CheckState, Integer) & ",instru2=" & CType(Me.chkins2.CheckState, Integer) & ",instru3=" & CType(Me.chkins3.CheckState, Integer) & ",instru4=" & CType(Me.chkinst4.CheckState, Integer) & " where bid=" & Val(lblidcuenta.Text) & ";", 0) Then
                MsgBox("¡Cuenta Modificada Satisfactoriamente!", MsgBoxStyle.Information, "Mis Cuentas")
            Else
                MsgBox("Imposible Modificar esta Cuenta", MsgBoxStyle.Exclamation, "Error al Modificar") : Exit Sub
            End If

        End If
        db1.Enabled = True
        tbl1.Enabled = True
        tlnuevo.Enabled = True
        tledit.Enabled = True
        tldelete.Enabled = True
        cmdsalvar.Enabled = False
        cmdcancel.Enabled = False
        BloqCta(False)
        ' The list is refreshed first. After an insert lblidcuenta is still 0, so the view returns
        ' to the list tab instead of reloading an account.
        ListarBancos()
        If Val(lblidcuenta.Text) = 0 Then
            TabControl1.SelectTab(0)
        Else
            FindBank(Val(lblidcuenta.Text))
        End If
        ToCrear = 0
    End Sub

    ''' <summary>
    ''' Editing requires a loaded account and no create or edit in progress. ToCrear=2 tells
    ''' cmdsalvar to issue an update.
    ''' </summary>
    Private Sub Tledit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tledit.Click
        If cmdsalvar.Enabled Then Exit Sub
        If Val(lblidcuenta.Text) = 0 Then Exit Sub
        db1.Enabled = False
        tbl1.Enabled = False
        tlnuevo.Enabled = False
        tledit.Enabled = False
        tldelete.Enabled = False
        cmdsalvar.Enabled = True
        cmdcancel.Enabled = True
        BloqCta(True)
        Me.txttipo.Items.Clear()
        Me.txttipo.Items.Add(UCase("Corriente"))
        Me.txttipo.Items.Add(UCase("Ahorro"))
        ToCrear = 2
        Me.txtnc.Focus()
    End Sub
    ''' <summary>
    ''' True enables every account input for editing, and False disables them all.
    ''' </summary>
    Sub BloqCta(ByVal falsep As Boolean)
        txtnc.Enabled = falsep
        txtbc.Enabled = falsep
        txttipo.Enabled = falsep
        txttitul.Enabled = falsep
        txtobserva.Enabled = falsep
        txtdisponible.Enabled = falsep
        cmbmoneda.Enabled = falsep
        chkins1.Enabled = falsep
        chkins2.Enabled = falsep
        chkins3.Enabled = falsep
        chkinst4.Enabled = falsep
    End Sub
    ''' <summary>
    ''' Opens the movement panel for the loaded account as an income. It disables the other toolbar
    ''' items and both grids so nothing else changes while the panel is open. The date defaults to
    ''' the date shown in Main.LblFecaja.
    ''' </summary>
    Private Sub Tladd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tladd.Click
        If Val(lblidcuenta.Text) = 0 Then Exit Sub
        Me.Paneladd.Visible = True
        Me.Paneladd.Top = 62
        Me.Paneladd.Left = 4
        t1.Enabled = False
        t2.Enabled = False
        t3.Enabled = False
        t4.Enabled = False
        tladd.Enabled = False
        tlegreso.Enabled = False
        tleditc.Enabled = False
        tlcremove.Enabled = False
        tlcedit.Enabled = False
        tlpcuenta.Enabled = False
        db1.Enabled = False
        db2.Enabled = False
        lbltipoOpera.Text = "Ingreso (+)"
        listarTRans(lbltipoOpera.Text)
        Isedit = 0
        date2.Value = CType(Main.LblFecaja.Text, Date)

        tbl1.RowStyles(0).Height = 182
        date2.Focus()
    End Sub
    ''' <summary>
    ''' The exact text "Ingreso (+)" selects the income operations with an "Origen" list. Any other
    ''' text selects the outflow operations with a "Destino" list.
    ''' </summary>
    Private Sub listarTRans(ByVal tipotra As String)
        cmbopera.Items.Clear()
        cmbfrom.Items.Clear()
        If tipotra = "Ingreso (+)" Then
            cmbopera.Items.Add("Corrección")
            cmbopera.Items.Add("Deposito")
            cmbopera.Items.Add("Transferencia")
            cmbopera.Items.Add("Intereses")
            cmbopera.Items.Add("Otro Ingreso")
            cmbopera.Items.Add("Reintegro")
            Label11.Text = "Origen"
            cmbfrom.Items.Add("No Determinado")
            cmbfrom.Text = "No Determinado"
        Else
            cmbopera.Items.Add("Cargo")
            cmbopera.Items.Add("Cheque cobrado")
            cmbopera.Items.Add("Débito")
            cmbopera.Items.Add("Pago")
            cmbopera.Items.Add("Transferencia")
            cmbopera.Items.Add("Otra Salida")
            cmbopera.Items.Add("Retiro")
            cmbopera.Items.Add("Impuesto")
            Label11.Text = "Destino"
            cmbfrom.Items.Add("Cuenta Actual ")
            cmbfrom.Text = "Cuenta Actual"
        End If
    End Sub
    ''' <summary>
    ''' Moves the shown movement month and reloads movements. Lblmoving.Tag holds the month
    ''' currently shown, and Main.LblFecaja gives the current date. lug 0 steps back one month, lug
    ''' 1 steps forward one month, lug 2 jumps to twelve months back and lug 3 resets to the current
    ''' month. Any other value reloads the month already held in Tag.
    ''' </summary>
    Friend Function LeerMovimientos(ByVal lug As Integer) As Boolean
        If Val(lblidcuenta.Text) = 0 Then Exit Function
        Dim ndate As Date = eformatTime(Main.LblFecaja.Text)
        Dim ndatea As Date
        ' On the first call Tag is empty, so the current date is the starting point.
        If CStr(Lblmoving.Tag) = Nothing Then
            ndatea = eformatTime(Main.LblFecaja.Text)
        Else
            ndatea = CDate(Lblmoving.Tag)
        End If
        If lug = 0 Then
            ' ndate becomes the backward limit, 24 months before the current date. Example: if the
            ' current month is month 3 of year Y, stepping back stops once month 3 of year Y−2 is
            ' shown.
            ndate = DateAdd(DateInterval.Month, -24, ndate).ToString
            If ndatea.Month = ndate.Month And ndate.Year = ndatea.Year Then Exit Function
            ndatea = CDate(DateAdd(DateInterval.Month, -1, ndatea).ToString)
            Lblmoving.Text = Strings.Left(Dev_Mes(ndatea.Month), 3).ToUpper & "-" & ndatea.Year
        ElseIf lug = 1 Then
            ' Stepping forward stops once the shown month equals the current month, so future
            ' months are never shown.
            If ndatea.Month = ndate.Month And ndate.Year = ndatea.Year Then Exit Function
            ndatea = CDate(DateAdd(DateInterval.Month, 1, ndatea).ToString)
            Lblmoving.Text = Strings.Left(Dev_Mes(ndatea.Month), 3).ToUpper & "-" & ndatea.Year
        ElseIf lug = 2 Then
            ndatea = CDate(DateAdd(DateInterval.Month, -12, ndate).ToString)
            Lblmoving.Text = Strings.Left(Dev_Mes(ndatea.Month), 3).ToUpper & "-" & ndatea.Year
        ElseIf lug = 3 Then
            ndatea = CDate(Main.LblFecaja.Text)
            Lblmoving.Text = Strings.Left(Dev_Mes(ndatea.Month), 3).ToUpper & "-" & ndatea.Year
        End If

        ' The new month is stored in Tag so the next step starts from it.
        Lblmoving.Tag = ndatea
        lblopcione.Text = "Conciliación Bancaria - " & Lblmoving.Text
        ' The label text, the first three letters of the month name in upper case plus a dash and
        ' the year, is passed to AbrirMovBanks. Its result becomes the return value.
        If AbrirMovBanks(Val(lblidcuenta.Text), Lblmoving.Text, "") Then
            LeerMovimientos = True
        Else
            LeerMovimientos = False
        End If
    End Function
#End Region

End Class
