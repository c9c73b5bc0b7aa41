Imports System.Reflection

''' <summary>
''' Answers, on a timer, the modal windows that a test's steps open, the topmost first, as the
''' user would. Accion gets each window once (it returns True when it dealt with it); a window
''' still open after its answer refused it and is closed. Print previews are closed once laid
''' out, keeping their page counts and images; the other windows (message boxes) get Respuesta,
''' or are closed when it is None, keeping their titles. Each answer runs after the tick, so a window that
''' it opens in turn is answered too.
''' </summary>
Public Class Dialogos
    Implements IDisposable
    Private ReadOnly reloj As New Timer With {.Interval = 100}
    Private ReadOnly atendidas As New HashSet(Of Form)
    Private ReadOnly enCurso As New HashSet(Of Form)
    Public ReadOnly Titulos As New List(Of String)
    Public ReadOnly Paginas As New List(Of Integer)
    Public ReadOnly Imagenes As New List(Of Bitmap)
    Private ReadOnly Respuesta As DialogResult
    Private ReadOnly Accion As Func(Of Form, Boolean)

    Public Sub New(Optional ByVal Respuesta As DialogResult = DialogResult.None, Optional ByVal Accion As Func(Of Form, Boolean) = Nothing)
        Me.Respuesta = Respuesta
        Me.Accion = Accion
        AddHandler reloj.Tick, AddressOf Atender
        reloj.Start()
    End Sub

    Private Sub Atender(sender As Object, e As EventArgs)
        Dim f As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(x) x.Modal AndAlso x.Visible)
        If f Is Nothing OrElse Not enCurso.Add(f) Then Exit Sub
        f.BeginInvoke(New MethodInvoker(Sub()
                                            Responder(f)
                                            enCurso.Remove(f)
                                        End Sub))
    End Sub

    Private Sub Responder(f As Form)
        Dim vista = TryCast(f, PrintPreviewDialog)
        If vista IsNot Nothing Then
            ' The pages are laid out on the preview's first paint.
            Dim hojas = TryCast(GetType(PrintPreviewControl).GetField("page_infos", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(vista.PrintPreviewControl), Array)
            If hojas IsNot Nothing Then
                Paginas.Add(hojas.Length)
                For Each h As Printing.PreviewPageInfo In hojas : Imagenes.Add(New Bitmap(h.Image)) : Next
                f.Close()
            End If
        ElseIf Not atendidas.Add(f) Then
            f.Close()
        Else
            ' A window shown again (a default instance) is a new one to answer.
            AddHandler f.VisibleChanged, Sub() atendidas.Remove(f)
            If Accion Is Nothing OrElse Not Accion(f) Then
                Titulos.Add(f.Text)
                If Respuesta = DialogResult.None Then f.Close() Else f.DialogResult = Respuesta
            End If
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        reloj.Dispose()
    End Sub
End Class
