' Merges an amount triple into VirtualGrid rows keyed by the text in column 0, adding to existing
' totals or appending a fresh row, and reports whether the key was already present.
Imports MySql.Data.MySqlClient

Partial Public Class Espreports

    Public Function VerificaSiestaOnoEstaenLista(ndatoA As String, nmonedal As String, ndatoB As Double, ndatoC As Double, ndatoD As Double) As Boolean
        Dim a As Integer
        Dim mEncontro As Boolean = False
        For a = 0 To VirtualGrid.Rows.Count - 1
            ' The loop does not stop at the first match, so every row whose column 0 equals ndatoA
            ' is updated.
            If VirtualGrid.Item(0, a).Value = ndatoA Then
                Dim mUnic As Double = 0
                Dim mDolar As Double = 0
                Dim mPeso As Double = 0
                ' Non-numeric cells count as zero, so a row holding 2, 10, 5 plus inputs 1, 3, 4
                ' becomes 3, 13, 9.
                If IsNumeric(VirtualGrid.Item(2, a).Value) Then
                    mUnic = VirtualGrid.Item(2, a).Value
                End If
                If IsNumeric(VirtualGrid.Item(3, a).Value) Then
                    mDolar = VirtualGrid.Item(3, a).Value
                End If
                If IsNumeric(VirtualGrid.Item(4, a).Value) Then
                    mPeso = VirtualGrid.Item(4, a).Value
                End If
                VirtualGrid.Item(2, a).Value = mUnic + ndatoB
                VirtualGrid.Item(3, a).Value = mDolar + ndatoC
                VirtualGrid.Item(4, a).Value = mPeso + ndatoD
                ' Column 5 counts how many entries were merged into the row, starting at 1 when
                ' the row is appended.
                VirtualGrid.Item(5, a).Value = Val(VirtualGrid.Item(5, a).Value) + 1
                mEncontro = True
            End If
        Next
        If mEncontro = False Then
            VirtualGrid.Rows.Add(ndatoA, nmonedal, ndatoB, ndatoC, ndatoD, 1)
        End If
        Return mEncontro
    End Function

End Class
