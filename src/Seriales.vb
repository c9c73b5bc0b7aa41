''' <summary>
''' Serials of a listed product. The transfers pass the quantity (lblcuantoss), the code
''' (lblcode), the row of their list (lblwho) and, through Aserial, the serials the row holds. The
''' product's serials in stock are the line "S1#S2#" of Data\_code.dat; accepting takes the
''' checked ones from there into the row and gives the unchecked ones back.
''' </summary>
Partial Public Class Seriales
    Private Function Archivo() As String
        Return RutaMain.ToString & EmpFolder & "Data\_" & lblcode.Text & ".dat"
    End Function

    Friend Sub Aserial(ByVal Nlista As String)
        lstseriales.Items.Clear()
        For Each s As String In Split(Nlista, "#")
            If s <> "" Then lstseriales.Items.Add(s, True)
        Next
        If Not My.Computer.FileSystem.FileExists(Archivo()) Then Exit Sub
        For Each s As String In Split(Replace(Replace(Replace(My.Computer.FileSystem.ReadAllText(Archivo()), "{", ""), vbCr, ""), vbLf, ""), "#")
            If s <> "" Then lstseriales.Items.Add(s, False)
        Next
    End Sub

    Private Sub btnaceptar_Click(sender As Object, e As EventArgs) Handles btnaceptar.Click
        If lstseriales.CheckedItems.Count <> Val(lblcuantoss.Text) Then
            MsgBox("¡Debe marcar " & Val(lblcuantoss.Text) & " seriales!", MsgBoxStyle.Exclamation, Text)
            Exit Sub
        End If
        Dim elegidos As String = "", quedan As String = ""
        For i As Integer = 0 To lstseriales.Items.Count - 1
            If lstseriales.GetItemChecked(i) Then elegidos &= lstseriales.Items(i) & "#" Else quedan &= lstseriales.Items(i) & "#"
        Next
        Try
            FileOpen(1, Archivo(), OpenMode.Output)
            PrintLine(1, quedan)
            FileClose(1)
        Catch ex As Exception
            FileClose(1)
        End Try
        Traslados.DbTrasl.Item(11, CInt(Val(lblwho.Text))).Value = elegidos
        Close()
    End Sub
End Class
