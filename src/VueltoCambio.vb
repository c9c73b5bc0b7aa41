' VueltoCambio: the change-refund window. The outflow screen (Egresosmultip) marks its Panel4 with
' "FallaSaldo" when the change could not be paid out of the mobile payment balance.
Partial Public Class VueltoCambio

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
