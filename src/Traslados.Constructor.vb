Partial Public Class Traslados
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms

    Dim NtipodeTraslado As Short = 0
    Dim TRLlSinConex As Boolean = False   'Sin conexion
    Dim NTabDonde As Short = 0
    Dim NstatodTRaslado As Short = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Skipped when called from the finalizer; components stays Nothing if the designer added
        ' none.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Always runs so the base form releases its own resources.
        MyBase.Dispose(disposing)
    End Sub

End Class
