' Sends one HTTP request with RestSharp to the given URL, built from header and parameter lists,
' and returns the status code and response text joined as one string.
Imports RestSharp

Public Class ApiPost
    Friend Function PostRestApi(Nmethod As String, Lurl As String, Lheaders As List(Of ParametroRestApi), Lparametros As List(Of ParametroRestApi), Objeto As Object) As String
        Try

            Using _RestClient = New RestClient()
            _RestClient.Options.BaseUrl = New Uri(Lurl)
            Dim request = New RestRequest()
            ' Only lowercase "put" and "get" match, so any other value, including "PUT", sends a
            ' POST.
            If Nmethod = "put" Then
                request.Method = Method.Put
            ElseIf Nmethod = "get" Then
                request.Method = Method.Get
            Else
                request.Method = Method.Post
            End If
            For Each elem As ParametroRestApi In Lheaders
                request.AddHeader(elem.CLaveX, elem.ValorX)
            Next
            For Each elem As ParametroRestApi In Lparametros
                request.AddParameter(elem.CLaveX, elem.ValorX, True)
            Next

            ' The object is sent as the body only when no parameters were given.
            If Lparametros.Count = 0 Then
                request.AddBody(Objeto)
            End If

            Try
                Dim response As Object = _RestClient.Execute(request)
                ' Falls back to the error message when the response has no content.
                Dim jsoncontent As Object = If(response.Content, response.ErrorMessage)
                ' The result is the status code, a bar, then the content.
                Return response.StatusCode & "|" & jsoncontent

            Catch ex As Exception
                Return ""
            End Try
            End Using

        Catch e As Exception

        End Try
        ' Reached when any step throws, so callers get an empty string on failure.
        Return ""


    End Function
End Class
