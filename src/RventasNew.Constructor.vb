' Declares the form's state fields, builds the designer controls on construction, and on dispose
' frees the designer container before the base form cleanup.
Imports System.Drawing.Printing
Imports Clinicas.Funciones
Imports System.Data.OleDb
Imports System.Data.Common
Imports Microsoft.Win32
Imports Clinicas.merchant
Imports PrtFiscal_DevPrSeInst.SerialSDC2020
Imports TfhkaNet.IF
Imports DTPDFiscalCOM
Imports DTPDFiscalCOM.DFiscalCOM
Imports System.Web.Script.Serialization
Imports Clinicas.merchantHardcoded
Imports Clinicas.BasicMerchantHttps
Imports System.Data.SqlClient
Partial Public Class RventasNew
    Inherits System.Windows.Forms.Form

    Private Fctdicsindec As Int32 = 0

    Private Amores As New Prod_listados
    Dim Dondeestoy As Short = 0
    Dim ContenidofueCambiado As Boolean = False
    ''' <summary>
    ''' ReadOnly fixes this reference at construction, unlike Amores, which can be replaced.
    ''' </summary>
    Private ReadOnly Esther As New Prod_listados

    Public Sub New()
        InitializeComponent()
    End Sub

    'Descartar reemplazos de un formulario.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Only an explicit dispose releases the container, and only if the designer created
            ' one.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base form is disposed even if releasing the components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms

End Class
