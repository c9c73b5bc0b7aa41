' Designer half of a Windows Forms form: it declares the controls, creates two helper objects as
' field initializers and releases the component container on disposal. Field initializers run
' before the constructor body, so both helpers exist before InitializeComponent builds the
' controls.
Imports System.Data.SqlClient
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MerchantOtp
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses attach to these controls; assigning a new control moves the
    ''' handlers to it.
    ''' </summary>
    Friend WithEvents txtotroparametro As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txtmontovalor1 As TextBox
    Friend WithEvents lblreq2 As Label
    Friend WithEvents lblreq1 As Label
    Friend WithEvents Label131 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents grpacciones As GroupBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Label5 As Label
    Friend WithEvents pbanswer As PictureBox
    Friend WithEvents txtanswer As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents tln1 As ToolStripLabel
    Friend WithEvents tlpuerto As ToolStripLabel
    Friend WithEvents Label7 As Label
    Friend WithEvents CMBTipopago As ComboBox
    Friend WithEvents CmbPasarella As ToolStripComboBox

    Dim amores As New MchSePotocols
    ''' <summary>
    ''' Byte, so it holds only 0 to 255; it starts at 0.
    ''' </summary>
    Dim NroPosPlat As Byte = 0
    Dim Esther As New Prod_listados

    ''' <summary>
    ''' Until InitializeComponent runs, every control field above is Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes MyBase.Dispose run even if disposing the container throws.
        Try
            ' On the finalizer path disposing is False, so managed components are left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
