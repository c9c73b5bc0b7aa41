''' <summary>
''' The supplier form opened from its own menu entry: the supplier record and list.
''' </summary>
Partial Public Class FrmProveedor
    Inherits proveedor
End Class
