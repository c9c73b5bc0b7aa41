Imports System.Drawing.Printing

Partial Public Class Vendedores
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    ''' <summary>
    ''' Each name gets its own new DataGridView, so edits to the working grid leave the backup
    ''' untouched.
    ''' </summary>
    Private VirtualGrid, VirtualGridBackup As New DataGridView
    Private Solape As Boolean = False

    ''' <summary>
    ''' Holds 21 entries, indexes 0 through 20.
    ''' </summary>
    Dim NmainPrint(20) As String

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
End Class
