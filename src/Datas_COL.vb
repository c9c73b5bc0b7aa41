Public Class Datas_COL

    'VALORES PARA COLOMBIA
    ''' <summary>
    ''' The identification kinds of Colombia, in the order of Prod_listados.DevIdentificaSTR.
    ''' </summary>
    Friend Sub Listar_Identificacion(oblo As Object)
        Dim Ob As ComboBox = oblo
        Ob.Items.Clear()
        Ob.Items.Add(IDpais.ToString)
        Ob.Items.Add("Cédula")
        Ob.Items.Add("Pasaporte")
    End Sub

End Class
