Partial Public Class scanpalm
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms

    ''' <summary>
    ''' Built before InitializeComponent runs, so ModMain.RutaMain and EmpFolder must already be
    ''' set; the trailing backslash lets file names be appended directly.
    ''' </summary>
    Private TempRuta As String = ModMain.RutaMain.ToString & ModMain.EmpFolder & "Servicios\DTColect\"
    Private EllugarUbica As Short = 0
    Private EllugarGeti As Short = 0

    Private inpross As Boolean = False
    Private dondememeti As Integer = 0
    Private slrow As Integer = 0
    Private itishistoric As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components stays Nothing when the designer adds none.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class
