' A Windows Forms form holding per-instance state in its fields; on Dispose it releases its
' component container before the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Egresosmultip
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' VB array bounds are inclusive, so this is 25 rows by 4 columns.
    ''' </summary>
    Dim SgenerisValues(24, 3) As String
    Dim Esther As New Prod_listados
    Dim Quemuestro As Short = 0
    ''' <summary>
    ''' 0I is an Integer literal, widened to Double.
    ''' </summary>
    Dim MaintasaA As Double = 0I
    Dim Slrow As Integer = 0
    Dim Sicajachica As Boolean = True
    Dim Sicajanormal As Boolean = True
    Dim Sivaloresacumulados As Boolean = True
    Dim Siretenciones As Boolean = True
    Dim Sibancos As Boolean = True
    Dim Sinodeterminado As Boolean = True
    Dim SiPagoMovil As Boolean = True
    ''' <summary>
    ''' Holds 26 elements (0 to 25), while DetalleSaldos holds 8 (0 to 7).
    ''' </summary>
    Dim saldoschange(25) As Double
    Dim DetalleSaldos(7) As String
    Private EspecificCaja As String = ""
    Private UbicacioneX As String = ""
    Private Superlock As Boolean

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes MyBase.Dispose run even if components.Dispose throws.
        Try
            ' Components are released only when disposing is True.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
