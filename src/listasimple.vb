Imports MySql.Data.MySqlClient

' listasimple: the picker of stations, users or sellers. PrepararListados loads the list that
' the code names; the pick is written back where the calling screen reads it.
Friend Module ListasSimples
    ''' <summary>The sales report's criteria lists (RventasNew reads the pick in TxtCriterio).</summary>
    Friend Const ListTerminalCajas As Integer = 109
    Friend Const ListVendedores As Integer = 121
End Module

Partial Public Class listasimple

    Private nLista As Integer

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' 9 lists the stations and 12 the users, both for Reportes (yumanyitemp); 21 lists the sellers
    ''' for Cuenta (LblCriterioFinal) and 22 for Reportes (their code in yumanyitemp). Returns False
    ''' when the list is empty or can't be read.
    ''' </summary>
    Friend Function PrepararListados(ByVal nlist As Integer) As Boolean
        nLista = nlist
        LstItems.Items.Clear()
        Dim nsql As String
        Select Case nlist
            Case 9, ListTerminalCajas
                nsql = "select nidcaja, nequipo from stations order by nequipo asc"
                Me.Text = "Seleccionar Equipo"
            Case 12
                nsql = "select user, user from usuarios order by user asc"
                Me.Text = "Seleccionar Usuario"
            Case 21, 22, ListVendedores
                nsql = "select vidvende, vnombre from vendedores order by vnombre asc"
                Me.Text = "Seleccionar Vendedor"
            Case Else
                Return False
        End Select
        Try
            Using cn As MySqlConnection = NuevaConexionDB(), cmd As New MySqlCommand(nsql, cn)
                cn.Open()
                Using rd As MySqlDataReader = cmd.ExecuteReader()
                    While rd.Read()
                        LstItems.Items.Add(New KeyValuePair(Of String, String)(rd(0).ToString, rd(1).ToString))
                    End While
                End Using
            End Using
        Catch ex As Exception
            Return False
        End Try
        LstItems.DisplayMember = "Value"
        Return LstItems.Items.Count > 0
    End Function

    Private Sub Escoger()
        If LstItems.SelectedItem Is Nothing Then Exit Sub
        Dim it As KeyValuePair(Of String, String) = LstItems.SelectedItem
        Select Case nLista
            Case 9, 12
                Reportes.yumanyitemp = it.Value
            Case 22
                Reportes.yumanyitemp = it.Key
            Case 21
                Cuenta.LblCriterioFinal.Tag = Val(it.Key)
                Cuenta.LblCriterioFinal.Text = it.Value
            Case ListTerminalCajas
                RventasNew.TxtCriterio.Text = it.Value
            Case ListVendedores
                RventasNew.TxtCriterio.Tag = Val(it.Key)
                RventasNew.TxtCriterio.Text = it.Value
        End Select
        Me.Close()
    End Sub

    Private Sub LstItems_DoubleClick(sender As Object, e As EventArgs) Handles LstItems.DoubleClick
        Escoger()
    End Sub

    Private Sub LstItems_KeyPress(sender As Object, e As KeyPressEventArgs) Handles LstItems.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then Escoger()
    End Sub

    Private Sub BtnAceptar_Click(sender As Object, e As EventArgs) Handles BtnAceptar.Click
        Escoger()
    End Sub

End Class
