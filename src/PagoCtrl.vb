' Declares the controls of a Windows Forms form as WithEvents fields, so Handles clauses can bind
' to their events, along with two fields of form-level state. The constructor builds the controls
' through InitializeComponent, and Dispose releases the components container before the base form
' cleans up.
Imports System.Data.OleDb
Imports Clinicas.ConexionMaestra
Imports RestSharp
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class PagoCtrl
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnlsaldoafav As System.Windows.Forms.Panel
    Friend WithEvents btnsaldo As System.Windows.Forms.Button
    Friend WithEvents lbltotalafavor As System.Windows.Forms.Label
    Friend WithEvents lblutilizado As System.Windows.Forms.Label
    Friend WithEvents pnlretenciones As System.Windows.Forms.Panel
    Friend WithEvents Panel13 As System.Windows.Forms.Panel
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnrettax As System.Windows.Forms.Button
    Friend WithEvents lblreteniva As System.Windows.Forms.Label
    Friend WithEvents lblpm1 As System.Windows.Forms.Label
    Friend WithEvents lblpm2 As System.Windows.Forms.Label
    Friend WithEvents lblpm0 As System.Windows.Forms.Label
    Friend WithEvents lblsienlaceVpos As System.Windows.Forms.Label
    Friend WithEvents pnlinternacional As System.Windows.Forms.Panel
    Friend WithEvents btninternacional As System.Windows.Forms.Button
    Friend WithEvents lblinternacional As System.Windows.Forms.Label
    Friend WithEvents lbldet_otrnacional As System.Windows.Forms.Label
    Friend WithEvents lbldet_internacional As System.Windows.Forms.Label
    Friend WithEvents lbldet_pmovil As System.Windows.Forms.Label
    Friend WithEvents lbldet_tdebit As System.Windows.Forms.Label
    Friend WithEvents lbldet_cheques As System.Windows.Forms.Label
    Friend WithEvents lbldet_especial As System.Windows.Forms.Label
    Friend WithEvents lbldet_tcredit As System.Windows.Forms.Label

    ''' <summary>
    ''' Starts False for every new form instance.
    ''' </summary>
    Private sipalivvoscobro As Boolean = False
    ''' <summary>
    ''' Dim at class level makes this a private field, so each form gets its own Prod_listados
    ''' instance.
    ''' </summary>
    Dim esther As New Prod_listados

    ''' <summary>
    ''' Controls declared above remain Nothing until InitializeComponent returns, so any setup that
    ''' touches them must follow that call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' A False disposing means the call came from the finalizer, where managed objects must
            ' not be touched; the Nothing check covers a container that was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base form is still disposed if releasing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
