' Declares part of a Windows Forms form: its component container, two menu items, a status strip,
' four status labels, two labels, a combo box and integer fields that keep state between event
' handlers.
Imports MySql.Data.MySqlClient

Imports DPFPShrNET
Imports DPFPDevNET

Imports System.Drawing.Printing
Imports System.Web
Imports System.Threading.Thread
Imports System.Net.Mail

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class RecepcInven
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods with a Handles clause receive these controls' events, and Friend
    ''' exposes the controls to the rest of the assembly.
    ''' </summary>
    Friend WithEvents AplicarExistenciasAlInventarioToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel4 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents LblMonedaOrden As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Cmborigena As System.Windows.Forms.ComboBox
    Friend WithEvents MnuFileFromFilial As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' A class-level Dim makes these private fields, each zero until assigned.
    ''' </summary>
    Dim EsMuyNuevo As Integer
    Dim Slrow, Slrow1, Nclaseexport, Slselect As Integer
    ''' <summary>
    ''' Int16 limits this to -32768 through 32767.
    ''' </summary>
    Private Nsatuscomo As Int16
End Class
