Partial Module ModMain

    ''' <summary>
    ''' The fourth tax rate beside Iva1, Iva2 and Iva3 (the setup table holds only three rates, so
    ''' it stays 0 unless a screen sets it).
    ''' </summary>
    Friend Iva4 As Double

End Module
