' Stand-in for the licence server's client (ParamOnlyDordaBex), which cannot be had here.
' It always refuses: the licence check stays in force and the program runs in its demo mode.
Public Class ParamOnlyDordaBex
    Public Function YesIniciarParamDataD3All(ByVal rif As String, ByVal fromMain As Boolean) As Boolean
        Return False
    End Function
End Class
