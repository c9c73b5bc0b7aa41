''' <summary>
''' Parking control: vehicles in and out by plate, kept in the company's parking file
''' (plate|entry|exit per line).
''' </summary>
Partial Public Class ParkMdlFrm
    ''' <summary>
    ''' Every read and write of the parking records goes through this path under the company's
    ''' folder.
    ''' </summary>
    Private Function Archivo() As String
        Return RutaMain.ToString & EmpFolder & "Data\parking.dat"
    End Function

    Private Sub ParkMdlFrm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Listar()
    End Sub

    Private Function Lineas() As List(Of String)
        ' With no file yet the list is empty, so the grid shows no rows and no plate counts as
        ' inside.
        If Not My.Computer.FileSystem.FileExists(Archivo()) Then Return New List(Of String)
        Return New List(Of String)(IO.File.ReadAllLines(Archivo()))
    End Function

    Private Sub Listar()
        Dim tabla As New DataTable
        For Each c As String In {"Placa", "Entrada", "Salida"}
            tabla.Columns.Add(c)
        Next
        For Each l As String In Lineas()
            ' Appending two separators guarantees at least three fields; "ABC1|t|" splits into
            ' ABC1, t and an empty exit.
            Dim c() As String = Split(l & "||", "|")
            tabla.Rows.Add(c(0), c(1), c(2))
        Next
        db1.DataSource = tabla
    End Sub

    Private Sub btnentrada_Click(sender As Object, e As EventArgs) Handles btnentrada.Click
        Dim placa As String = Trim(txtplaca.Text).ToUpper
        If placa = "" Then Exit Sub
        ' A vehicle is inside while its line ends in "|" with no exit time, as an entry writes it.
        If Lineas().Exists(Function(l) l.StartsWith(placa & "|") And l.EndsWith("|")) Then
            MsgBox("¡El vehículo ya está adentro!", MsgBoxStyle.Exclamation, Text)
            Exit Sub
        End If
        GuardarCualquierDato_Append(Archivo(), placa & "|" & CStr(Now) & "|")
        Listar()
    End Sub

    Private Sub btnsalida_Click(sender As Object, e As EventArgs) Handles btnsalida.Click
        Dim placa As String = Trim(txtplaca.Text).ToUpper
        Dim l As List(Of String) = Lineas()
        Dim i As Integer = l.FindIndex(Function(x) x.StartsWith(placa & "|") And x.EndsWith("|"))
        If placa = "" Or i < 0 Then
            MsgBox("¡El vehículo no está adentro!", MsgBoxStyle.Exclamation, Text)
            Exit Sub
        End If
        ' Appending the exit time closes the first open line for that plate, then the whole file
        ' is rewritten.
        l(i) &= CStr(Now)
        IO.File.WriteAllLines(Archivo(), l)
        Listar()
    End Sub
End Class
