' Builds a simple HTML page in memory and writes it to a file. StarHTM stores the output path and
' opens the page with an embedded stylesheet, PrintHTM appends wrapped, entity-escaped text
' fragments, and EndtHTM closes the body, writes the file and clears both buffers. The path buffer
' doubles as a busy flag, so StarHTM refuses a new page until EndtHTM succeeds.
Imports System.Text

Public Class HTM_print
    Dim idatefile As New StringBuilder
    Dim imain As New StringBuilder
    
    Const Ecodes = "<style>body{font-family: Segoe UI, Arial, serif;}.ftit1{color:#666; font-size:20px;}.ftit2{ color:#900;font-size:12px;}.ftit3{ color:#039;font-size:13px;}.ftit4{ color:#009;font-size:12px;}.ftit5{ color:#333;font-size:12px;}</style>"

    Sub Cargacodes()
        imain.Length = 0
        imain.Append("")

    End Sub
    Friend Function StarHTM(ByVal Rutal As String) As Boolean

        If Rutal = "" Then Return False
        ' A non-empty path buffer means a page is still open, so a second start returns False
        ' instead of mixing two pages.
        If (idatefile.Length > 0) Then Return False

        idatefile.Append(Rutal)
        imain.Length = 0
        imain.Append("<html><head>" & Ecodes & "</head><body>" & vbCrLf)

        Return True

    End Function

    Friend Function PrintHTM(ByVal Whatprint As String, ByVal itip As String, ByVal aclass As Integer, ByVal abold As Boolean, ByVal endline As String) As Boolean


        Dim ibo1 As String = ""
        Dim ibo2 As String = ""
        Dim idit1 As String = ""
        Dim idit2 As String = ""

        If (abold = True) Then
            ibo1 = "<strong>"
            ibo2 = "</strong>"
        End If

        ' Strips angle brackets and slashes from the tag name, so "/h1>" becomes "h1" and cannot
        ' add extra markup.
        itip = Replace(Replace(Replace(itip, "<", ""), ">", ""), "/", "")

        Whatprint = Replace(Whatprint, "á", "&aacute;")
        Whatprint = Replace(Whatprint, "é", "&eacute;")
        Whatprint = Replace(Whatprint, "í", "&iacute;")
        Whatprint = Replace(Whatprint, "ó", "&oacute;")
        Whatprint = Replace(Whatprint, "ú", "&uacute;")
        Whatprint = Replace(Whatprint, "ñ", "&ntilde;")
        Whatprint = Replace(Whatprint, "Ñ", "&Ntilde;")

        ' A positive number picks one of the ftit styles, e.g. itip "p" and aclass 3 give <p
        ' class=ftit3>; with no class and an empty tag the text is appended bare.
        If (aclass > 0) Then
            idit1 = "<" & itip & " class=ftit" & aclass & ">"
            idit2 = "</" & itip & ">"
        Else
            If Not (itip = "") Then
                idit1 = "<" & itip & ">"
                idit2 = "</" & itip & ">"
            End If
        End If

        imain.Append(idit1 & ibo1 & Whatprint & ibo2 & idit2 & endline)

    End Function
    Friend Function EndtHTM() As Boolean

        Try
            Dim ipage As String = imain.ToString() & "</body></html>"
            ' Output mode overwrites any existing file at the stored path.
            FileOpen(1, idatefile.ToString(), OpenMode.Output)
            PrintLine(1, ipage)
            FileClose(1)
            ' Buffers are cleared only when the file is found afterwards, so a failed write keeps
            ' the page and path and StarHTM keeps refusing.
            If My.Computer.FileSystem.FileExists(idatefile.ToString) Then
                idatefile.Length = 0
                imain.Length = 0
                Return True
            Else
                Return False
            End If

       
        Catch ex As Exception
            Return False
        Finally
            ' Closing here as well covers an exception thrown after the file was opened but before
            ' the first close.
            FileClose(1)
        End Try


    End Function
End Class
