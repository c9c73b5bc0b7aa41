' Prepares the sales document report form from filters the caller supplies. It lists stations and
' operators, fills the filter controls, runs the currency and report setup, and then loads the
' matching documents.
Imports System.Data.OleDb
Imports MySql.Data.MySqlClient
Imports DevPrintSerialNet
Imports DevPrintSerialNet.Enumerations
Imports System.Drawing.Printing
Imports SDKTfhkaLibNet

Partial Public Class RventasNew
    Inherits System.Windows.Forms.Form

    Private Sub SalirToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SalirToolStripMenuItem.Click
        Me.Close()
        Me.Dispose()
    End Sub

    Friend Sub SetDatosIniciales(ByVal ncaja As String, ByVal nusuario As String, ByVal nfecha1 As String, ByVal nfecha2 As String, ByVal TituloI As String, ByVal movindstr As String, ByVal elcriterio As String,
                                 ByVal lamonedal As String, ByVal OpcionesGlobales As Byte)

        ListarEstaciones()
        ListarOperadores()
        CmbCaja.Text = ncaja
        CmbUsuario.Text = nusuario

        If ncaja = "" Then CmbCaja.Text = "Todos"
        If nusuario = "" Then CmbUsuario.Text = "Todos"

        Mnuseeproductos.Text = "Ver los Items incluidos en Documentos"
        Me.Text = TituloI

        InicioKitMonedas()
        InicioReporte()
        LocalClear()

        ' Both dates arrive as strings, so CDate throws if one cannot be parsed.
        Date1.Value = CDate(nfecha1)
        Date2.Value = CDate(nfecha2)
        LblTipoDocs.Text = OpcionesGlobalesDetalleStr(OpcionesGlobales)
        CmbMoving.Text = movindstr
        lblCriterio.Text = elcriterio
        Lblmoneda.Text = lamonedal
        ' The load uses the raw parameters, not the combo texts.
        CargarRepDocs(nusuario, ncaja, nfecha1, nfecha2, CmbMoving.Text, lblCriterio.Text, False, False, lamonedal, OpcionesGlobales)
        Me.Location = New Point(3, 5)
    End Sub


End Class
