''' <summary>
''' The merchant gateway settings of this station: the gateway address and the merchant's keys and
''' phone, kept by Merchan_coincoinx (CierraConfVpos) and loaded by every platform.
''' </summary>
Partial Public Class MerchantSettings
    Inherits Form

    Public Sub New()
        InitializeComponent()
    End Sub

    Friend Sub PrepararEspConf(ByVal Plataforma As Integer)
        Text = "Configuración Merchant - Plataforma " & Plataforma
        Dim Cx As New Merchan_coincoinx
        Dim Campos() As String = {"", "", "", "", ""}
        If Cx.IniciarConf() Then Campos = Split(Ndatamerchant.ToString & "||||", "|")
        TxtLlave.Text = Campos(1) : TxtLlavePublica.Text = Campos(2) : TxtTelefono.Text = Campos(3)
        TxtDireccion.Text = Merchan_coincoinx.DirWebLonmin
    End Sub

    Private Sub BtnGuardar_Click(sender As Object, e As EventArgs) Handles BtnGuardar.Click
        Dim Direccion As String = Trim(TxtDireccion.Text)
        If Not Direccion.EndsWith("/") Then Direccion &= "/"
        Dim Linea As String = Trim(TxtLlave.Text) & "|" & Trim(TxtLlavePublica.Text) & "|" & Trim(TxtTelefono.Text) & "|" & Direccion
        If Not New Merchan_coincoinx().CierraConfVpos(Replace(Linea, vbCrLf, "")) Then
            MsgBox("¡No se pudo guardar la configuración!", MsgBoxStyle.Exclamation, Text) : Exit Sub
        End If
        Merchan_coincoinx.DirWebLonmin = Direccion
        Close()
    End Sub
End Class
