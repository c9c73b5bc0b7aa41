' Runs the expense-entry form: it closes it, shows the four VAT rates, resets the entry fields to
' defaults, loads accounts from the cucontable table into two combo boxes, seeds default accounts
' and moves focus between fields on Enter. Both account loaders open a connection with ConectaLe,
' fill the shared MyData table through the shared MyCommand and MyAdapter, and call CN_Close on
' both the success and the error path. CreateCgastosAuto inserts the default accounts and then
' reloads cmbgastos through ListadodeCuentas.
Partial Public Class gastos
    Inherits System.Windows.Forms.Form


    Private Sub SalirToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SalirToolStripMenuItem.Click

        Me.Close()
        Me.Dispose()

    End Sub

    ''' <summary>
    ''' This handler runs on every close, including the menu exit, so the form is disposed however
    ''' it was closed.
    ''' </summary>
    Private Sub Gastos_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub


    ''' <summary>
    ''' Stores the four rates in LocalIva slots 0 to 3 and shows each one twice, once as a base
    ''' label and once with IVApais. For example, iv1 = 8 gives "Base Imp 08.00" and
    ''' "&lt;IVApais&gt; a 08.00", because the "00.00" format pads to two integer digits.
    ''' </summary>
    Private Sub RellenarIva(ByVal iv1 As Double, ByVal iv2 As Double, ByVal iv3 As Double, ByVal iv4 As Double)

        Dim ev As String = "Base Imp "
        LocalIva(0) = iv1
        LocalIva(1) = iv2
        LocalIva(2) = iv3
        LocalIva(3) = iv4

        Label37.Text = ev & Format(LocalIva(0), "00.00")
        Label23.Text = ev & Format(LocalIva(1), "00.00")
        Label24.Text = ev & Format(LocalIva(2), "00.00")
        Label27.Text = ev & Format(LocalIva(3), "00.00")

        Label42.Text = DevTaxNameSTR(5)

        lblpigtf.Text = ""

        Label2.Text = IVApais.ToString & " a " & Format(LocalIva(0), "00.00")
        Label3.Text = IVApais.ToString & " a " & Format(LocalIva(1), "00.00")
        Label5.Text = IVApais.ToString & " a " & Format(LocalIva(2), "00.00")
        Label18.Text = IVApais.ToString & " a " & Format(LocalIva(3), "00.00")

    End Sub

    Private Sub LIMPIAR_tODOS()

        ' The emission and application dates both reset to the cash date shown on Main, and the
        ' due date copies the emission value.
        txtdateemite.Text = Trim(Main.LblFecaja.Text)
        txtdateaplica.Text = Trim(Main.LblFecaja.Text)
        txtdatevence.Value = txtdateemite.Value

        txtbase1.Text = 0
        txtbase2.Text = 0
        txtbase3.Text = 0
        txtbase4.Text = 0

        txtexento.Text = 0


        txtpercibido.Text = 0
        txtigtf.Text = 0
        cmbgastos.Text = ""

        txtdescribo.Text = ""
        txtprov.Text = ""
        txtrifprov.Clear()
        txtidprov.Clear()

        lblcompran.Text = "0"
        lbldoc1.Text = "Documento No fiscal"


        cmbcaracteristicas.Text = DevolverCaracteristicasSTR(0)
        lblpagadodeuda.Text = 0
        cmbdeudadefine.Text = DevolverDeudadefineSTR(0)
        cmbtipodoc.Text = TipoDocCompraGastosSTR(0)
        cmbcondicion.Text = LoDevConditionSTR(0)
        lblpgonc.Text = "No Definido"
        lblpgonc.Tag = 20
        cmbtipomenda.Text = Mone.ToString
        txttasacambio.Text = 0
        btnpagos.Enabled = False
        ' Payment labels are cleared before Sumarcompra runs, so the recomputed totals start from
        ' zero paid.
        ClearPagosNC()
        Sumarcompra()
        txtnumfac.Clear()
        txtcontrol.Clear()
        txtna.Clear()

    End Sub

    ''' <summary>
    ''' The return type is undeclared, so it is Object. It returns True only when at least one row
    ''' was loaded, and False when the connection fails, the table is empty or an exception occurs.
    ''' Each item reads "id - DESCRIPTION", so row (3, "Alquiler") becomes "3 - ALQUILER".
    ''' </summary>
    Friend Function ListadodeCuentas()

        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then
            Return False
        End If

        ' Clearing before the query means a failed or empty load leaves the combo empty rather
        ' than showing stale entries.
        Me.cmbgastos.Items.Clear()

        Try

            MyData = New DataTable
            MyCommand.Connection = CoN
            MyCommand.CommandText = "select ccid, ccdescribe from cucontable order by ccdescribe asc;"
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            Dim ccFind As Boolean = False
            If MyData.Rows.Count > 0 Then

                Dim i As Integer

                For i = 0 To MyData.Rows.Count - 1
                    Me.cmbgastos.Items.Add(MyData.Rows(i).Item("ccid").ToString & " - " & MyData.Rows(i).Item("ccdescribe").ToString.ToUpper)
                Next i
                ccFind = True
                ' The custom-account entry always comes after the real accounts, and it is added
                ' only when rows exist.
                Me.cmbgastos.Items.Add("¡Personalizar la Cuenta!")

            End If
            CN_Close(CoN)
            Return ccFind

        Catch ex As Exception

            CN_Close(CoN)
            Return False

        End Try

    End Function
    Private Function ListadodeCuentasAqui()

        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then
            Return False
        End If

        Me.cmbtiposall.Items.Clear()
        Me.cmbtiposall.Items.Add("0 - Todos")

        Try

            MyData = New DataTable
            MyCommand.Connection = CoN
            MyCommand.CommandText = "select ccid, ccdescribe from cucontable order by ccdescribe asc;"
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            Dim ccFind As Boolean = False

            If MyData.Rows.Count > 0 Then

                Dim i As Integer

                For i = 0 To MyData.Rows.Count - 1
                    Me.cmbtiposall.Items.Add(MyData.Rows(i).Item("ccid").ToString & " - " & MyData.Rows(i).Item("ccdescribe").ToString.ToUpper)
                Next i
                ccFind = True

            End If
            CN_Close(CoN)
            Return ccFind

        Catch ex As Exception
            CN_Close(CoN)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Inserts nine default accounts in one statement, each with ccsub 0 and the cash-date text
    ''' built into the SQL. It refreshes cmbgastos only when the insert succeeds, and ignores the
    ''' result of that refresh.
    ''' </summary>
    Private Function CreateCgastosAuto() As Boolean

        If CrearVarios("INSERT INTO cucontable(ccdescribe, ccsub, ccfecha) VALUES('Alquiler',0,'" & Main.LblFecaja.Text & "'),('Fletes y Encomiendas',0,'" & Main.LblFecaja.Text & "'),('Gastos del Local',0,'" & Main.LblFecaja.Text & "'), ('Gastos Administrativos',0,'" & Main.LblFecaja.Text & "'), ('Mercancías',0,'" & Main.LblFecaja.Text & "'), ('Moviliario y Equipos',0,'" & Main.LblFecaja.Text & "'), ('Propaganda y Publicidad',0,'" & Main.LblFecaja.Text & "'), ('Papeleria y Art. de Oficina',0,'" & Main.LblFecaja.Text & "'),('Servicios Básicos',0,'" & Main.LblFecaja.Text & "');", 0) = True Then
            ListadodeCuentas()
            Return True
        Else
            Return False
        End If

    End Function

    Sub ClearPagosNC()

        lblpagado.Text = My_Formati(0, decTot, 1)
        lblchequestyle.Text = 0
        lblfulprot.Text = ""

    End Sub

    ''' <summary>
    ''' Any rate text that is not numeric becomes 0. The currency label takes Monex1 or Monex2 when
    ''' the combo text matches one of them; otherwise, including empty text, it falls back to Mone.
    ''' The result is copied into lblformat and Label1.
    ''' </summary>
    Private Sub DeterminaElCambio()

        If IsNumeric(txttasacambio.Text) = False Then
            txttasacambio.Text = 0
        End If

        If cmbtipomenda.Text = Monex1.ToString Then
            Label162.Text = Monex1.ToString
        ElseIf cmbtipomenda.Text = Monex2.ToString Then
            Label162.Text = Monex2.ToString
        Else
            Label162.Text = Mone.ToString
        End If
        lblformat.Text = Label162.Text
        Label1.Text = lblformat.Text

    End Sub

    Private Sub Txtvence_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtdatevence.KeyPress

        If e.KeyChar = Chr(13) Then

            txtdateaplica.Focus()

        End If

    End Sub

    Private Sub Txtemite_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtdateemite.KeyPress

        If e.KeyChar = Chr(13) Then

            ' A condition that maps to 0 copies the emission date into the due date and skips the
            ' due-date field; any other condition sends focus to the due date.
            If LoDevConditionINT(cmbcondicion.Text) = 0 Then
                txtdatevence.Value = txtdateemite.Value
                txtdateaplica.Focus()
            Else
                txtdatevence.Focus()
            End If

        End If

    End Sub

    Private Sub Txtemite_LostFocus(sender As Object, e As EventArgs) Handles txtdateemite.LostFocus

        ' Leaving the field applies the same rule: condition 0 copies the date, and otherwise the
        ' due-date picker is enabled for input.
        If LoDevConditionINT(cmbcondicion.Text) = 0 Then
            txtdatevence.Text = CDate(eformatTime((txtdateemite.Text)))
        Else
            txtdatevence.Enabled = True
        End If

    End Sub

    Private Sub Txtnumfac_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtnumfac.KeyPress

        If e.KeyChar = Chr(13) Then
            txtcontrol.Focus()
        End If

    End Sub

    Private Sub Txtcontrol_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtcontrol.KeyPress

        If e.KeyChar = Chr(13) Then
            ' Enter skips txtna while it is disabled and jumps straight to txtnvinculotne.
            If txtna.Enabled = True Then
                txtna.Focus()
            Else
                txtnvinculotne.Focus()
            End If
        End If

    End Sub

End Class
