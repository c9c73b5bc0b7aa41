' Declares part of the Pagos form: private flags and counters that start at False or zero, a
' Prod_listados instance created with the form, a constructor that builds the designer controls,
' and disposal of the designer's component container.
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports DATAUTILLib
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports System.Web
Imports System.Net.Mail
Imports DPFP
Imports DPFP.Gui
Imports DPFP.Capture
Imports System.Net.Security
Imports System.Security.Cryptography.X509Certificates
Imports System.Drawing.Imaging
Imports TfhkaNet.IF
Imports MySql.Data.MySqlClient
Partial Friend Class Pagos
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Dim NotificarVenta As Boolean = False
    Dim nlimit As Integer = 0
    Dim esther As New Prod_listados

    Dim sipalivvoscobro As Boolean = False
    Dim lagrupa As Boolean = False
    Dim laTipoMone As Integer = 0
    Dim sieditar As Boolean = False
    ''' <summary>
    ''' Declared Friend, so other code in the same assembly can read or set it; it starts at zero.
    ''' </summary>
    Friend AlertadePagoPrevio As Byte = 0

    ''' <summary>
    ''' InitializeComponent has to run first, before the form's controls can be used.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The component container is disposed only on explicit disposal and only if it was
        ' created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form is disposed whether or not the container existed.
        MyBase.Dispose(disposing)
    End Sub

End Class
