' Holds part of the OrdenC Windows Forms form: labels, the pnlcredit panel, the nudays spinner,
' the CmbUni combo box and the TlEditProd toolbar button, plus three integer fields that any other
' part of the class can share.
Imports MySql.Data.MySqlClient
Imports TfhkaNet.IF
Imports System.Drawing.Image
Imports System.Web.UI.WebControls
Imports System.Web.UI
Imports System.Web
Imports System.Math

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class OrdenC
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers in this class bind to these controls with Handles clauses, and
    ''' Friend makes them reachable across the assembly.
    ''' </summary>
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents pnlcredit As System.Windows.Forms.Panel
    Friend WithEvents nudays As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents CmbUni As System.Windows.Forms.ComboBox
    Friend WithEvents TlEditProd As System.Windows.Forms.ToolStripButton

    ''' <summary>
    ''' A class-level Dim makes each of these fields Private, and each starts at 0 until code
    ''' assigns it.
    ''' </summary>
    Dim EsMuyNuevo As Integer
    Dim slrow, imaxlejos As Integer
    Dim nclaseexport As Integer
End Class
