' Stand-in for TfhkaNet.dll, The Factory HKA fiscal printer vendor library (not served by any
' registry). The printer is a device: this stand-in answers as an idle, working printer (no error,
' paper in, drawer closed; a Z report moves its Z counter) and keeps every command it is sent in
' Sent, so the program's own code builds every command and runs to its end. A fiscal document
' opens with its first item line (invoice " !""#" or "GF+", credit note "d" or "GC+", debit note
' "`" or "GD+") and closes with a payment in full ("1" and the means' two digits) or "199"; paid in
' parts ("2..." with amounts), it is taken as paid when the program reads the document's state
' (S2). Each closed document moves the counter of its kind, which S1 reports as the last number.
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
            If pagado Then Cerrar()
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
        Public LastInvoiceNumber As Integer = TfhkaNet.IF.TfhkaCommon.Cerrados("F")
        Public LastCreditNoteNumber As Integer = TfhkaNet.IF.TfhkaCommon.Cerrados("C")
        Public LastDebitNoteNumber As Integer = TfhkaNet.IF.TfhkaCommon.Cerrados("D")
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
        ''' <summary>The fiscal documents closed so far, by kind: F invoices, C credit notes, D debit notes.</summary>
        Friend Shared ReadOnly Cerrados As New Dictionary(Of String, Integer) From {{"F", 0}, {"C", 0}, {"D", 0}}
        ' Kind of the open fiscal document ("" none), and whether it got payments in parts.
        Private Shared abierto As String = ""
        Protected Shared pagado As Boolean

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
            If cmd = "" Then Return True
            If abierto = "" Then
                If " !""#".Contains(cmd(0)) Or cmd.StartsWith("GF+") Then abierto = "F"
                If cmd(0) = "d"c Or cmd.StartsWith("GC+") Then abierto = "C"
                If cmd(0) = "`"c Or cmd.StartsWith("GD+") Then abierto = "D"
            ElseIf cmd = "199" Or (cmd.Length = 3 And cmd(0) = "1"c And IsNumeric(cmd)) Then
                Cerrar()
            ElseIf cmd(0) = "2"c And cmd.Length > 3 And IsNumeric(cmd) Then
                pagado = True
            ElseIf cmd = "7" Then
                abierto = "" : pagado = False
            End If
            Return True
        End Function

        Protected Shared Sub Cerrar()
            If abierto <> "" Then Cerrados(abierto) += 1
            abierto = "" : pagado = False
        End Sub
    End Class

    Public Class PrinterStatus
        Public PrinterErrorCode As Integer
    End Class

    Public Class SVPrinterData
    End Class
End Namespace
