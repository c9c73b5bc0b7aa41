''' <summary>
''' Fills a given combo box with three identification document types used in Ecuador.
''' </summary>
Public Class Datas_ECU

    'VALORES PARA ECUADOR
    Friend Sub Listar_Identificacion(oblo As Object)
        Dim Ob As New ComboBox
        ' The caller's control gets filled; a non-ComboBox argument throws an invalid cast.
        Ob = oblo
        ' Clearing first stops repeated calls from duplicating the entries.
        Ob.Items.Clear()
        Ob.Items.Add("RUC")
        Ob.Items.Add("Cédula")
        Ob.Items.Add("Pasaporte")
    End Sub

End Class
