' Holds the payment form's state fields, each starting at False, zero or empty strings, and builds
' the designer controls in the constructor and releases the designer's component container when
' the form is disposed.
Partial Public Class PagoCtrlNew
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Private NotificarVenta As Boolean = False
    Dim Nlimit As Integer = 0
    Private ReadOnly Esther As New Prod_listados
    Private Sipalivvoscobro As Boolean = False

    Private LaTipoMone As Integer = 0
    Private Sieditar As Boolean = False
    Friend AlertadePagoPrevio As Byte = 0
    Private slrow As Integer = 0
    ''' <summary>
    ''' Visual Basic array bounds are inclusive, so this holds 15 values indexed 0 to 14, while the
    ''' string array below holds 16.
    ''' </summary>
    Private ElValorMontosDBL(14) As Double
    Private ElValorPagoDetallesSTR() As String = {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""}
    Private BloqueoClienteCambiar As Boolean = False

    Private RetencionTipo As Boolean = False


    Private MetValCredit As Boolean = False
    Private LocalTasaCambio As Double = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base form dispose even if releasing the components throws; the
        ' components are released only when disposing is True.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
