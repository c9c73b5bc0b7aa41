' Keeps a purchase form's per-deposit quantity boxes and stock box in step, and converts purchase
' status codes to and from their display text. Editable deposit box 10 selects its contents and
' turns light green on focus, and gets its normal colour back when focus leaves. The stock box and
' each deposit box call sumarexis whenever the user types a numeric value into it. A separate
' lookup checks the purchase list for a record with the same invoice, control number and supplier.
Imports System
Imports System.Data
Imports System.IO.StringReader
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Math

Partial Public Class Compraspro
    Inherits System.Windows.Forms.Form

#Region "Deshabilitada"
    ''' <summary>
    ''' Selecting the whole text on entry lets a new figure overwrite the old one. A read-only box
    ''' gets no selection and no colour change.
    ''' </summary>
    Private Sub txtdeposito10_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdeposito10.GotFocus
        If Me.txtdeposito10.ReadOnly = False Then
            If Me.txtdeposito10.Text <> "" Then
                Me.txtdeposito10.SelectionStart = 0
                Me.txtdeposito10.SelectionLength = Me.txtdeposito10.Text.Length
            End If
            Me.txtdeposito10.BackColor = Color.LightGreen
        End If
    End Sub


    ''' <summary>
    ''' Uses the same ReadOnly check as GotFocus, so only a box that was painted green has its
    ''' colour restored.
    ''' </summary>
    Private Sub txtdeposito10_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdeposito10.LostFocus
        If Me.txtdeposito10.ReadOnly = False Then
            Me.txtdeposito10.BackColor = System.Drawing.SystemColors.Window
        End If
    End Sub

    ''' <summary>
    ''' The Focused check lets only the user's own typing in this box start a recalculation; text
    ''' set from code while another control has focus is ignored. IsNumeric skips partial or empty
    ''' input such as "" or "-", so the previous totals stay until the entry is a valid number.
    ''' </summary>
    Private Sub txtexistencia_TextChanged(sender As Object, e As EventArgs) Handles txtexistencia.TextChanged
        If Not Me.txtexistencia.Focused Then Exit Sub
        If IsNumeric(Me.txtexistencia.Text) Then
            Call sumarexis()
        End If
    End Sub

    ''' <summary>
    ''' The ten deposit boxes use the same focus-and-numeric guard before calling sumarexis.
    ''' </summary>
    Private Sub txtdeposito1_TextChanged(sender As Object, e As EventArgs) Handles txtdeposito1.TextChanged
        If Not Me.txtdeposito1.Focused Then Exit Sub
        If IsNumeric(Me.txtdeposito1.Text) Then
            Call sumarexis()
        End If
    End Sub

    Private Sub txtdeposito2_TextChanged(sender As Object, e As EventArgs) Handles txtdeposito2.TextChanged
        If Not Me.txtdeposito2.Focused Then Exit Sub
        If IsNumeric(Me.txtdeposito2.Text) Then
            Call sumarexis()
        End If
    End Sub

    Private Sub txtdeposito3_TextChanged(sender As Object, e As EventArgs) Handles txtdeposito3.TextChanged
        If Not Me.txtdeposito3.Focused Then Exit Sub
        If IsNumeric(Me.txtdeposito3.Text) Then
            Call sumarexis()
        End If
    End Sub

    Private Sub txtdeposito4_TextChanged(sender As Object, e As EventArgs) Handles txtdeposito4.TextChanged
        If Not Me.txtdeposito4.Focused Then Exit Sub
        If IsNumeric(Me.txtdeposito4.Text) Then
            Call sumarexis()
        End If
    End Sub

    Private Sub txtdeposito5_TextChanged(sender As Object, e As EventArgs) Handles txtdeposito5.TextChanged
        If Not Me.txtdeposito5.Focused Then Exit Sub
        If IsNumeric(Me.txtdeposito5.Text) Then
            Call sumarexis()
        End If
    End Sub

    Private Sub txtdeposito6_TextChanged(sender As Object, e As EventArgs) Handles txtdeposito6.TextChanged
        If Not Me.txtdeposito6.Focused Then Exit Sub
        If IsNumeric(Me.txtdeposito6.Text) Then
            Call sumarexis()
        End If
    End Sub

    Private Sub txtdeposito7_TextChanged(sender As Object, e As EventArgs) Handles txtdeposito7.TextChanged
        If Not Me.txtdeposito7.Focused Then Exit Sub
        If IsNumeric(Me.txtdeposito7.Text) Then
            Call sumarexis()
        End If
    End Sub

    Private Sub txtdeposito8_TextChanged(sender As Object, e As EventArgs) Handles txtdeposito8.TextChanged
        If Not Me.txtdeposito8.Focused Then Exit Sub
        If IsNumeric(Me.txtdeposito8.Text) Then
            Call sumarexis()
        End If
    End Sub

    Private Sub txtdeposito9_TextChanged(sender As Object, e As EventArgs) Handles txtdeposito9.TextChanged
        If Not Me.txtdeposito9.Focused Then Exit Sub
        If IsNumeric(Me.txtdeposito9.Text) Then
            Call sumarexis()
        End If
    End Sub

    Private Sub txtdeposito10_TextChanged(sender As Object, e As EventArgs) Handles txtdeposito10.TextChanged
        If Not Me.txtdeposito10.Focused Then Exit Sub
        If IsNumeric(Me.txtdeposito10.Text) Then
            Call sumarexis()
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when a purchase matches all three: invoice number, control number and
    ''' supplier. A failed connection returns Nothing, which a Boolean reads as False, so that failure
    ''' looks the same as "not recorded". A failed query passes its exception on to the caller.
    ''' </summary>
    Private Function VerificarSiExisteoNoCompra(inlidprov As Integer, inlndoc As String, inlnctrl As String) As Boolean
        If ConectaLe(Ser_localHost, UserD3xDRoot, PassD3xDRoot, DBGlobal) = False Then Return Nothing
        Try
            ' A new table for each call stops rows from an earlier query on the shared objects
            ' from counting as a match.
            MyData = New DataTable
            MyCommand.Connection = CoN
            Dim cmdstr As String = "where "
            MyCommand.CommandText = "select buy_codigo" &
                            " from lista_compras where buy_numerof=@numerof and buy_ncontrol=@ncontrol and buy_idprov=@idprov;"
            ' MyCommand is shared, so the parameters are cleared before this query is built and
            ' again after Fill, leaving the next caller a clean command.
            MyCommand.Parameters.Clear()
            MyCommand.Parameters.AddWithValue("@numerof", inlndoc)
            MyCommand.Parameters.AddWithValue("@ncontrol", inlnctrl)
            MyCommand.Parameters.AddWithValue("@idprov", inlidprov)
            MyAdapter.SelectCommand = MyCommand
            MyAdapter.Fill(MyData)
            MyCommand.Parameters.Clear()
            ' Any row count of one or more gives True, so duplicate records still read as a single
            ' match.
            Dim incontador As Boolean = False
            If MyData.Rows.Count > 0 Then
                incontador = True
            End If
            ' The connection is closed on both the success path and the error path before
            ' returning or rethrowing.
            CN_Close(CoN)
            Return incontador
        Catch ex As Exception
            MyCommand.Parameters.Clear()
            CN_Close(CoN)
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Only 1 maps to "En Uso"; every other value, such as 0 or 7, shows as "Libre".
    ''' </summary>
    Private Function DevSatusCompraSTR(Nstatus As Integer) As String
        If Nstatus = 1 Then
            Return "En Uso"
        End If
        Return "Libre"
    End Function

    ''' <summary>
    ''' Inverse mapping needs an exact text match. Any other text gives 0, so 7 → "Libre" → 0 does
    ''' not return the original code.
    ''' </summary>
    Private Function DevSatusCompraINT(Nstatus As String) As Integer
        If Nstatus = "En Uso" Then
            Return 1
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Codes 3, 2 and 1 have their own labels; 0 and any unknown code, such as 4, show as "Sin
    ''' Aplicar".
    ''' </summary>
    Private Function DevSatusAplicationSTR(Nstatus As Integer) As String

        If Nstatus = 3 Then
            Return "Aplicada parcialmente SE"
        ElseIf Nstatus = 2 Then
            Return "Aplicada parcialmente"
        ElseIf Nstatus = 1 Then
            Return "Aplicada"
        End If
        Return "Sin Aplicar"
    End Function

    ''' <summary>
    ''' Reverses DevSatusAplicationSTR by exact text. "Sin Aplicar" and any unrecognised string both
    ''' give 0.
    ''' </summary>
    Private Function DevSatusAplicationINT(Nstatus As String) As Integer

        If Nstatus = "Aplicada parcialmente SE" Then
            Return 3
        ElseIf Nstatus = "Aplicada parcialmente" Then
            Return 2
        ElseIf Nstatus = "Aplicada" Then
            Return 1
        End If
        Return 0
    End Function

#End Region

End Class
