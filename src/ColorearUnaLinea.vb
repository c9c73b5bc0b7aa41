Partial Module ModMain

    ''' <summary>
    ''' Paints the background of one row of a grid, as the lists use to mark rows.
    ''' </summary>
    Friend Sub ColorearUnaLinea(ByVal Grid As DataGridView, ByVal Fila As Integer, ByVal Fondo As Color)
        Grid.Rows(Fila).DefaultCellStyle.BackColor = Fondo
    End Sub

End Module
