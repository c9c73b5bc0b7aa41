' Partial Windows Forms class for the Reportes window that declares its toolbar, menu, panel,
' label and layout controls, holds a few per-form state fields, and handles construction and
' disposal of the form.
Imports DPFP
Imports MySql.Data.MySqlClient
Imports System.Security.Cryptography
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports System.Drawing.Imaging


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Reportes
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base form dispose itself even if disposing the component
        ' container throws.
        Try
            ' Owned components are released only on an explicit Dispose call, not when the
            ' finalizer runs, and only if a container was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolStripButton9 As System.Windows.Forms.ToolStripButton
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel3 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lbltitulo As System.Windows.Forms.Label
    Friend WithEvents tlexportar As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents VToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VistaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IconosPequeñosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ListaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tlrestar As System.Windows.Forms.ToolStripButton
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lbldondel As System.Windows.Forms.Label

    Dim Slrow As Integer
    Dim Istodaymismo As Boolean = False
    ''' <summary>
    ''' Each form instance gets its own ReportsAll object, created during field initialization
    ''' before the constructor body runs.
    ''' </summary>
    Private Aloma As New ReportsAll
    Friend yumanyitemp As String = ""
    ''' <summary>
    ''' Being a Byte, this value is limited to 0 through 255.
    ''' </summary>
    Private DondeRespondo As Byte = 0

    ''' <summary>
    ''' InitializeComponent must run here before any declared control field is used.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
