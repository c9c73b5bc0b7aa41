' Handles keyboard and focus events for the deposit text boxes on the purchase form, and checks
' the database for a purchase that is already recorded. It also converts purchase and application
' status codes to and from their display labels. In each deposit box, TextChanged calls sumarexis
' only while that box has focus and holds a numeric value. The database lookup uses the shared
' MyCommand, MyAdapter, MyData and CoN objects, and each path out of it closes the connection.
Imports System.Data
Imports System.Data.Common
Imports MySql.Data.MySqlClient
Imports MySql.Data

Partial Public Class compraspro
    Inherits System.Windows.Forms.Form

    Private Sub Txtdeposito9_LostFocus(sender As Object, e As EventArgs) Handles txtdeposito9.LostFocus
        If txtdeposito9.ReadOnly = True Then Exit Sub
        txtdeposito9.BackColor = SystemColors.Window
    End Sub

    Private Sub Txtdeposito10_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtdeposito10.KeyPress
        ' When the unit box matches DevUniMedidaStr(0), only digits, Backspace and Enter are
        ' accepted. Setting KeyChar to ChrW(0) throws the key away.
        If txtmide.Text = DevUniMedidaStr(0) Then
            Select Case e.KeyChar
                Case "0"c To "9"c, ControlChars.Back
                Case ControlChars.Cr
                Case Else
                    e.KeyChar = ChrW(0)
            End Select
        Else
            ' A period or comma first goes through Cambiadecimales. The filter below then lets
            ' either separator through, along with digits, Backspace and Enter.
            If e.KeyChar = "."c Or e.KeyChar = ","c Then e.KeyChar = Chr(Cambiadecimales(e.KeyChar))
            Select Case e.KeyChar
                Case "0"c To "9"c, ControlChars.Back, ControlChars.Cr, ","c, "."c
                Case Else
                    e.KeyChar = ChrW(0)
            End Select
        End If

        ' On Enter, focus goes to the lot box only when the lot checkbox is checked and its group
        ' is enabled. If the TyC option is checked and enabled, focus does not move. In any other
        ' case, focus goes to the add-product button.
        If e.KeyChar = ControlChars.Cr Then
            If chklote.CheckState = CheckState.Checked And GrpLote.Enabled = True Then
                txtlote.Focus()
            ElseIf chktyc.CheckState = CheckState.Checked And GrpTyC.Enabled = True Then
            Else
                btnagregaprod.Focus()
            End If
        End If

    End Sub

    Private Sub Txtdeposito10_GotFocus(sender As Object, e As EventArgs) Handles txtdeposito10.GotFocus
        If txtdeposito10.ReadOnly = True Then Exit Sub
        ' Selecting all the text on entry means typing replaces the old value. An empty box needs
        ' no selection.
        If txtdeposito10.Text <> "" Then
            txtdeposito10.SelectionStart = 0
            txtdeposito10.SelectionLength = txtdeposito10.Text.Length
        End If

        txtdeposito10.BackColor = Color.LightGreen
    End Sub

    Private Sub Txtdeposito10_LostFocus(sender As Object, e As EventArgs) Handles txtdeposito10.LostFocus
        If txtdeposito10.ReadOnly = True Then Exit Sub
        txtdeposito10.BackColor = SystemColors.Window
    End Sub

    Private Sub Txtexistencia_TextChanged(sender As Object, e As EventArgs) Handles txtexistencia.TextChanged
        ' The Focused guard limits recalculation to the user's own edits. Text set by code while
        ' another control has focus does not call sumarexis.
        If txtexistencia.Focused = False Then Exit Sub
        ' IsNumeric skips partial input such as an empty box, so sumarexis runs only on values
        ' that parse.
        If IsNumeric(txtexistencia.Text) = True Then sumarexis()
    End Sub

    ''' <summary>
    ''' Each deposit box from 1 to 10 repeats the same focus and numeric guard before calling
    ''' sumarexis.
    ''' </summary>
    Private Sub Txtdeposito1_TextChanged(sender As Object, e As EventArgs) Handles txtdeposito1.TextChanged
        If txtdeposito1.Focused = False Then Exit Sub
        If IsNumeric(txtdeposito1.Text) = True Then sumarexis()
    End Sub

    Private Sub Txtdeposito2_TextChanged(sender As Object, e As EventArgs) Handles txtdeposito2.TextChanged
        If txtdeposito2.Focused = False Then Exit Sub
        If IsNumeric(txtdeposito2.Text) = True Then sumarexis()
    End Sub

    Private Sub Txtdeposito3_TextChanged(sender As Object, e As EventArgs) Handles txtdeposito3.TextChanged
        If txtdeposito3.Focused = False Then Exit Sub
        If IsNumeric(txtdeposito3.Text) = True Then sumarexis()
    End Sub

    Private Sub Txtdeposito4_TextChanged(sender As Object, e As EventArgs) Handles txtdeposito4.TextChanged
        If txtdeposito4.Focused = False Then Exit Sub
        If IsNumeric(txtdeposito4.Text) = True Then sumarexis()
    End Sub

    Private Sub Txtdeposito5_TextChanged(sender As Object, e As EventArgs) Handles txtdeposito5.TextChanged
        If txtdeposito5.Focused = False Then Exit Sub
        If IsNumeric(txtdeposito5.Text) = True Then sumarexis()
    End Sub

    Private Sub Txtdeposito6_TextChanged(sender As Object, e As EventArgs) Handles txtdeposito6.TextChanged
        If txtdeposito6.Focused = False Then Exit Sub
        If IsNumeric(txtdeposito6.Text) = True Then sumarexis()
    End Sub

    Private Sub Txtdeposito7_TextChanged(sender As Object, e As EventArgs) Handles txtdeposito7.TextChanged
        If txtdeposito7.Focused = False Then Exit Sub
        If IsNumeric(txtdeposito7.Text) = True Then sumarexis()
    End Sub

    Private Sub Txtdeposito8_TextChanged(sender As Object, e As EventArgs) Handles txtdeposito8.TextChanged
        If txtdeposito8.Focused = False Then Exit Sub
        If IsNumeric(txtdeposito8.Text) = True Then sumarexis()
    End Sub

    Private Sub Txtdeposito9_TextChanged(sender As Object, e As EventArgs) Handles txtdeposito9.TextChanged
        If txtdeposito9.Focused = False Then Exit Sub
        If IsNumeric(txtdeposito9.Text) = True Then sumarexis()
    End Sub

    Private Sub Txtdeposito10_TextChanged(sender As Object, e As EventArgs) Handles txtdeposito10.TextChanged
        If txtdeposito10.Focused = False Then Exit Sub
        If IsNumeric(txtdeposito10.Text) = True Then sumarexis()
    End Sub


    ''' <summary>
    ''' Returns True only when some row in lista_compras matches all three values: document number,
    ''' control number and supplier id. A failed connection or an exception also returns False, so a
    ''' caller cannot tell a failure apart from "not found".
    ''' </summary>
    Private Function VerificarSiExisteoNoCompra(ByVal inlidprov As Integer, ByVal inlndoc As String, ByVal inlnctrl As String) As Boolean
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then Return False
        Try
            MyData = New DataTable
            MyCommand.Connection = CoN
            Dim Swhere As String = "where "

            ' MyCommand is shared, so leftover parameters from other queries are cleared before
            ' new ones are added.
            MyCommand.Parameters.Clear()
            MyCommand.CommandText = "select buy_codigo from lista_compras where buy_numerof=@numerof and buy_ncontrol=@ncontrol and buy_idprov=@idprov;"
            ' If a document or control number is Nothing, an empty string is bound in its place.
            MyCommand.Parameters.AddWithValue("@numerof", If(inlndoc, ""))
            MyCommand.Parameters.AddWithValue("@ncontrol", If(inlnctrl, ""))
            MyCommand.Parameters.AddWithValue("@idprov", inlidprov)
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            MyCommand.Parameters.Clear()
            Dim existe As Boolean = False

            If MyData.Rows.Count > 0 Then
                existe = True
            End If
            ' The connection is closed before returning, so the next ConectaLe call starts fresh.
            CN_Close(CoN)
            Return existe
        Catch ex As Exception
            ' Parameters are cleared here too, so a failed query leaves nothing behind for the
            ' next user of MyCommand.
            MyCommand.Parameters.Clear()
            CN_Close(CoN)
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Only 1 maps to "En Uso". Any other code, such as 0 or 5, shows as "Libre".
    ''' </summary>
    Private Function DevSatusCompraSTR(ByVal Nstatus As Integer) As String
        Select Case Nstatus
            Case 1
                Return "En Uso"
            Case Else
                Return "Libre"
        End Select
    End Function

    ''' <summary>
    ''' This is the reverse of DevSatusCompraSTR. Any label other than "En Uso" gives 0, so 5 turns
    ''' into "Libre" and comes back as 0.
    ''' </summary>
    Private Function DevSatusCompraINT(ByVal Nstatus As String) As Integer

        Select Case Nstatus
            Case "En Uso"
                Return 1
            Case Else
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' Codes 1 to 3 have their own labels. Every other value, including 0 and negative numbers,
    ''' shows as "Sin Aplicar".
    ''' </summary>
    Private Function DevSatusAplicationSTR(ByVal Nstatus As Integer) As String
        Select Case Nstatus
            Case 3
                Return "Aplicada parcialmente SE"
            Case 2
                Return "Aplicada parcialmente"
            Case 1
                Return "Aplicada"
            Case Else
                Return "Sin Aplicar"
        End Select
    End Function


    ''' <summary>
    ''' This is the reverse of DevSatusAplicationSTR. For example, 2 becomes "Aplicada parcialmente"
    ''' and maps back to 2, while an unknown code 7 becomes "Sin Aplicar" and maps back to 0.
    ''' </summary>
    Private Function DevSatusAplicationINT(ByVal Nstatus As String) As Integer
        Select Case Nstatus
            Case "Aplicada parcialmente SE"
                Return 3
            Case "Aplicada parcialmente"
                Return 2
            Case "Aplicada"
                Return 1
            Case Else
                Return 0
        End Select
    End Function


End Class
