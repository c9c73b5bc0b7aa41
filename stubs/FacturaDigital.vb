' Stand-in for the digital invoicing service that the program's FctDigital posts its documents
' to, at the address of the station setting NdataPrintIPFollow (conflocal.cipfollow). It listens
' over HTTP on this machine, keeps every JSON document it receives, and answers each one with
' the next document number, as {"numero":"00000001"}.
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Threading

Public Class FacturaDigital
    Private ReadOnly Escucha As New HttpListener
    Public ReadOnly Documentos As New List(Of String)
    Private Numero As Integer = 0

    Public Sub New(ByVal Prefijo As String)
        Escucha.Prefixes.Add(Prefijo)
    End Sub

    Public Sub Iniciar()
        Escucha.Start()
        Dim Hilo As New Thread(AddressOf Atender) With {.IsBackground = True}
        Hilo.Start()
    End Sub

    Public Sub Detener()
        Escucha.Stop()
    End Sub

    Private Sub Atender()
        While Escucha.IsListening
            Dim Ctx As HttpListenerContext
            Try
                Ctx = Escucha.GetContext()
            Catch ex As Exception
                Exit While
            End Try
            Dim Cuerpo As String
            Using Lector As New StreamReader(Ctx.Request.InputStream, Encoding.UTF8)
                Cuerpo = Lector.ReadToEnd()
            End Using
            Dim Respuesta As String
            If Ctx.Request.HttpMethod <> "POST" OrElse Not Cuerpo.TrimStart().StartsWith("{") Then
                Ctx.Response.StatusCode = 400
                Respuesta = "{""error"":""documento invalido""}"
            Else
                SyncLock Documentos
                    Documentos.Add(Cuerpo)
                    Numero += 1
                    Respuesta = "{""numero"":""" & Numero.ToString("00000000") & """}"
                End SyncLock
            End If
            Dim Bytes() As Byte = Encoding.UTF8.GetBytes(Respuesta)
            Ctx.Response.ContentType = "application/json"
            Ctx.Response.OutputStream.Write(Bytes, 0, Bytes.Length)
            Ctx.Response.Close()
        End While
    End Sub
End Class
