' Declares the controls of the Traslados form as WithEvents fields, together with three integer
' fields, in a designer-generated partial class that shares them with the form's other parts.
Imports MySql.Data.MySqlClient
Imports System.Drawing.Printing
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Traslados
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers elsewhere in the class attach through Handles clauses, and Friend
    ''' access makes each control reachable from other code in the same assembly.
    ''' </summary>
    Friend WithEvents lblex5 As System.Windows.Forms.Label
    Friend WithEvents lblex4 As System.Windows.Forms.Label
    Friend WithEvents lblex3 As System.Windows.Forms.Label
    Friend WithEvents lblex2 As System.Windows.Forms.Label
    Friend WithEvents lblex1 As System.Windows.Forms.Label
    Friend WithEvents tlseriales As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents LblItems As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents LblItemsTR As System.Windows.Forms.Label
    Friend WithEvents LblCostosTR As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents LblQuantyTR As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label

    ''' <summary>
    ''' Dim at class level makes these private fields, and each starts at zero until other code
    ''' assigns it.
    ''' </summary>
    Dim Slrow1 As Integer
    Dim Slrow2 As Integer
    Dim Slrow3 As Integer
End Class
