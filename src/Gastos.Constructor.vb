Partial Public Class Gastos
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    ''' <summary>
    ''' VB bounds are upper indices, so this holds four slots, 0 to 3.
    ''' </summary>
    Private aSumas(3) As Double
    Dim Lastprov As New System.Text.StringBuilder
    Dim LocalIva(3) As Double
    Dim Esther As New Prod_listados

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components stays Nothing unless the designer added any.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class
