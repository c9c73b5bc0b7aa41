Imports MySql.Data.MySqlClient

' CuentaCont: the list of expense accounts (cucontable) that Gastos opens from its
' "¡Personalizar la Cuenta!" item; a new account typed here is added to the table and to the
' account list of the open Gastos screen.
Partial Public Class CuentaCont

    Private Sub CuentaCont_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ListarCuentas()
        txtcuenta.Focus()
    End Sub

    ''' <summary>
    ''' Clears lstcuentas and refills it with one "id - DESCRIPTION" line per cucontable row, sorted
    ''' by description; a row with ccid 3 and "luz" shows as "3 - LUZ". If the query fails partway,
    ''' the rows already added stay in the list and the error goes to Errores_locales.
    ''' </summary>
    Private Sub ListarCuentas()
        lstcuentas.Items.Clear()
        Try
            Using con As MySqlConnection = NuevaConexionDB()
                con.Open()
                Using cmd As New MySqlCommand("select ccid, ccdescribe from cucontable order by ccdescribe asc", con)
                    Using dr As MySqlDataReader = cmd.ExecuteReader()
                        Do While dr.Read
                            lstcuentas.Items.Add(dr("ccid").ToString & " - " & dr("ccdescribe").ToString.ToUpper)
                        Loop
                    End Using
                End Using
            End Using
        Catch ex As Exception
            Errores_locales("SQL", ex.Message, "Listando cuentas de gastos")
        End Try
    End Sub

    Private Sub btnagregar_Click(sender As Object, e As EventArgs) Handles btnagregar.Click
        Dim nombre As String = Trim(txtcuenta.Text)
        ' Trim runs first, so a name made only of spaces is rejected like an empty one.
        If nombre = "" Then
            MsgBox("¡Escriba el nombre de la nueva cuenta!", MsgBoxStyle.Exclamation, Me.Text)
            txtcuenta.Focus()
            Exit Sub
        End If
        Try
            Using con As MySqlConnection = NuevaConexionDB()
                con.Open()
                Using cmd As New MySqlCommand("INSERT INTO cucontable(ccdescribe, ccsub, ccfecha) VALUES(@nombre,0,@fecha)", con)
                    ' The name is cut to its first 70 characters. ccsub is always 0, and ccfecha
                    ' takes the text of Main.LblFecaja as it is.
                    cmd.Parameters.AddWithValue("@nombre", Microsoft.VisualBasic.Left(nombre, 70))
                    cmd.Parameters.AddWithValue("@fecha", Main.LblFecaja.Text)
                    cmd.ExecuteNonQuery()
                End Using
            End Using
        Catch ex As Exception
            ' On failure the typed name stays in txtcuenta and neither list is reloaded, so the
            ' user can retry.
            MsgBox("¡No se pudo agregar la cuenta!", MsgBoxStyle.Critical, Me.Text)
            Exit Sub
        End Try
        ' The box is cleared and both lists reloaded only after a successful insert.
        txtcuenta.Clear()
        ListarCuentas()
        If FormIsOpenYet("Gastos") Then Gastos.ListadodeCuentas()
    End Sub

    Private Sub txtcuenta_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtcuenta.KeyPress
        ' Enter in the text box runs the same checks and insert as the button.
        If e.KeyChar = Chr(13) Then btnagregar.PerformClick()
    End Sub

    Private Sub btncerrar_Click(sender As Object, e As EventArgs) Handles btncerrar.Click
        Me.Close()
    End Sub

End Class
