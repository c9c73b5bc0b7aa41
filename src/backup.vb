''' <summary>
''' Backup and restore of the company database with the MySQL tools in RutaMysqlS: a backup is
''' written to the folder in Tx2, a restore loads the .sql file in Tx1.
''' </summary>
Partial Public Class backup
    ''' <summary>
    ''' Puts the form in backup mode unless restore is already chosen, so the click handler always
    ''' runs one of its two branches. A folder already typed in Tx2 is kept.
    ''' </summary>
    Private Sub backup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Tx2.Text = "" Then Tx2.Text = RutaBackup.ToString
        If Not rbrestaura.Checked Then rbrespaldo.Checked = True
        lblresultado.AutoSize = True
    End Sub

    Private Sub BtnIniciar_Click(sender As Object, e As EventArgs) Handles BtnIniciar.Click
        If rbrestaura.Checked Then
            If Not My.Computer.FileSystem.FileExists(Tx1.Text) Then
                MsgBox("¡Indique el archivo de la copia a restaurar!", MsgBoxStyle.Exclamation, "Restaurar copia")
                Exit Sub
            End If
            ' The restore replaces the current data in DBGlobal, so nothing runs unless the user
            ' answers Yes.
            If MsgBox("¿Reemplazar los datos actuales con la copia " & Tx1.Text & "?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Restaurar copia") = MsgBoxResult.No Then Exit Sub
            If RestaurarCopia(Tx1.Text) Then
                lblresultado.Text = "Copia restaurada: " & Tx1.Text
            Else
                lblresultado.Text = "No se pudo restaurar la copia"
            End If
        Else
            If Trim(Tx2.Text) = "" Then
                MsgBox("¡Indique la carpeta de las copias!", MsgBoxStyle.Exclamation, "Copia de seguridad")
                Exit Sub
            End If
            ' A separator is appended so the folder passed on ends in one: "D:\copias" becomes
            ' "D:\copias\". Tx2 keeps the change, so later clicks find it already ended.
            If Strings.Right(Tx2.Text, 1) <> "\" And Strings.Right(Tx2.Text, 1) <> "/" Then Tx2.Text &= "\"
            Dim archivo As String = MakeAccionBackup(Tx2.Text, DBGlobal, RifEmpresa.ToString)
            ' An empty file name from MakeAccionBackup counts as a failure.
            lblresultado.Text = If(archivo = "", "No se pudo realizar la copia", "Copia realizada: " & archivo)
        End If
        MsgBox(lblresultado.Text, MsgBoxStyle.Information, Text)
    End Sub

    Private Function RestaurarCopia(ByVal Narchivo As String) As Boolean
        Try
            Dim pinfo As New ProcessStartInfo(Replace(RutaMysqlS.ToString & "mysql.exe", "\", IO.Path.DirectorySeparatorChar),
                "--host=" & Ser_localHost & " --user=" & UserD3xDRoot & " --password=" & PassD3xDRoot & " " & DBGlobal)
            pinfo.UseShellExecute = False
            pinfo.CreateNoWindow = True
            pinfo.RedirectStandardInput = True
            Using proc As Process = Process.Start(pinfo)
                ' The whole .sql file is read into memory and fed to mysql through its redirected
                ' standard input.
                proc.StandardInput.Write(IO.File.ReadAllText(Narchivo))
                ' Closing the input marks the end of the script. Without it, mysql would keep
                ' waiting and WaitForExit would not return.
                proc.StandardInput.Close()
                proc.WaitForExit()
                ' Only exit code 0 counts as success. Any exception, such as a missing tool or an
                ' unreadable file, is logged and the function returns False.
                Return proc.ExitCode = 0
            End Using
        Catch ex As Exception
            Errores_locales("Restaurar", ex.Message, Narchivo)
            Return False
        End Try
    End Function
End Class
