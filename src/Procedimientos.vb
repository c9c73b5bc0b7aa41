''' <summary>
''' A form for finding, editing and saving a guarantee letter ("carta aval") tied to a patient.
''' PreparoEntorno fills the fields from the caller and can trigger LocaleCartaFind, which reads the
''' letter from acartas and then calls LocalPaciente to refill the patient's identity from
''' pacientes. Both lookups share the module-level connection, command, adapter and MyData table,
''' and each opens and closes the connection itself. Donderesondo holds the caller mode: in mode 2,
''' accepting or saving copies the letter fields into PagoNew. Pressing Enter moves focus through
''' the fields in a fixed chain that ends at Button1.
''' </summary>
Public Class Procedimientos
    ''' <summary>
    ''' Caller mode set by PreparoEntorno; only the value 2 has an effect, sending the letter fields
    ''' to PagoNew when the form is accepted or saved.
    ''' </summary>
    Dim Donderesondo As Byte = 0
    ReadOnly Esther As New Prod_listados
    Dim Idfocus As Byte
    Friend Sub PreparoEntorno(ndon As Byte, idPaciente As Integer, nrif As String, nnombre As String, ncarta As String, nintervention As String, nseguro As String, nfechadesde As String, nfechaHasta As String, nroHistoria As String)
        Donderesondo = ndon
        lblIdPaciente.Text = idPaciente
        lblCartaAvalOriginal.Text = ncarta
        Txtci.Text = nrif
        TxtCliente.Text = nnombre
        lblHistoriaNro.Text = nroHistoria
        TxtDateEmite.Text = nfechadesde
        TxtDateVence.Text = nfechaHasta
        TxtCartaAval.Text = ncarta
        TxtIntervencion.Text = nintervention
        TxtSeguro.Text = nseguro
        ' An empty intervention means the caller has only the letter number, so the letter is
        ' looked up; LimpiarDatos inside that lookup then discards the rif, name and dates just
        ' passed in.
        If nintervention = "" Then
            LocaleCartaFind(ncarta, Val(lblIdPaciente.Text))
        End If
    End Sub
    ''' <summary>
    ''' Returns False for id 0 or a failed connection; when a row exists, it overwrites rif, name
    ''' and history number in upper case.
    ''' </summary>
    Private Function LocalPaciente(ByVal bfind As Integer) As Boolean
        LocalPaciente = False
        If bfind = 0 Then Exit Function
        If ConectaLe(Ser_localHost, UserDordaBexRoot, PassDordaBexRoot, DBGlobal) = False Then LocalPaciente = False : Exit Function
        MyData = New DataTable
        MyCommand.Connection = CoN
        Dim wherA As String = " where cid=" & bfind
        MyCommand.CommandText = "Select crif, cnombre, chistoria from pacientes" & wherA
        Dim ncarta As Boolean = False
        MyAdapter.SelectCommand = MyCommand
        Try
            MyAdapter.Fill(MyData)
            If MyData.Rows.Count > 0 Then
                Txtci.Text = MyData.Rows(0).Item("crif").ToString().ToUpper
                TxtCliente.Text = MyData.Rows(0).Item("cnombre").ToString().ToUpper
                lblHistoriaNro.Text = MyData.Rows(0).Item("chistoria").ToString().ToUpper
            End If
            ' The connection is closed before returning so that the next lookup can reopen the
            ' shared CoN.
            CN_Close(CoN)
            LocalPaciente = ncarta
        Catch ex As Exception
            CN_Close(CoN)
            LocalPaciente = False
        End Try
    End Function
    ''' <summary>
    ''' Leaves TxtCartaAval and lblIdPaciente untouched, so a lookup that follows can still use the
    ''' letter number and patient id.
    ''' </summary>
    Public Sub LimpiarDatos()
        lblCartaAvalOriginal.Text = 0
        lblHistoriaNro.Text = ""
        Txtci.Clear()
        TxtCliente.Clear()
        TxtIntervencion.Clear()
        TxtSeguro.Clear()
        TxtDateEmite.Text = Main.LblFecaja.Text
        TxtDateVence.Text = Main.LblFecaja.Text
    End Sub
    ''' <summary>
    ''' Returns True only when a row matches both the letter text, escaped with
    ''' MySqlHelper.EscapeString, and the integer patient id; an empty letter returns False without
    ''' querying.
    ''' </summary>
    Friend Function LocaleCartaFind(ByVal bfind As String, ByVal idpcaiente As Integer) As Boolean
        LocaleCartaFind = False
        If bfind = "" Then Exit Function
        If ConectaLe(Ser_localHost, UserDordaBexRoot, PassDordaBexRoot, DBGlobal) = False Then LocaleCartaFind = False : Exit Function
        MyData = New DataTable
        MyCommand.Connection = CoN
        MyCommand.CommandText = "select * from acartas where aval='" & MySql.Data.MySqlClient.MySqlHelper.EscapeString(bfind) & "' and aidpaciente=" & idpcaiente
        MyAdapter.SelectCommand = MyCommand
        Dim ncarta As Boolean = False
        Try
            MyAdapter.Fill(MyData)
            ' Runs even when no row matched, so a miss still wipes intervention, insurer and
            ' patient data and resets both dates.
            LimpiarDatos()
            If MyData.Rows.Count > 0 Then
                lblCartaAvalOriginal.Text = MyData.Rows(0).Item("aval").ToString
                ncarta = True
                ' Blanked here so that LocalPaciente refills them from pacientes for the letter's
                ' own patient.
                Txtci.Text = ""
                TxtCliente.Text = ""
                lblIdPaciente.Text = Val(MyData.Rows(0).Item("aidpaciente").ToString)
                TxtIntervencion.Text = MyData.Rows(0).Item("ainterviene").ToString
                TxtSeguro.Text = MyData.Rows(0).Item("aseguro").ToString
                TxtDateEmite.Text = FechaFormatedCustomFromYMD(MyData.Rows(0).Item("afecha").ToString)
                TxtDateVence.Text = FechaFormatedCustomFromYMD(MyData.Rows(0).Item("vfecha").ToString)
            End If
            ' Closed before LocalPaciente opens its own connection on the same CoN. After a miss
            ' lblIdPaciente keeps its old value, for example 15, so patient 15's data is still
            ' reloaded.
            CN_Close(CoN)
            'buscar datos paciente
            If Val(lblIdPaciente.Text) > 0 Then
                LocalPaciente(Val(lblIdPaciente.Text))
            End If

            LocaleCartaFind = ncarta
        Catch ex As Exception
            CN_Close(CoN)
            LocaleCartaFind = False
        End Try
    End Function

    Private Sub Procedimientos_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ToolHead.BackColor = MyColorDordaBex
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Mode 1 does nothing; in either case the form is closed and disposed, so it cannot be
        ' reused afterwards.
        If Donderesondo = 1 Then

        ElseIf Donderesondo = 2 Then
            'modificar el formulario de pago
            PagoNew.txtcarta.Text = TxtCartaAval.Text
            PagoNew.txtCartaEmite.Text = TxtDateEmite.Text
            PagoNew.txtCartaVence.Text = TxtDateVence.Text
            PagoNew.txtinterv.Text = TxtIntervencion.Text
        End If
        Me.Close()
        Me.Dispose()
    End Sub

    Private Sub TxtCartaAval_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtCartaAval.KeyPress
        ' Enter runs the lookup with the typed letter and the current patient id, then moves on to
        ' the intervention field.
        If e.KeyChar = Chr(13) Then
            LocaleCartaFind(TxtCartaAval.Text, Val(lblIdPaciente.Text))
            TxtIntervencion.Focus()
        End If
    End Sub

    Private Sub Procedimientos_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        TxtCartaAval.Focus()
    End Sub

    Private Sub TxtCliente_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtCliente.KeyPress
        ' Focus chain on Enter: client, letter, intervention, insurer, issue date, expiry date,
        ' then the accept button.
        If e.KeyChar = Chr(13) Then TxtCartaAval.Focus()
    End Sub

    Private Sub TxtIntervencion_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtIntervencion.KeyPress
        If e.KeyChar = Chr(13) Then TxtSeguro.Focus()
    End Sub

    Private Sub TxtSeguro_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtSeguro.KeyPress
        If e.KeyChar = Chr(13) Then TxtDateEmite.Focus()
    End Sub

    Private Sub TxtdateEmite_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtDateEmite.KeyPress
        If e.KeyChar = Chr(13) Then TxtDateVence.Focus()
    End Sub

    Private Sub Txtdatevence_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtDateVence.KeyPress
        If e.KeyChar = Chr(13) Then Button1.Focus()
    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        ' Opens the on-screen keyboard, passing this form's title.
        KeyboardNew.PrepararKeyBoard(False, Me.Text)
        KeyboardNew.Show()
    End Sub

    ''' <summary>
    ''' Closes the on-screen keyboard first so that it does not outlive this form.
    ''' </summary>
    Private Sub Procedimientos_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        CerrarTeclado()
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Función dedicada a verificar si el teclado(KeyBoardNew) de palabras esta abierto, y si esta creado, si lo esta lo elimina
    ''' </summary>
    Public Sub CerrarTeclado()
        If FormIsOpenYet("KeyBoardnew") Then
            KeyboardNew.Close()
            KeyboardNew.Dispose()
        End If

    End Sub

    ''' <summary>
    ''' Saving needs a letter, a client name, an intervention and a nonzero patient id; any blank
    ''' silently cancels, and only the missing id shows a message.
    ''' </summary>
    Private Sub TlIncluir_Click(sender As Object, e As EventArgs) Handles TlIncluir.Click
        If TxtCartaAval.Text = "" Then Exit Sub
        If TxtCliente.Text = "" Then Exit Sub
        If TxtIntervencion.Text = "" Then Exit Sub
        If Val(lblIdPaciente.Text) = 0 Then MsgBox("¡No se puede almacenar una Carta Aval sin un ID de paciente!", vbExclamation, "Debe existir un paciente registrado") : Exit Sub
        ' In mode 2, PagoNew receives the values before the save, even if the save then fails.
        If Donderesondo = 1 Then

        ElseIf Donderesondo = 2 Then
            'modificar el formulario de pago
            PagoNew.txtcarta.Text = TxtCartaAval.Text
            PagoNew.txtCartaEmite.Text = TxtDateEmite.Text
            PagoNew.txtCartaVence.Text = TxtDateVence.Text
            PagoNew.txtinterv.Text = TxtIntervencion.Text
        End If
        If Inst_CreaEditaCartaAval(TxtCartaAval.Text, Val(lblIdPaciente.Text), TxtCartaAval.Text, Val(lblIdPaciente.Text), TxtDateEmite.Text, TxtDateVence.Text, TxtIntervencion.Text, TxtSeguro.Text) = True Then
            ' The lookup after the save reloads the stored row; the success message appears only
            ' when it is found.
            If LocaleCartaFind(TxtCartaAval.Text, Val(lblIdPaciente.Text)) = True Then MsgBox("¡Carta Aval creada Satisfactoriamente!", vbInformation + vbOKOnly, "Carta Aval almacenada")
            ' Closes the form through Button1, which in mode 2 copies the same values into PagoNew
            ' again.
            Button1.PerformClick()
        End If
    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        ' Closes the form without copying anything to PagoNew; FormClosing still closes the
        ' keyboard.
        Me.Close()
    End Sub
End Class
