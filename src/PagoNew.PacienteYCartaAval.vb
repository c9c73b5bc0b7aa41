' Payment-form logic that looks up a patient, then that patient's "carta aval" letter, and shows a
' one-line summary of the letter. Pressing Enter in TxtciPaciente runs LocalPaciente, which fills
' the patient fields and lblidPciente and, on success, moves focus to txtcarta. Enter there runs
' CartasFind with that id; if no letter is found, the Procedimientos dialog opens with the current
' field values. MOstrarCartaAval builds the summary from the fields CartasFind fills, and the
' focus handlers swap placeholder text in and out of the search boxes.
Partial Public Class PagoNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The patient fields are cleared before the lookup, so a miss or an exception leaves them
    ''' empty. The op flag goes unchanged to ObtenerDatosPacientes.
    ''' </summary>
    Friend Function LocalPaciente(ByVal bfind As String, op As Boolean) As Boolean
        Dim toparray As String
        txtCedulaPaciente.Clear()
        TxtPnombre.Clear()

        lblhistoria.Text = ""
        ' Resetting the id to 0 means Val(lblidPciente.Text) in txtcarta_KeyPress yields 0 when no
        ' patient is loaded.
        lblidPciente.Text = 0

        LocalPaciente = False
        Try
            toparray = ObtenerDatosPacientes(bfind, op)
            If Not toparray = "" Then
                ' Fields are read by position: 0 id, 1 name, 2 cédula, 6 historia. A record with
                ' fewer than seven parts throws, and the Catch returns False.
                Dim Playarray() As String = Split(toparray, "|")

                txtCedulaPaciente.Text = Playarray(2)
                TxtPnombre.Text = Playarray(1)
                lblhistoria.Text = Playarray(6)
                lblidPciente.Text = Playarray(0)
                LocalPaciente = True
            End If
        Catch ex As Exception
            LocalPaciente = False
        End Try
    End Function

    ''' <summary>
    ''' Matches on both the letter number and the patient id, and reads only the first returned row.
    ''' </summary>
    Friend Function CartasFind(ByVal bfind As String, idpcaiente As Integer) As Boolean

        If bfind = "" Then Return False
        ' An empty search or a failed connection returns False before the letter fields are
        ' cleared, so they keep their earlier values.
        If Not ConectaLe(Ser_localHost, UserDordaBexRoot, PassDordaBexRoot, DBGlobal) Then Return False
        MyData = New DataTable
        MyCommand.Connection = CoN
        MyCommand.CommandText = "select * from acartas where aval=@aval and aidpaciente=" & idpcaiente
        MyCommand.Parameters.Clear()
        MyCommand.Parameters.AddWithValue("@aval", bfind)

        MyAdapter.SelectCommand = MyCommand
        Try
            MyAdapter.Fill(MyData)
            Dim retval As Boolean = False

            ' Clearing happens before the row check, so a miss leaves txtinterv empty and
            ' MOstrarCartaAval shows "Sin datos de seguro".
            txtCartaEmite.Text = ""
            txtCartaVence.Text = ""
            txtinterv.Text = ""
            lblLineCarta.Text = ""
            lblSeguro.Text = ""

            If MyData.Rows.Count > 0 Then


                txtCartaEmite.Text = FechaFormatedCustomFromYMD(MyData.Rows(0).Item("afecha").ToString)
                txtCartaVence.Text = FechaFormatedCustomFromYMD(MyData.Rows(0).Item("vfecha").ToString)

                txtinterv.Text = MyData.Rows(0).Item("ainterviene").ToString


                lblSeguro.Text = MyData.Rows(0).Item("aseguro").ToString
                retval = True


            End If
            CN_Close(CoN)
            ' Refreshes the summary on both a hit and a miss.
            MOstrarCartaAval()
            Return retval
        Catch ex As Exception
            CN_Close(CoN)
            Return False
        End Try
    End Function


    Private Sub TxtSearch_GotFocus(sender As Object, e As EventArgs) Handles TxtSearch.GotFocus

        ' The placeholder is the country id followed by " Cliente", for example "3 Cliente" when
        ' IDpais is 3.
        If TxtSearch.Text = IDpais.ToString & " Cliente" Then
            TxtSearch.Text = ""
        End If
    End Sub
    Private Sub TxtSearch_LostFocus(sender As Object, e As EventArgs) Handles TxtSearch.LostFocus
        If TxtSearch.Text = "" Then
            TxtSearch.Text = IDpais.ToString & " Cliente"
        End If
    End Sub
    Private Sub TxtciPaciente_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtciPaciente.KeyPress

        ' Permito solo numeros, guion y letras
        Select Case e.KeyChar
            ' Backspace (8), Enter (13), hyphen (45) and digits 48–57 pass unchanged. Enter must
            ' pass so the check below can see it.
            Case ChrW(8), ChrW(13), ChrW(45), ChrW(48) To ChrW(57)
            Case "a"c To "z"c
            Case "A"c To "Z"c
            Case Else
                ' Setting KeyChar to ChrW(0) stops the key from reaching the box.
                e.KeyChar = ChrW(0)
        End Select

        If e.KeyChar = Chr(13) Then
            If TxtciPaciente.Text <> "" Then
                ' Focus moves to the letter box only when the patient was found.
                If LocalPaciente(TxtciPaciente.Text, True) Then

                    txtcarta.Focus()

                End If

            End If
        End If
    End Sub
    Private Sub TxtciPaciente_GotFocus(sender As Object, e As EventArgs) Handles TxtciPaciente.GotFocus
        If TxtciPaciente.Text = "Cédula Paciente" Then
            TxtciPaciente.Clear()
        End If
    End Sub
    Private Sub TxtciPaciente_LostFocus(sender As Object, e As EventArgs) Handles TxtciPaciente.LostFocus
        If TxtciPaciente.Text = "" Then
            TxtciPaciente.Text = "Cédula Paciente"
        End If
    End Sub

    Private Sub txtcarta_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtcarta.KeyPress
        If e.KeyChar = Chr(13) Then
            If txtcarta.Text <> "" Then
                ' When the letter is not found, the dialog opens in mode 2 with the patient values
                ' and the letter fields as they now stand.
                If CartasFind(txtcarta.Text, Val(lblidPciente.Text)) = False Then
                    Procedimientos.PreparoEntorno(2, Val(lblidPciente.Text), txtCedulaPaciente.Text, TxtPnombre.Text, txtcarta.Text, txtinterv.Text, lblSeguro.Text, txtCartaEmite.Text, txtCartaVence.Text, lblhistoria.Text)
                    Procedimientos.ShowDialog()
                End If
            End If
            ' Focus moves on every Enter, whatever the lookup returned.
            txtCartaEmite.Focus()

            MOstrarCartaAval()
        End If
    End Sub

    Friend Sub MOstrarCartaAval()

        ' An empty txtinterv marks "no letter loaded".
        If txtinterv.Text = "" Then
            lblLineCarta.Text = "Sin datos de seguro"
            Exit Sub
        End If
        lblLineCarta.Text = "Fecha Carta: " & txtCartaEmite.Text & " - Vencimiento: " & txtCartaVence.Text & " Intervención: " & txtinterv.Text


    End Sub

    Private Sub txtcarta_GotFocus(sender As Object, e As EventArgs) Handles txtcarta.GotFocus

        If txtcarta.Text = "Carta Aval" Then
            txtcarta.Clear()
        End If

    End Sub
    Private Sub txtcarta_LostFocus(sender As Object, e As EventArgs) Handles txtcarta.LostFocus

        If txtcarta.Text = "" Then
            txtcarta.Text = "Carta Aval"
        End If

    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        CartasListados.PrepararEntorno(1, 0)
        CartasListados.ShowDialog()
    End Sub

    Private Sub MetodoPrincipalToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MetodoPrincipalToolStripMenuItem.Click

        ' Only one of the two methods is checked at a time: 0 selects the principal method and 1
        ' the secondary one.
        MetodoFacturaUNooDos = 0
        MetodoSecundarioToolStripMenuItem.Checked = False
        MetodoPrincipalToolStripMenuItem.Checked = True
    End Sub

    Private Sub MetodoSecundarioToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MetodoSecundarioToolStripMenuItem.Click
        MetodoFacturaUNooDos = 1
        MetodoSecundarioToolStripMenuItem.Checked = True
        MetodoPrincipalToolStripMenuItem.Checked = False

    End Sub

    Private Sub txtCedulaPaciente_TextChanged(sender As Object, e As EventArgs) Handles txtCedulaPaciente.TextChanged

    End Sub
End Class
