Imports System.Drawing.Printing
Imports MySql.Data.MySqlClient
Imports MySql.Data.Types
Imports System.Runtime.InteropServices


Partial Public Class PagoNew
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms

    Dim NotificarVenta As Boolean = False
    Dim Nlimit As Integer = 0
    ReadOnly Bralania As New Prod_listados
    Dim Sipalivvoscobro As Boolean = False ' esta variable informa que en un elemento se active el segmento de la funcion del click de la tecla Intro/enter, este que necesita ejecutar automaticamente de forma pasiva el llenado de campos
    Dim LaTipoMone As Integer = 0
    Dim Sieditar As Boolean = False ' si el valor es vedadero permite que se edite los datos cargados en los elementos 
    Friend AlertadePagoPrevio As Byte = 0
    Dim slrow As Integer = 0

    ''' <summary>
    ''' New Double(14) sets the upper bound, so this holds 15 amounts at indices 0 to 14, one fewer
    ''' than the 16 detail strings below.
    ''' </summary>
    Dim ElValorMontosDBL As Double() = New Double(14) {}
    ''' <summary>
    ''' Every slot starts as an empty string, not Nothing.
    ''' </summary>
    Dim ElValorPagoDetallesSTR As String() = New String() {"", "", "", "", "", "", "", "", "", "", "", "", "", "", "", ""}

    Dim BloqueoClienteCambiar As Boolean = False
    Dim MetValCredit As Boolean = False
    Dim siAplicaIGTFenpagos As Boolean = False
    Dim MOntoAplicanteIGTF As Double = 0 'se almacena el monto total sobre el que se calcula la alicuota del IGTF para cada factura
    Dim MetodoFacturaUNooDos As Byte = 0

    ''' <summary>
    ''' With no As clause this field is typed Object, so it holds a boxed Boolean.
    ''' </summary>
    Dim PlugDoneExit = False

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base Dispose run even when disposing the components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
