' Defines plain data holders for invoice detail lines, per-document totals, account entries,
' quotation and sales lines, plus two small disposable records for closing reports and the last
' issued document. The classes hold only public fields or auto-properties; only the per-document
' totals classes have behaviour, a reset of their two amounts.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Security.Permissions

''' <summary>
''' Every field is a String, so quantities, prices and totals are held as text and must be parsed
''' before any arithmetic.
''' </summary>
Public Class ClaseDetFact
    Public CantItem As String
    Public UndItem As String
    Public DescItem As String
    Public CodItem As String
    Public PrecUni As String
    Public Subtotal As String
    Public Retenido As String
    Public CodRet As String
    Public Total As String
End Class

Public Class ClaseFactura
    Public Ganancias As Decimal
    Public TotPagar As Decimal

    ''' <summary>
    ''' Sets both totals back to zero so the instance can be reused for a new document without
    ''' carrying over earlier sums.
    ''' </summary>
    Public Sub InicializarVariables()
        Ganancias = 0
        TotPagar = 0
    End Sub
End Class

''' <summary>
''' Same shape and reset behaviour as ClaseFactura, kept as a separate type per document kind.
''' </summary>
Public Class ClaseCotizacion
    Public Ganancias As Decimal
    Public TotPagar As Decimal

    Public Sub InicializarVariables()
        Ganancias = 0
        TotPagar = 0
    End Sub

End Class

Public Class ClaseNotaEntrega
    Public Ganancias As Decimal
    Public TotPagar As Decimal

    Public Sub InicializarVariables()
        Ganancias = 0
        TotPagar = 0
    End Sub

End Class


Public Class ClaseDevolucion
    Public Ganancias As Decimal
    Public TotPagar As Decimal

    Public Sub InicializarVariables()
        Ganancias = 0
        TotPagar = 0
    End Sub

End Class

Public Class ClaseGestionarCuentas

    Public Monto As String
    Public Tasa As String
    Public Concepto As String


End Class

''' <summary>
''' Costo is a Double while the other amounts are Decimal, so combining them needs an explicit
''' conversion.
''' </summary>
Public Class EstructuraCotizacion
    Public Cantidad As Decimal
    Public Descripcion As String
    Public Codigo As String
    Public Precio As Decimal
    Public Monto As Decimal
    Public Codcliente As String
    Public TipoPrecio As String
    Public Costo As Double
    Public Exento As Decimal
    Public IVA As Decimal
    Public CodGrupo As String
    Public CodSubGrupo As String
    Public CodigoLab As String

End Class


''' <summary>
''' Like ClaseDetFact, every value here is text, including quantities and amounts.
''' </summary>
Public Class ClaseDetalleVentas
    Public ItemIGV As String

    Public Cantidad As String
    Public Descripcion As String
    Public Precio As String
    Public Codigo As String
    Public TotalItem As String
    Public Ganancia As String
    Public CodigoCliente As String
    Public SumIVA As String
    Public CodigoLab As String
End Class

Class ClaseGuitaFlotante
    Public Property TotalPagadoFact As Double
    Public Property CambioFact As Double
    Public Property PagoCon As Double
End Class

''' <summary>
''' Implements the standard dispose pattern but holds no resources; disposedValue only records that
''' Dispose has run.
''' </summary>
Class CrearZ
    Implements IDisposable

    Public Property NumZ As Integer
    Public Property FechaCierreZ As String
    Public Property ReporteXZ As Boolean

    Private disposedValue As Boolean

    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then

            End If


        End If
        ' Set on every call, so repeated Dispose calls are harmless no-ops.
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(disposing:=True)
        ' No finalizer is declared here, so suppressing finalization only matters for subclasses
        ' that add one.
        GC.SuppressFinalize(Me)
    End Sub
End Class

''' <summary>
''' Same empty dispose pattern as CrearZ, wrapping the document text, numeric id and type of a
''' document.
''' </summary>
Class UltimaFactura
    Implements IDisposable

    Public Property Documento As String
    Public Property Id As Long
    Public Property Tipo As String

    Private disposedValue As Boolean

    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then

            End If


        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(disposing:=True)
        GC.SuppressFinalize(Me)
    End Sub
End Class
