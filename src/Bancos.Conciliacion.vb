' Keeps a bank account's monthly reconciliation in a text file and shows it in the db2 grid.
' AbrirMovBanks rebuilds the grid columns and, when no .bnk file exists for the account and month
' key, first imports an older .ban file into that format. It then reads the rows, sorts them and
' calls Sumasaldos for running balances and totals. GuardarDatosBancoTodo writes the grid back to
' the .bnk file, and the initial-balance save and the row removal each write and then reload.
' Toolbar handlers switch controls between a browse state and an edit state, and keypress handlers
' filter numeric input and move focus on Enter.
Imports System.ComponentModel
Imports System
Imports System.Drawing.Printing

Partial Public Class Bancos
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Refuses a non-numeric initial balance. Otherwise it writes the file with the new balance and
    ''' the current grid rows, restores the browse state that Tlcedit_Click locked, and reloads so
    ''' balances are recomputed. The controls are re-enabled and the grid reloaded even when the
    ''' save returns False.
    ''' </summary>
    Private Sub Tlcsave_Click(sender As Object, e As EventArgs) Handles tlcsave.Click
        If Not IsNumeric(txtsaldoinicia.Text) Then
            MsgBox("¡Debe especificar el Saldo Inicial del mes a la Cuenta a Conciliar!", vbExclamation, "Datos incompletos")
            Exit Sub
        Else

            If GuardarDatosBancoTodo(Val(lblidcuenta.Text), Lblmoving.Text, CDbl(txtsaldoinicia.Text)) = True Then MsgBox("¡Saldo Inicial Modificado Satisfactoriamente!", MsgBoxStyle.Information, "Edición de Saldo Inicial " & Mone.ToString)
            txtsaldoinicia.Enabled = False
            t1.Enabled = True
            t2.Enabled = True
            t3.Enabled = True
            t4.Enabled = True
            tladd.Enabled = True
            tlegreso.Enabled = True
            tlcedit.Enabled = True
            tlcsave.Enabled = False
            tlccancel.Enabled = False
            tlpcuenta.Enabled = True
            db1.Enabled = True
            db2.Enabled = True
            AbrirMovBanks(Val(lblidcuenta.Text), Lblmoving.Text)

        End If

    End Sub

    ''' <summary>
    ''' Overwrites the .bnk file for the account and month key. It writes one '*' header with the
    ''' initial balance and the key, then one '{' line per grid row with pipe-separated fields.
    ''' Returns False without writing when idBanco is 0, and False after reporting through MsgBox
    ''' and Errores_locales when a file step throws. The file name joins the account id and datefind
    ''' with no separator.
    ''' </summary>
    Private Function GuardarDatosBancoTodo(idBanco As Integer, datefind As String, InitialSaldo As Double) As Boolean
        Dim Carcater As Char
        Dim rutasave As String
        Dim I1 As Integer
        Dim d1 As Double
        Dim d2 As Double
        Dim d3 As Double

        If idBanco = 0 Then Return False
        Carcater = "+"
        rutasave = RutaMain.ToString & EmpFolder & "Servicios\" & idBanco & datefind & ".bnk"
        Try

            ' File number 1 is used by every reader and writer here, so only one of these files
            ' can be open at a time. Output mode replaces any existing file.
            FileOpen(1, rutasave, OpenMode.Output)
            PrintLine(1, "*" & InitialSaldo & "^" & datefind & "^")
            For I1 = 0 To db2.Rows.Count - 1
                If IsNumeric(db2.Item(3, I1).Value) Then d1 = CDbl(db2.Item(3, I1).Value)
                If IsNumeric(db2.Item(4, I1).Value) Then d2 = CDbl(db2.Item(4, I1).Value)
                d3 = d1 + d2
                ' Each row stores a single amount and its sign. Loaded rows always have one side
                ' at zero, so the sum keeps the nonzero one, e.g. 0 + 75 writes 75. The last two
                ' fields are the row's own KeyCtrl and DatosExtra values.
                PrintLine(1, "{" & db2.Item(0, I1).Value & "|" & db2.Item(1, I1).Value & "|" & db2.Item(2, I1).Value & "|" & d3 & "|" & db2.Item(6, I1).Value & "|" & 0 & "|" & db2.Item(7, I1).Value & "|" & db2.Item(8, I1).Value)
            Next
            FileClose(1)
            Return True


        Catch ex As Exception
            MsgBox(ex.Message)
            Errores_locales(Err.Number.ToString, ex.Message, "Guardando Conciliación bancaria")
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Imports an older tab-separated .ban file named by Datefind (the caller passes account id and
    ''' month key joined) into db2. It rewrites the data as the .bnk file through
    ''' GuardarDatosBancoTodo, then empties the grid. Returns False when the .ban file is missing or
    ''' reading throws, otherwise whether the save succeeded. The save takes lblidcuenta and
    ''' Lblmoving rather than Datefind, so those labels must describe the same account and month.
    ''' db2 must already have its nine columns, which AbrirMovBanks adds before calling.
    ''' </summary>
    Private Function AbrirOldMovingandKill(Datefind As String) As Boolean

        ' Zeroing first lets Sumasaldos and the later save convert the box with CDbl even when the
        ' file has no '*' header.
        txtsaldoinicia.Text = 0
        Sumasaldos()
        Dim RutaLoad As String

        RutaLoad = RutaMain.ToString & EmpFolder & "Servicios\" & Datefind & ".ban"

        If My.Computer.FileSystem.FileExists(RutaLoad) = False Then
            Return False
        End If

        Try
            Dim DataBank As String
            Dim chk As Boolean

            FileOpen(1, RutaLoad, OpenMode.Input)
            While Not EOF(1)
                DataBank = Trim(LineInput(1))
                If Microsoft.VisualBasic.Left(DataBank, 1) = "*" Then
                    Dim Saldo As String()
                    ReDim Saldo(2)
                    ' Only the first '^' field, the initial balance, is used; a non-numeric value
                    ' becomes 0.
                    Saldo = Split(Mid(DataBank, 2), "^") 'Saldo
                    If IsNumeric(Saldo(0)) = True Then
                        txtsaldoinicia.Text = My_Formati(CDbl(Saldo(0)), decTot, 1)
                    Else
                        txtsaldoinicia.Text = 0
                    End If
                ElseIf Microsoft.VisualBasic.Left(DataBank, 1) = "{" Then
                    Dim str_1 As String()
                    ' .ban rows are tab-separated, unlike .bnk, and the two extra tabs give a line
                    ' that ends early empty trailing fields. In this layout the key and extra data
                    ' sit at indexes 5 and 6.
                    str_1 = Split(Microsoft.VisualBasic.Mid(DataBank & vbTab & vbTab, 2), vbTab)
                    ' Rows whose first field, the date, has 8 characters or fewer are dropped.
                    If str_1(0).Length > 8 Then

                        Dim MontoInc As Double = 0
                        If IsNumeric(str_1(3)) = True Then MontoInc = CDbl(str_1(3))

                        Dim mIngreso As Double = 0
                        Dim mEgreso As Double = 0
                        ' Only a sign field of exactly '+' marks income; anything else, including
                        ' empty, puts the amount in the expense column.
                        If str_1(4) = "+" Then
                            mIngreso = MontoInc
                        Else
                            mEgreso = MontoInc
                        End If

                        chk = True

                        If chk = True Then

                            db2.Rows.Add(str_1(0), str_1(1), str_1(2), My_Formati(mIngreso, decTot, 1), My_Formati(mEgreso, decTot, 1), 0, str_1(4), str_1(5), str_1(6))
                        End If

                    End If

                End If
            End While

            FileClose(1)

            ' The sort compares the cells' stored text values.
            If db2.Rows.Count > 0 Then
                db2.Sort(db2.Columns(0), ListSortDirection.Ascending)
            End If
            Sumasaldos()
            Dim bolU As Boolean = False

            If GuardarDatosBancoTodo(Val(lblidcuenta.Text), Lblmoving.Text, CDbl(txtsaldoinicia.Text)) = True Then bolU = True

            ' The grid is left empty for AbrirMovBanks, which then reads the newly written .bnk
            ' file.
            db2.Rows.Clear()

            Return bolU

        Catch ex As Exception
            FileClose(1)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Rebuilds db2 and loads the .bnk file for IDBanco and the month key FechaBusqueda. Returns
    ''' True after a full read, and False when no .bnk exists even after the .ban import or when
    ''' reading throws. With Especificdate set, only rows whose date text equals it exactly are
    ''' added, so the running balances then cover only those rows.
    ''' </summary>
    Private Function AbrirMovBanks(IDBanco As Integer, FechaBusqueda As String, Optional Especificdate As String = "") As Boolean
        ' Columns are rebuilt on each load so headers pick up the current cmbmoneda text. Indexes
        ' 0–8 are fixed and used throughout: 3 income, 4 expense, 5 running balance, 6 sign, 7
        ' KeyCtrl, 8 DatosExtra.
        db2.Columns.Clear()
        db2.Rows.Clear()
        db2.Columns.Add(0, "Fecha")
        db2.Columns.Add(1, "Descripción")
        db2.Columns.Add(2, "Referencia")
        db2.Columns.Add(3, "Ingresos (+) " & cmbmoneda.Text)
        db2.Columns.Add(4, "Egresos (-) " & cmbmoneda.Text)
        db2.Columns.Add(5, "Saldo " & cmbmoneda.Text)
        db2.Columns.Add(6, "+/-")
        db2.Columns.Add(7, "KeyCtrl")

        db2.Columns.Add(8, "DatosExtra")


        txtsaldoinicia.Text = 0
        Sumasaldos()
        ' The display format of the date column depends on what EF_fechas returns for this fixed
        ' sample date.
        If EF_fechas("28/01/2013") = True Then
            db2.Columns(0).DefaultCellStyle.Format = "MM/dd/yyyy"
        Else
            db2.Columns(0).DefaultCellStyle.Format = "dd/MM/yyyy"
        End If

        db2.Columns(1).Width = 150

        db2.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        db2.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        db2.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        db2.Columns(6).Width = 40
        db2.Columns(7).Visible = False
        db2.Columns(8).Visible = False

        tladd.Enabled = True
        tlegreso.Enabled = True


        Dim RutaLoad As String

        RutaLoad = RutaMain.ToString & EmpFolder & "Servicios\" & IDBanco & FechaBusqueda & ".bnk"
        ' A missing .bnk triggers the .ban import, which writes the .bnk. The second existence
        ' check then decides whether there is anything to read.
        If My.Computer.FileSystem.FileExists(RutaLoad) = False Then
            'Verificar si es el Mes Anterior


            AbrirOldMovingandKill(IDBanco & FechaBusqueda)

            db2.Rows.Clear()

        End If

        If My.Computer.FileSystem.FileExists(RutaLoad) = False Then
            Return False
        End If
        Try
            Dim DataBank As String
            Dim chk As Boolean

            FileOpen(1, RutaLoad, OpenMode.Input)
            While Not EOF(1)
                DataBank = Trim(LineInput(1))
                If Microsoft.VisualBasic.Left(DataBank, 1) = "*" Then
                    Dim Saldo As String()
                    Saldo = Split(Mid(DataBank, 2), "^") 'Saldo
                    Dim sImp As Double = 0
                    ' A missing or non-numeric header amount falls back to 0.
                    If IsNumeric(Saldo(0)) = True Then sImp = CDbl(Saldo(0))
                    txtsaldoinicia.Text = My_Formati(sImp, decTot, 1)
                ElseIf Microsoft.VisualBasic.Left(DataBank, 1) = "{" Then
                    Dim str_1 As String()
                    ' Appending ten pipes lets a short line still yield indexes up to 7 without
                    ' failing. The writer puts a constant 0 at index 5, the row's key at
                    ' index 6 and its extra data at index 7; these become KeyCtrl and DatosExtra.
                    str_1 = Split(Microsoft.VisualBasic.Mid(DataBank & StrDup(10, "|"), 2), "|")
                    Dim mIngreso As Double = 0
                    Dim mEgreso As Double = 0
                    ' The sign field picks the column: '+' goes to income, and any other value
                    ' goes to expense.
                    If str_1(4) = "+" Then
                        If IsNumeric(str_1(3)) = True Then mIngreso = CDbl(str_1(3))

                    Else
                        If IsNumeric(str_1(3)) = True Then mEgreso = CDbl(str_1(3))
                    End If
                    chk = True
                    If Especificdate <> "" Then
                        If Especificdate <> str_1(0) Then chk = False
                    End If
                    '                           Fecha    Descrip  Ref  Ingreso            Egreso       Saldo
                    If chk = True Then

                        db2.Rows.Add(str_1(0), str_1(1), str_1(2), My_Formati(mIngreso, decTot, 1), My_Formati(mEgreso, decTot, 1), 0, str_1(4), str_1(6), str_1(7))
                    End If

                End If
            End While

            FileClose(1)

            If db2.Rows.Count > 0 Then
                db2.Sort(db2.Columns(0), ListSortDirection.Ascending)
            End If
            ' Running balances are computed after the sort, so they follow the displayed order.
            Sumasaldos()
            Return True

        Catch ex As Exception
            FileClose(1)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Walks db2 in display order starting from the initial balance, adding each income,
    ''' subtracting each expense and writing the balance after each row into column 5. Totals go to
    ''' lblp1–lblp3. E.g. initial 100, then an income of 50 and an expense of 30, shows 150 and 120
    ''' with totals 50, 30 and 120. Amounts of zero or less leave the balance unchanged.
    ''' txtsaldoinicia must hold text CDbl accepts, which is why each loader sets it to 0 before
    ''' calling.
    ''' </summary>
    Private Sub Sumasaldos()
        Dim i As Integer
        Dim dby(3) As Double
        dby(2) = CDbl(txtsaldoinicia.Text)
        Dim val1 As Double
        Dim val2 As Double
        For i = 0 To db2.RowCount - 1
            If IsNumeric(db2.Item(3, i).Value) = True Then val1 = CDbl(db2.Item(3, i).Value)

            If IsNumeric(db2.Item(4, i).Value) = True Then val2 = CDbl(db2.Item(4, i).Value)
            dby(0) += val1
            dby(1) += val2
            If val1 > 0 Then dby(2) += val1
            If val2 > 0 Then dby(2) -= val2
            db2.Item(5, i).Value = (My_Formati(dby(2), decTot, 1))
        Next
        lbla1.Text = "T. Ingresos " & cmbmoneda.Text
        lbla2.Text = "T. Egresos " & cmbmoneda.Text
        lbla3.Text = "T. Saldo " & cmbmoneda.Text
        lblp1.Text = My_Formati(dby(0), decTot, 1)
        lblp2.Text = My_Formati(dby(1), decTot, 1)
        lblp3.Text = My_Formati(dby(2), decTot, 1)

    End Sub

    ''' <summary>
    ''' Discards the typed initial balance by reloading from the file, restoring the same browse
    ''' state as Tlcsave_Click.
    ''' </summary>
    Private Sub Tlccancel_Click(sender As Object, e As EventArgs) Handles tlccancel.Click
        txtsaldoinicia.Enabled = False
        t1.Enabled = True
        t2.Enabled = True
        t3.Enabled = True
        t4.Enabled = True
        tladd.Enabled = True
        tlegreso.Enabled = True
        tlcedit.Enabled = True
        tlcsave.Enabled = False
        tlccancel.Enabled = False
        tlpcuenta.Enabled = True
        db1.Enabled = True
        db2.Enabled = True
        AbrirMovBanks(Val(lblidcuenta.Text), Lblmoving.Text)
    End Sub

    ''' <summary>
    ''' '.' and ',' first pass through Cambiadecimales. Only digits, backspace, Enter, ',' and '.'
    ''' are then kept, and any other key is blanked by setting it to Chr(0). Enter moves focus to
    ''' the toolbar.
    ''' </summary>
    Private Sub Txtsaldoinica_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtsaldoinicia.KeyPress
        If e.KeyChar = Chr(46) Or e.KeyChar = Chr(44) Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        Select Case Asc(e.KeyChar)
            Case 48 To 57, 8, 13, 44, 46

            Case Else
                e.KeyChar = Chr(0)
        End Select
        If e.KeyChar = Chr(13) Then ToolStrip1.Focus()
    End Sub

    ''' <summary>
    ''' Does nothing while lblidcuenta reads 0. Otherwise it unlocks the initial balance box and the
    ''' save and cancel buttons, and locks the grids and other commands until one of those two is
    ''' used.
    ''' </summary>
    Private Sub Tlcedit_Click(sender As Object, e As EventArgs) Handles tlcedit.Click
        If Val(lblidcuenta.Text) = 0 Then Exit Sub
        txtsaldoinicia.Enabled = True
        t1.Enabled = False
        t2.Enabled = False
        t3.Enabled = False
        t4.Enabled = False
        tleditc.Enabled = False
        tlcremove.Enabled = False
        tladd.Enabled = False
        tlegreso.Enabled = False
        tlcedit.Enabled = False
        tlcsave.Enabled = True
        tlccancel.Enabled = True
        tlpcuenta.Enabled = False

        db1.Enabled = False
        db2.Enabled = False
        txtsaldoinicia.Focus()
    End Sub
    ''' <summary>
    ''' Each of t1–t4 passes its own code to LeerMovimientos: t1 passes 2, t2 passes 0, t3 passes 1
    ''' and t4 passes 3.
    ''' </summary>
    Private Sub T2_Click(sender As Object, e As EventArgs) Handles t2.Click
        LeerMovimientos(0)
    End Sub

    Private Sub T3_Click(sender As Object, e As EventArgs) Handles t3.Click
        LeerMovimientos(1)

    End Sub

    Private Sub T4_Click(sender As Object, e As EventArgs) Handles t4.Click
        LeerMovimientos(3)
    End Sub

    Private Sub T1_Click(sender As Object, e As EventArgs) Handles t1.Click
        LeerMovimientos(2)

    End Sub

    ''' <summary>
    ''' After confirmation, shows Paneladd with the selected row (Slrow1) loaded into its fields,
    ''' locks the other commands and sets Isedit to 1. Each field's Tag keeps the row's original
    ''' value while its Text is edited, and cmbfrom.Tag gets the row's KeyCtrl.
    ''' </summary>
    Private Sub Tleditc_Click(sender As Object, e As EventArgs) Handles tleditc.Click
        If db2.Rows.Count = 0 Then Exit Sub
        Dim boton As Short = MsgBox("¿Seguro que desea Modificar este Registro Ref. # " & db2.Item(2, Slrow1).Value & "?", vbQuestion + vbYesNo, "Modificar Registro Historico")
        If boton = vbNo Then Exit Sub

        Paneladd.Visible = True
        Paneladd.Top = 62
        Paneladd.Left = 4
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

        date2.Value = CDate(db2.Item(0, Slrow1).Value)
        date2.Tag = (db2.Item(0, Slrow1).Value)
        cmbopera.Text = db2.Item(1, Slrow1).Value
        cmbopera.Tag = (db2.Item(1, Slrow1).Value)
        txtref.Text = db2.Item(2, Slrow1).Value
        txtref.Tag = (db2.Item(2, Slrow1).Value)
        cmbfrom.Tag = (db2.Item(7, Slrow1).Value)
        ' The amount comes from the column matching the row's sign, and lbltipoOpera.Tag receives
        ' the opposite sign.
        If db2.Item(6, Slrow1).Value = "+" Then
            lbltipoOpera.Text = "Ingreso (+)"
            lbltipoOpera.Tag = "-"
            txtmontobs.Text = db2.Item(3, Slrow1).Value
            txtmontobs.Tag = (db2.Item(3, Slrow1).Value)
        Else
            lbltipoOpera.Text = "Egreso (-)"
            lbltipoOpera.Tag = "+"
            txtmontobs.Text = db2.Item(4, Slrow1).Value
            txtmontobs.Tag = (db2.Item(4, Slrow1).Value)
        End If

        listarTRans(lbltipoOpera.Text)
        Isedit = 1
        tbl1.RowStyles(0).Height = 191
        cmbopera.Focus()
    End Sub

    ''' <summary>
    ''' Removes the selected row, saves the file and reloads. For a month other than the current one
    ''' it needs two confirmations plus Seguro(83, ...) leaving HrespA True, and then only the file
    ''' changes. In the current month the bank's btotal in the database is reversed by the row's
    ''' amount first.
    ''' </summary>
    Private Sub Tlcremove_Click(sender As Object, e As EventArgs) Handles tlcremove.Click
        If db2.Rows.Count = 0 Then Exit Sub
        tleditc.Enabled = False
        tlcremove.Enabled = False
        If db2.Rows.Count < 1 Then Exit Sub

        Dim fecha As DateTime
        fecha = CDate(eformatTime(Main.LblFecaja.Text))
        ' Builds a key in the same form as Lblmoving: the first three letters of Dev_Mes's month
        ' name in upper case, a hyphen and the year.
        Dim Mc As String = Microsoft.VisualBasic.Left(Dev_Mes(fecha.Month), 3).ToUpper & "-" & fecha.Year
        Dim isHistoryEdit As Boolean = False
        If Mc <> Lblmoving.Text Then
            MsgBox("¡Esta Conciliación esta en un Mes distinto al Actual " & Mc & "!", MsgBoxStyle.Exclamation, "Conciliaciones Bancarias Históricas")
            Dim boton As Short = MsgBox("¿Desea continuar con esta modificación?", vbQuestion + vbYesNo, "Modificar o Registrar en Mes Histórico")
            If boton = vbNo Then Exit Sub
            Seguro(83, "Eliminar Registro Ref. # " & db2.Item(2, Slrow1).Value & " en conciliación de Mes anterior " & Lblmoving.Text)
            If HrespA = False Then
                Exit Sub
            End If
            MsgBox("¡Estos cambios no afectarán el valor actual del Saldo de la Cuenta, solo afectarán la Conciliación!", MsgBoxStyle.Information, "Modificación Histórica de Conciliación")
            isHistoryEdit = True

        Else
            Dim boton As Short = MsgBox("¿Seguro que desea Eliminar este Registro Ref. # " & db2.Item(2, Slrow1).Value & "?", vbQuestion + vbYesNo, "Eliminar Registro Historico")
            If boton = vbNo Then Exit Sub

        End If

        Dim strComp(4) As String

        strComp(0) = db2.Item(0, Slrow1).Value
        strComp(1) = db2.Item(1, Slrow1).Value
        strComp(2) = db2.Item(2, Slrow1).Value
        strComp(3) = db2.Item(6, Slrow1).Value 'Tipo Incremento
        Dim montoremov As Double
        If strComp(3) = "+" Then
            If IsNumeric(db2.Item(3, Slrow1).Value) = True Then montoremov = CDbl(db2.Item(3, Slrow1).Value)
        Else
            If IsNumeric(db2.Item(4, Slrow1).Value) = True Then montoremov = CDbl(db2.Item(4, Slrow1).Value)
        End If
        ' The update reverses the row: removing an income subtracts it and removing an expense
        ' adds it back. E.g. an expense of 25.5 gives 'btotal = btotal +25.5'.
        Dim btotalAdd As String = "-"
        If strComp(3) = "-" Then btotalAdd = "+" Else btotalAdd = "-"

        If isHistoryEdit = False Then


            ' Commas become dots so a decimal comma from the current culture still forms a valid
            ' SQL number. If the update fails, the grid and file are left unchanged.
            If CrearVarios("update banco set btotal = btotal " & btotalAdd & Replace(CStr(montoremov), ",", ".") & " where bid ='" & Val(lblidcuenta.Text) & "';", 0) = False Then

                MsgBox("Imposible Modificar este Registro", MsgBoxStyle.Exclamation, "Error al Modificar")
                Exit Sub
            End If
            Dim keyTra As String = Microsoft.VisualBasic.Left(db2.Item(7, Slrow1).Value, 5)


        End If




        If db2.Rows.Count > 1 Then

            db2.Rows.RemoveAt(Slrow1)
        Else
            db2.Rows.Clear()
        End If
        ' The remaining rows are saved with the current initial balance, then FindBank and
        ' AbrirMovBanks reload the account and grid so balances are recomputed.
        GuardarDatosBancoTodo(Val(lblidcuenta.Text), Lblmoving.Text, CDbl(txtsaldoinicia.Text))

        FindBank(Val(lblidcuenta.Text))
        AbrirMovBanks(Val(lblidcuenta.Text), Lblmoving.Text)

    End Sub

    ''' <summary>
    ''' Uses the same key filter as the initial balance box, but Enter moves focus to btnadd.
    ''' </summary>
    Private Sub Txtmontobs_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtmontobs.KeyPress

        If e.KeyChar = Chr(46) Or e.KeyChar = Chr(44) Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
        Select Case Asc(e.KeyChar)
            Case 48 To 57, 8, 13, 44, 46

            Case Else
                e.KeyChar = Chr(0)
        End Select
        If e.KeyChar = Chr(13) Then btnadd.Focus()
    End Sub

    ''' <summary>
    ''' Enter moves focus through the entry panel in the order date2, cmbopera, txtref, cmbfrom.
    ''' </summary>
    Private Sub cmbopera_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cmbopera.KeyPress
        If e.KeyChar = Chr(13) Then
            txtref.Focus()
        End If
    End Sub

    Private Sub Txtref_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtref.KeyPress
        If e.KeyChar = Chr(13) Then
            cmbfrom.Focus()
        End If
    End Sub

    Private Sub date2_KeyPress(sender As Object, e As KeyPressEventArgs) Handles date2.KeyPress
        If e.KeyChar = Chr(13) Then
            cmbopera.Focus()
        End If
    End Sub
End Class
