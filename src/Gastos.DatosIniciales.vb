' Code-behind for an expense entry form. It resets the fields to defaults, shows the tax rates on
' labels, and fills two combo boxes with the expense accounts stored in the cucontable table. It
' can also seed that table with a default set of accounts. Both list loaders follow the same path:
' they connect through ConectaLe, fill a new MyData table using the MyCommand/MyAdapter fields
' they share, build the combo items and close CoN. The key handlers move focus between date and
' document fields when Enter is pressed.
Imports System.Data
Imports MySql.Data
Imports MySql.Data.MySqlClient

Partial Public Class Gastos
    Inherits System.Windows.Forms.Form

    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Close()
        Me.Dispose()
    End Sub
    Private Sub Gastos_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    ''' <summary>
    ''' Stores the first three rates in LocalIva slots 0 to 2 and labels each one. The "00.00"
    ''' format pads the rate, so 8 shows as "Base Imp 08.00" and 16 shows as "Base Imp 16.00".
    ''' </summary>
    Private Sub RellenarIva(iv1 As Double, iv2 As Double, iv3 As Double, iv4 As Double)

        LocalIva(0) = iv1
        LocalIva(1) = iv2
        LocalIva(2) = iv3

        Dim myDe As String = "Base Imp "
        Label37.Text = myDe & Format(LocalIva(0), "00.00") : Label23.Text = myDe & Format(LocalIva(1), "00.00") : Label24.Text = myDe & Format(LocalIva(2), "00.00")

        Label42.Text = DevTaxNameSTR(5) : lblpigtf.Text = ""

        Label2.Text = IVApais.ToString & " a " & Format(LocalIva(0), "00.00")
        Label3.Text = IVApais.ToString & " a " & Format(LocalIva(1), "00.00")
        Label5.Text = IVApais.ToString & " a " & Format(LocalIva(2), "00.00")

    End Sub

    ''' <summary>
    ''' Returns the form to a blank entry. Dates take the till date, amounts become "0" and combos
    ''' take the first entry of each lookup helper.
    ''' </summary>
    Private Sub LIMPIAR_tODOS()

        txtdateemite.Text = Trim(Main.LblFecaja.Text)
        txtdateaplica.Text = Trim(Main.LblFecaja.Text)
        ' The due date starts equal to the emission date.
        txtdatevence.Value = txtdateemite.Value

        txtbase1.Text = CType(0, String) : txtbase2.Text = CType(0, String) : txtbase3.Text = CType(0, String)
        txtexento.Text = CType(0, String) : txtpercibido.Text = CType(0, String) : txtigtf.Text = CType(0, String)
        cmbgastos.Text = "" : txtdescribo.Text = ""

        txtprov.Text = "" : txtrifprov.Clear() : txtidprov.Clear() : LblCompran.Text = "0"
        lbldoc1.Text = "Documento No fiscal" : cmbcaracteristicas.Text = DevolverCaracteristicasSTR(0)
        lblpagadodeuda.Text = CType(0, String) : lblDefinition.Text = DevMonedaSTR(CuentasEnDivisasShort)
        cmbtipodoc.Text = TipoDocCompraGastosSTR(0) : cmbcondicion.Text = LoDevConditionSTR(0)

        LblSaldoFavProveedor.Text = CType(0, String)
        cmbtipomenda.Text = Mone.ToString : txttasacambio.Text = CType(0, String)
        txtnumfac.Clear() : txtcontrol.Clear() : txtna.Clear()

        ' Runs last so the totals are recomputed from the zeroed amount fields.
        Sumarcompra()

    End Sub


    ''' <summary>
    ''' Has no As clause, so it returns an Object holding a Boolean. The result is False when the
    ''' connection fails, when the table has no rows or when an exception is raised.
    ''' </summary>
    Friend Function ListadodeCuentas()

        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then Return False

        ' Runs only after a successful connection, so a failed connection leaves the previous
        ' items in place.
        cmbgastos.Items.Clear()
        Try

            Dim _return As Boolean = False

            MyData = New DataTable
            MyCommand.Connection = CoN
            MyCommand.CommandText = "select ccid, ccdescribe from cucontable order by ccdescribe asc;"
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            If MyData.Rows.Count > 0 Then
                For XXIX As Integer = 0 To MyData.Rows.Count - 1
                    ' Each row becomes "id - DESCRIPTION" with the description in upper case. For
                    ' example, id 3 "Alquiler" becomes "3 - ALQUILER".
                    cmbgastos.Items.Add((MyData.Rows(XXIX).Item("ccid").ToString & " - " & MyData.Rows(XXIX).Item("ccdescribe").ToString.ToUpper))
                Next
                _return = True
                ' The customise entry is appended after the accounts, and only when at least one
                ' account exists.
                cmbgastos.Items.Add("¡Personalizar la Cuenta!")
            Else
                _return = False
            End If

            CN_Close(CoN)

            Return _return

        Catch ex As Exception
            ' The connection is closed on the error path as well as on the normal path.
            CN_Close(CoN) : Return False
        End Try

    End Function

    Private Function ListadodeCuentasAqui()

        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then Return False
        cmbtiposall.Items.Clear() : cmbtiposall.Items.Add("0 - Todos")
        Try

            Dim _return As Boolean = False

            MyData = New DataTable
            MyCommand.Connection = CoN
            MyCommand.CommandText = "select ccid, ccdescribe from cucontable order by ccdescribe asc;"
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            If MyData.Rows.Count > 0 Then
                For XXIX As Integer = 0 To MyData.Rows.Count - 1
                    cmbtiposall.Items.Add((MyData.Rows(XXIX).Item("ccid").ToString & " - " & MyData.Rows(XXIX).Item("ccdescribe").ToString.ToUpper))
                Next
                _return = True
            Else
                _return = False
            End If

            CN_Close(CoN)

            Return _return

        Catch ex As Exception
            CN_Close(CoN) : Return False
        End Try

    End Function

    Private Function CreateCgastosAuto() As Boolean
        'Crear los Tipos de Gastos iniciales 
        Dim fechaCaja As String = MySqlHelper.EscapeString(Main.LblFecaja.Text)
        ' A single multi-row INSERT adds nine accounts, each with ccsub 0 and the escaped till
        ' date. On success the account combo is reloaded, and the reload's own result is ignored.
        If CrearVarios("INSERT INTO cucontable(ccdescribe, ccsub, ccfecha) VALUES" &
                "('Alquiler',0,'" & fechaCaja & "')," &
                "('Fletes y Encomiendas',0,'" & fechaCaja & "')," &
                "('Gastos del Local',0,'" & fechaCaja & "')," &
                " ('Gastos Administrativos',0,'" & fechaCaja & "')," &
                " ('Mercancías',0,'" & fechaCaja & "')," &
                " ('Mobiliario y Equipos',0,'" & fechaCaja & "')," &
                " ('Propaganda y Publicidad',0,'" & fechaCaja & "')," &
                " ('Papeleria y Art. de Oficina',0,'" & fechaCaja & "')," &
                "('Servicios Básicos',0,'" & fechaCaja & "');", 0) Then
            ListadodeCuentas()
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub DeterminaElCambio()

        ' Non-numeric rate text is replaced with "0" before the currency label is chosen.
        If IsNumeric(txttasacambio.Text) = False Then txttasacambio.Text = CType(0, String)

        ' Matches the chosen currency against Monex1 and then Monex2. Any other text falls back to
        ' Mone.
        If cmbtipomenda.Text = Monex1.ToString Then
            Label162.Text = Monex1.ToString
        ElseIf cmbtipomenda.Text = Monex2.ToString Then
            Label162.Text = Monex2.ToString
        Else
            Label162.Text = Mone.ToString
        End If

        lblformat.Text = Label162.Text

    End Sub

    Private Sub Txtvence_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtdatevence.KeyPress

        If e.KeyChar = Chr(13) Then txtdateaplica.Focus()

    End Sub

    Private Sub Txtemite_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtdateemite.KeyPress
        If e.KeyChar = Chr(13) Then
            ' In the single-line If, both statements before Else run when the condition code is 0.
            ' The due date copies the emission date and focus skips to the application date. Any
            ' other condition sends focus to the due date.
            If LoDevConditionINT(cmbcondicion.Text) = 0 Then txtdatevence.Value = txtdateemite.Value : txtdateaplica.Focus() Else txtdatevence.Focus()
        End If
    End Sub

    Private Sub Txtemite_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles txtdateemite.LostFocus
        ' Condition code 0 sets the due date from the formatted emission text. Any other condition
        ' enables the due date control for manual entry.
        If LoDevConditionINT(cmbcondicion.Text) = 0 Then txtdatevence.Text = CDate(eformatTime(txtdateemite.Text)) Else txtdatevence.Enabled = True
    End Sub

    Private Sub Txtnumfac_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtnumfac.KeyPress

        If e.KeyChar = Chr(13) Then txtcontrol.Focus()

    End Sub

    Private Sub Txtcontrol_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtcontrol.KeyPress
        ' Enter moves to txtna when it is enabled and otherwise to txtnvinculotne.
        If e.KeyChar = Chr(13) Then If txtna.Enabled = True Then txtna.Focus() Else txtnvinculotne.Focus()
    End Sub

End Class
