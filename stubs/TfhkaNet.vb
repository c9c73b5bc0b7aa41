' Stand-in for TfhkaNet.dll, The Factory HKA fiscal printer vendor library (not served by any
' registry). The printer is a device: this stand-in answers as an idle, working printer (no error,
' paper in, drawer closed; a Z report moves its Z counter) and keeps every command it is sent in
' Sent, so the program's own code builds every command and runs to its end.
Namespace TfhkaNet.IF.VE
    Public Class Tfhka
        Inherits TfhkaNet.IF.TfhkaCommon

        ''' <summary>Sends a command and returns the printer's reply; an idle printer has none.</summary>
        Public Function SendCmdFel(ByVal cmd As String) As String
            Sent.Add(cmd)
            Return ""
        End Function

        Public Function CheckFPrinter() As Boolean
            Return True
        End Function

        Public Function CheckDrawer() As Boolean
            Return False
        End Function

        Public Sub PrintXReport()
            Sent.Add("REPORT X")
        End Sub

        Public Sub PrintZReport()
            S1PrinterData.ClosuresDone += 1
            Sent.Add("REPORT Z")
        End Sub

        Public Sub PrintZReport(ByVal first As Object, ByVal last As Object)
            Sent.Add("REPORT Z " & first.ToString() & " " & last.ToString())
        End Sub

        Public Function GetPrinterStatus() As TfhkaNet.IF.PrinterStatus
            Return New TfhkaNet.IF.PrinterStatus()
        End Function

        Public Function GetS1PrinterData() As S1PrinterData
            Return New S1PrinterData()
        End Function

        Public Function GetS2PrinterData() As S2PrinterData
            Return New S2PrinterData()
        End Function

        Public Function GetS3PrinterData() As S3PrinterData
            Return New S3PrinterData()
        End Function

        Public Function GetS6PrinterData() As S6PrinterData
            Return New S6PrinterData()
        End Function

        Public Function GetS7PrinterData() As S7PrinterData
            Return New S7PrinterData()
        End Function
    End Class

    ''' <summary>Fiscal counters and identity: a printer with no documents printed today.</summary>
    Public Class S1PrinterData
        Public CurrentPrinterDateTime As Date = Date.Now
        Public RegisteredMachineNumber As String = "Z1B0000001"
        Public RIF As String = "J000000000"
        Public LastInvoiceNumber As Integer
        Public LastCreditNoteNumber As Integer
        Public LastDebitNoteNumber As Integer
        Friend Shared ClosuresDone As Integer
        Public DailyClosureCounter As Integer = ClosuresDone
        Public TotalDailySales As Double
    End Class

    ''' <summary>State of the open document: none is open.</summary>
    Public Class S2PrinterData
        Public NumberPaymentsMade As Integer
        Public QuantityArticles As Integer
        Public AmountPayable As Double
    End Class

    Public Class S3PrinterData
        Public AllSystemFlags As Integer() = New Integer(63) {}
    End Class

    Public Class S6PrinterData
        Public Bit_Slip As Integer
    End Class

    Public Class S7PrinterData
        Public MICR As String = ""
    End Class

    Public Class ReportData
    End Class
End Namespace

Namespace TfhkaNet.IF
    ''' <summary>The port and command part that every The Factory printer shares.</summary>
    Public Class TfhkaCommon
        ''' <summary>Every command and report request received, in order.</summary>
        Public Shared ReadOnly Sent As New List(Of String)
        Protected portOpen As Boolean

        Public Function OpenFpCtrl(ByVal port As String) As Boolean
            Sent.Add("OPEN " & port)
            portOpen = True
            Return True
        End Function

        Public Function CloseFpCtrl() As Boolean
            portOpen = False
            Return True
        End Function

        Public ReadOnly Property StatusPort As Boolean
            Get
                Return portOpen
            End Get
        End Property

        Public Function SendCmd(ByVal cmd As String) As Boolean
            Sent.Add(cmd)
            Return True
        End Function
    End Class

    Public Class PrinterStatus
        Public PrinterErrorCode As Integer
    End Class

    Public Class SVPrinterData
    End Class
End Namespace
