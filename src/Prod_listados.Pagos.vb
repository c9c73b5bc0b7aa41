''' <summary>
''' The merchant payment platforms the card terminal console (MerchantOtp) works with, by the
''' number that MchSePotocols and the console dispatch on.
''' </summary>
Partial Public Class Prod_listados
    Private Shared ReadOnly PlataformasMerchant As String() = {"", "Instapago", "Megasoft", "Novared", "GtsApi", "Sitef", "TheFactoryHKA", "LatinPagos"}

    Public Sub MerchantServ_list_integred(ByVal oblo As Object)
        Dim combo As ToolStripComboBox = oblo
        combo.Items.Clear()
        For i As Integer = 1 To PlataformasMerchant.Length - 1
            combo.Items.Add(PlataformasMerchant(i))
        Next
    End Sub

    Public Function DevMerchanProvidersINT(ByVal texto As String) As Integer
        Return Math.Max(Array.IndexOf(PlataformasMerchant, texto), 0)
    End Function

    ''' <summary>
    ''' The bank operator named by its code in a merchant answer.
    ''' </summary>
    Public Function DevOperadorBanciorSTR(ByVal codigo As Integer) As String
        Return "OPERADOR BANCARIO " & Format(codigo, "0000")
    End Function
End Class
