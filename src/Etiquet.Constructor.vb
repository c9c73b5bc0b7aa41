Imports System.Drawing.Printing
Imports System.Data.SqlClient
Partial Public Class Etiquet
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms

    Dim UNO As Short = 0
    Dim lprinterZdl As String = ""
    Private evenezuela As New System.Text.StringBuilder
    Dim ax As New CodigosBarraAll

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on explicit disposal; under finalization, other managed
        ' objects must not be touched.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Base disposal always runs, whether or not components exist.
        MyBase.Dispose(disposing)
    End Sub

End Class
