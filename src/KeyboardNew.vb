''' <summary>
''' The on-screen keyboard of touch screens: each key is typed in the field that has the focus on
''' the screen that opened it (named by its title); Enter is sent to that screen as a key press.
''' </summary>
Partial Public Class KeyboardNew
    Inherits Form

    Private Destino As String = ""

    Public Sub New()
        InitializeComponent()
    End Sub

    Protected Overrides ReadOnly Property ShowWithoutActivation As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Numerico leaves only digits, the decimal separator and the editing keys.
    ''' </summary>
    Friend Sub PrepararKeyBoard(ByVal Numerico As Boolean, ByVal Titulo As String)
        Destino = Titulo
        Teclas.Controls.Clear()
        Dim Juego As String = If(Numerico, "7894561230.,", "1234567890QWERTYUIOPASDFGHJKLÑZXCVBNM-.@")
        For Each Letra As Char In Juego & ChrW(8) & ChrW(13) & " "
            Dim Tecla As New Button With {.Size = New Size(If(Letra = " "c, 180, 44), 40), .Tag = Letra,
                                          .Text = If(Letra = ChrW(8), "<-", If(Letra = ChrW(13), "Enter", CStr(Letra)))}
            AddHandler Tecla.Click, AddressOf Tecla_Click
            Teclas.Controls.Add(Tecla)
        Next
    End Sub

    Private Sub Tecla_Click(sender As Object, e As EventArgs)
        Dim Forma As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Text = Destino AndAlso f IsNot Me)
        If Forma Is Nothing Then Exit Sub
        Dim Letra As Char = CType(sender, Button).Tag
        Dim Campo As TextBox = TryCast(Forma.ActiveControl, TextBox)
        If Letra = ChrW(13) OrElse Campo Is Nothing Then
            Forma.Activate()
            SendKeys.SendWait(If(Letra = ChrW(13), "{ENTER}", If(Letra = ChrW(8), "{BACKSPACE}", CStr(Letra))))
        ElseIf Letra = ChrW(8) Then
            If Campo.SelectionStart > 0 And Campo.SelectionLength = 0 Then Campo.Select(Campo.SelectionStart - 1, 1)
            Campo.SelectedText = ""
        Else
            Campo.SelectedText = Letra
        End If
    End Sub
End Class
