''' <summary>
''' Sorts the rows of a grid by the number in one column (text that is no number counts as 0),
''' in the order given.
''' </summary>
Public Class OrdenarColumnaNumerica
    Implements IComparer

    Private ReadOnly Orden As SortOrder
    Private ReadOnly Columna As Integer

    Public Sub New(ByVal norden As SortOrder, ByVal ncolumna As Integer)
        Orden = norden
        Columna = ncolumna
    End Sub

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
        Dim a As Double = Val(CStr(If(CType(x, DataGridViewRow).Cells(Columna).Value, "")))
        Dim b As Double = Val(CStr(If(CType(y, DataGridViewRow).Cells(Columna).Value, "")))
        Dim r As Integer = a.CompareTo(b)
        If Orden = SortOrder.Descending Then r = -r
        Return r
    End Function

End Class
