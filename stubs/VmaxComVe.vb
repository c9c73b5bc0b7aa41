' Stand-in for VmaxComVe, the driver library of the Vmax fiscal printers (not served by any
' registry). The printer is a device: this stand-in answers as an idle, working printer (every call
' succeeds, no error, paper in) and keeps every call it is sent in Sent, as "Name|arg|arg...", so
' the program's own code builds every document and runs to its end. A closed fiscal document moves
' the counter of its kind, and a Z report moves the Z counter.
Namespace VmaxComVe
    Public Class Impresora
        ''' <summary>Every call received, in order.</summary>
        Public Shared ReadOnly Sent As New List(Of String)
        Private Shared ultimaFacturaN, ultimaNotaCreditoN, ultimoZN As Integer
        Private Shared abierto As Boolean
        ' Kind of the open fiscal document: "F" invoice, "C" credit note, "" none.
        Private Shared documento As String = ""

        Private Function Keep(ByVal name As String, ParamArray args() As Object) As Boolean
            Sent.Add(name & String.Concat(args.Select(Function(a) "|" & Convert.ToString(a))))
            Return True
        End Function

        Public Function AbrirPuerto(ByVal puerto As String) As Boolean
            abierto = True
            Return Keep("AbrirPuerto", puerto)
        End Function

        Public Sub CerrarPuerto()
            abierto = False
        End Sub

        Public ReadOnly Property PuertoAbierto As Boolean
            Get
                Return abierto
            End Get
        End Property

        ''' <summary>0: ready, no document open.</summary>
        Public Function Estado() As Integer
            Return 0
        End Function

        Public Function AbrirFactura(ByVal rif As String, ByVal nombre As String, ByVal direccion As String) As Boolean
            documento = "F"
            Return Keep("AbrirFactura", rif, nombre, direccion)
        End Function

        Public Function AbrirNotaCredito(ByVal rif As String, ByVal nombre As String, ByVal factura As String, ByVal fecha As String, ByVal serial As String) As Boolean
            documento = "C"
            Return Keep("AbrirNotaCredito", rif, nombre, factura, fecha, serial)
        End Function

        Public Function Comentario(ByVal texto As String) As Boolean
            Return Keep("Comentario", texto)
        End Function

        Public Function Item(ByVal descripcion As String, ByVal cantidad As Double, ByVal precio As Double, ByVal tasa As Double) As Boolean
            Return Keep("Item", descripcion, cantidad, precio, tasa)
        End Function

        Public Function Descuento(ByVal descripcion As String, ByVal porcentaje As Double) As Boolean
            Return Keep("Descuento", descripcion, porcentaje)
        End Function

        Public Function Recargo(ByVal descripcion As String, ByVal porcentaje As Double) As Boolean
            Return Keep("Recargo", descripcion, porcentaje)
        End Function

        Public Function Pago(ByVal medio As String, ByVal monto As Double) As Boolean
            Return Keep("Pago", medio, monto)
        End Function

        Public Function CerrarDocumento(ByVal pie As String) As Boolean
            If documento = "F" Then ultimaFacturaN += 1
            If documento = "C" Then ultimaNotaCreditoN += 1
            documento = ""
            Return Keep("CerrarDocumento", pie)
        End Function

        Public Function AnularDocumento() As Boolean
            documento = ""
            Return Keep("AnularDocumento")
        End Function

        Public Function AbrirNoFiscal() As Boolean
            Return Keep("AbrirNoFiscal")
        End Function

        Public Function LineaNoFiscal(ByVal texto As String) As Boolean
            Return Keep("LineaNoFiscal", texto)
        End Function

        Public Function CerrarNoFiscal() As Boolean
            Return Keep("CerrarNoFiscal")
        End Function

        Public Function ReporteX() As Boolean
            Return Keep("ReporteX")
        End Function

        Public Function ReporteZ() As Boolean
            ultimoZN += 1
            Return Keep("ReporteZ")
        End Function

        ''' <summary>Fiscal memory report between two Z numbers or two dates, by day or by month.</summary>
        Public Function ReporteMemoria(ByVal desde As String, ByVal hasta As String, ByVal porFecha As Boolean, ByVal periodo As String) As Boolean
            Return Keep("ReporteMemoria", desde, hasta, porFecha, periodo)
        End Function

        ''' <summary>Reprints a document of the given kind from the audit memory.</summary>
        Public Function ReimprimirAuditoria(ByVal tipo As Integer, ByVal numero As String) As Boolean
            Return Keep("ReimprimirAuditoria", tipo, numero)
        End Function

        Public Function Visor(ByVal linea1 As String, ByVal linea2 As String) As Boolean
            Return Keep("Visor", linea1, linea2)
        End Function

        Public Function AbrirGaveta() As Boolean
            Return Keep("AbrirGaveta")
        End Function

        Public Function FijarFechaHora(ByVal fecha As String, ByVal hora As String) As Boolean
            Return Keep("FijarFechaHora", fecha, hora)
        End Function

        Public Function FijarEncabezado(ByVal linea As Integer, ByVal texto As String) As Boolean
            Return Keep("FijarEncabezado", linea, texto)
        End Function

        Public Function FijarPie(ByVal linea As Integer, ByVal texto As String) As Boolean
            Return Keep("FijarPie", linea, texto)
        End Function

        ''' <summary>Printer date as ddMMyy.</summary>
        Public ReadOnly Property Fecha As String
            Get
                Return Date.Now.ToString("ddMMyy")
            End Get
        End Property

        Public ReadOnly Property Hora As String
            Get
                Return Date.Now.ToString("HH:mm:ss")
            End Get
        End Property

        Public ReadOnly Property Serial As String
            Get
                Return "VMX0000001"
            End Get
        End Property

        Public ReadOnly Property Rif As String
            Get
                Return "J000000000"
            End Get
        End Property

        Public ReadOnly Property UltimaFactura As Integer
            Get
                Return ultimaFacturaN
            End Get
        End Property

        Public ReadOnly Property UltimaNotaCredito As Integer
            Get
                Return ultimaNotaCreditoN
            End Get
        End Property

        Public ReadOnly Property UltimoZ As Integer
            Get
                Return ultimoZN
            End Get
        End Property
    End Class
End Namespace
