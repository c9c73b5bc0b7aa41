''' <summary>
''' The data of a document already made by other means (a hand-written invoice): its kind, number
''' and pre-printed control number become the document's number (NFacturaGeneral, NControlft).
''' </summary>
Partial Public Class fmanual
    Inherits Form

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub fmanual_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cmbdocumento.Items.Clear()
        cmbdocumento.Items.AddRange({"Factura", "Nota de Entrega"})
        cmbdocumento.SelectedIndex = 0
        TxtNumero.Clear()
        TxtControl.Clear()
    End Sub

    Private Sub BtnAceptar_Click(sender As Object, e As EventArgs) Handles BtnAceptar.Click
        If Trim(TxtNumero.Text) = "" Then
            MsgBox("¡Debe indicar el número del documento!", MsgBoxStyle.Exclamation, "Facturación Manual") : TxtNumero.Focus() : Exit Sub
        End If
        If Trim(TxtControl.Text) <> "" AndAlso CheckNroControlNoRepeat(Trim(TxtControl.Text)) Then
            MsgBox("¡El Numero de Control " & TxtControl.Text & " ya fue utilizado!", MsgBoxStyle.Exclamation, "Facturación Manual") : TxtControl.Focus() : Exit Sub
        End If
        NFacturaGeneral = Trim(TxtNumero.Text)
        NControlft = Trim(TxtControl.Text)
        Close()
    End Sub
End Class
