Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient
Imports System.ComponentModel
Imports System.Drawing.Printing
Imports Clinicas.Prod_listados
Imports DPFP
Imports TfhkaNet
Partial Public Class Compraspro
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms

    ''' <summary>
    ''' The bound is the upper index, so this holds nine totals, 0 through 8.
    ''' </summary>
    Private SUMASt(8) As Double
    Private PrEdit As Boolean = False
    Private edondition As Boolean = True
    Dim esther As New Prod_listados
    Dim siloimporta As Boolean = False
    Dim KeepLock As Boolean = False
    Dim Indedicion As Boolean = False
    Dim LimitarEdit As Boolean = False
    Dim inAnonimusMode As Boolean = False
    Dim PreAplicado As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    'Descartar invalidaciones de formulario generadas por el Diseñador de Windows Forms para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Only on explicit disposal; components stays Nothing when the designer added none.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs on both paths so the base form always releases its own resources.
        MyBase.Dispose(disposing)
    End Sub
End Class
