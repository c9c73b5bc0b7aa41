<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ConfRut
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub
    Private components As System.ComponentModel.IContainer

    Friend WithEvents l1 As System.Windows.Forms.Label
    Friend WithEvents txtnombre As System.Windows.Forms.TextBox
    Friend WithEvents l2 As System.Windows.Forms.Label
    Friend WithEvents txtserver As System.Windows.Forms.TextBox
    Friend WithEvents l3 As System.Windows.Forms.Label
    Friend WithEvents txtdbase As System.Windows.Forms.TextBox
    Friend WithEvents l4 As System.Windows.Forms.Label
    Friend WithEvents txtnumdb As System.Windows.Forms.TextBox
    Friend WithEvents l5 As System.Windows.Forms.Label
    Friend WithEvents txtuserdb As System.Windows.Forms.TextBox
    Friend WithEvents l6 As System.Windows.Forms.Label
    Friend WithEvents txtpassdb As System.Windows.Forms.TextBox
    Friend WithEvents l7 As System.Windows.Forms.Label
    Friend WithEvents txtruta As System.Windows.Forms.TextBox
    Friend WithEvents l8 As System.Windows.Forms.Label
    Friend WithEvents txtfolder As System.Windows.Forms.TextBox
    Friend WithEvents l9 As System.Windows.Forms.Label
    Friend WithEvents txtbackup As System.Windows.Forms.TextBox
    Friend WithEvents l10 As System.Windows.Forms.Label
    Friend WithEvents txtmysql As System.Windows.Forms.TextBox
    Friend WithEvents l11 As System.Windows.Forms.Label
    Friend WithEvents txtnube As System.Windows.Forms.TextBox
    Friend WithEvents chkremoto As System.Windows.Forms.CheckBox
    Friend WithEvents chktask As System.Windows.Forms.CheckBox
    Friend WithEvents btnguardar As System.Windows.Forms.Button
    Friend WithEvents btnexit As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.l1 = New System.Windows.Forms.Label()
        Me.txtnombre = New System.Windows.Forms.TextBox()
        Me.l2 = New System.Windows.Forms.Label()
        Me.txtserver = New System.Windows.Forms.TextBox()
        Me.l3 = New System.Windows.Forms.Label()
        Me.txtdbase = New System.Windows.Forms.TextBox()
        Me.l4 = New System.Windows.Forms.Label()
        Me.txtnumdb = New System.Windows.Forms.TextBox()
        Me.l5 = New System.Windows.Forms.Label()
        Me.txtuserdb = New System.Windows.Forms.TextBox()
        Me.l6 = New System.Windows.Forms.Label()
        Me.txtpassdb = New System.Windows.Forms.TextBox()
        Me.l7 = New System.Windows.Forms.Label()
        Me.txtruta = New System.Windows.Forms.TextBox()
        Me.l8 = New System.Windows.Forms.Label()
        Me.txtfolder = New System.Windows.Forms.TextBox()
        Me.l9 = New System.Windows.Forms.Label()
        Me.txtbackup = New System.Windows.Forms.TextBox()
        Me.l10 = New System.Windows.Forms.Label()
        Me.txtmysql = New System.Windows.Forms.TextBox()
        Me.l11 = New System.Windows.Forms.Label()
        Me.txtnube = New System.Windows.Forms.TextBox()
        Me.chkremoto = New System.Windows.Forms.CheckBox()
        Me.chktask = New System.Windows.Forms.CheckBox()
        Me.btnguardar = New System.Windows.Forms.Button()
        Me.btnexit = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.l1.Name = "l1"
        Me.l1.Location = New System.Drawing.Point(10, 8)
        Me.l1.Size = New System.Drawing.Size(380, 23)
        Me.l1.Text = "Empresa"
        Me.txtnombre.Name = "txtnombre"
        Me.txtnombre.Location = New System.Drawing.Point(400, 8)
        Me.txtnombre.Size = New System.Drawing.Size(380, 23)
        Me.l2.Name = "l2"
        Me.l2.Location = New System.Drawing.Point(10, 38)
        Me.l2.Size = New System.Drawing.Size(380, 23)
        Me.l2.Text = "Servidor"
        Me.txtserver.Name = "txtserver"
        Me.txtserver.Location = New System.Drawing.Point(400, 38)
        Me.txtserver.Size = New System.Drawing.Size(380, 23)
        Me.l3.Name = "l3"
        Me.l3.Location = New System.Drawing.Point(10, 68)
        Me.l3.Size = New System.Drawing.Size(380, 23)
        Me.l3.Text = "Base de datos"
        Me.txtdbase.Name = "txtdbase"
        Me.txtdbase.Location = New System.Drawing.Point(400, 68)
        Me.txtdbase.Size = New System.Drawing.Size(380, 23)
        Me.l4.Name = "l4"
        Me.l4.Location = New System.Drawing.Point(10, 98)
        Me.l4.Size = New System.Drawing.Size(380, 23)
        Me.l4.Text = "Nro. base"
        Me.txtnumdb.Name = "txtnumdb"
        Me.txtnumdb.Location = New System.Drawing.Point(400, 98)
        Me.txtnumdb.Size = New System.Drawing.Size(380, 23)
        Me.l5.Name = "l5"
        Me.l5.Location = New System.Drawing.Point(10, 128)
        Me.l5.Size = New System.Drawing.Size(380, 23)
        Me.l5.Text = "Usuario BD"
        Me.txtuserdb.Name = "txtuserdb"
        Me.txtuserdb.Location = New System.Drawing.Point(400, 128)
        Me.txtuserdb.Size = New System.Drawing.Size(380, 23)
        Me.l6.Name = "l6"
        Me.l6.Location = New System.Drawing.Point(10, 158)
        Me.l6.Size = New System.Drawing.Size(380, 23)
        Me.l6.Text = "Clave BD"
        Me.txtpassdb.Name = "txtpassdb"
        Me.txtpassdb.Location = New System.Drawing.Point(400, 158)
        Me.txtpassdb.Size = New System.Drawing.Size(380, 23)
        Me.l7.Name = "l7"
        Me.l7.Location = New System.Drawing.Point(10, 188)
        Me.l7.Size = New System.Drawing.Size(380, 23)
        Me.l7.Text = "Ruta principal"
        Me.txtruta.Name = "txtruta"
        Me.txtruta.Location = New System.Drawing.Point(400, 188)
        Me.txtruta.Size = New System.Drawing.Size(380, 23)
        Me.l8.Name = "l8"
        Me.l8.Location = New System.Drawing.Point(10, 218)
        Me.l8.Size = New System.Drawing.Size(380, 23)
        Me.l8.Text = "Carpeta empresa"
        Me.txtfolder.Name = "txtfolder"
        Me.txtfolder.Location = New System.Drawing.Point(400, 218)
        Me.txtfolder.Size = New System.Drawing.Size(380, 23)
        Me.l9.Name = "l9"
        Me.l9.Location = New System.Drawing.Point(10, 248)
        Me.l9.Size = New System.Drawing.Size(380, 23)
        Me.l9.Text = "Ruta copias"
        Me.txtbackup.Name = "txtbackup"
        Me.txtbackup.Location = New System.Drawing.Point(400, 248)
        Me.txtbackup.Size = New System.Drawing.Size(380, 23)
        Me.l10.Name = "l10"
        Me.l10.Location = New System.Drawing.Point(10, 278)
        Me.l10.Size = New System.Drawing.Size(380, 23)
        Me.l10.Text = "Ruta MySQL"
        Me.txtmysql.Name = "txtmysql"
        Me.txtmysql.Location = New System.Drawing.Point(400, 278)
        Me.txtmysql.Size = New System.Drawing.Size(380, 23)
        Me.l11.Name = "l11"
        Me.l11.Location = New System.Drawing.Point(10, 308)
        Me.l11.Size = New System.Drawing.Size(380, 23)
        Me.l11.Text = "Ruta nube"
        Me.txtnube.Name = "txtnube"
        Me.txtnube.Location = New System.Drawing.Point(400, 308)
        Me.txtnube.Size = New System.Drawing.Size(380, 23)
        Me.chkremoto.Name = "chkremoto"
        Me.chkremoto.Location = New System.Drawing.Point(10, 338)
        Me.chkremoto.Size = New System.Drawing.Size(380, 23)
        Me.chkremoto.Text = "Servidor remoto"
        Me.chktask.Name = "chktask"
        Me.chktask.Location = New System.Drawing.Point(400, 338)
        Me.chktask.Size = New System.Drawing.Size(380, 23)
        Me.chktask.Text = "Usuario Windows"
        Me.btnguardar.Name = "btnguardar"
        Me.btnguardar.Location = New System.Drawing.Point(10, 368)
        Me.btnguardar.Size = New System.Drawing.Size(380, 23)
        Me.btnguardar.Text = "Guardar"
        Me.btnexit.Name = "btnexit"
        Me.btnexit.Location = New System.Drawing.Point(400, 368)
        Me.btnexit.Size = New System.Drawing.Size(380, 23)
        Me.btnexit.Text = "Cerrar"
        Me.Controls.Add(Me.l1)
        Me.Controls.Add(Me.txtnombre)
        Me.Controls.Add(Me.l2)
        Me.Controls.Add(Me.txtserver)
        Me.Controls.Add(Me.l3)
        Me.Controls.Add(Me.txtdbase)
        Me.Controls.Add(Me.l4)
        Me.Controls.Add(Me.txtnumdb)
        Me.Controls.Add(Me.l5)
        Me.Controls.Add(Me.txtuserdb)
        Me.Controls.Add(Me.l6)
        Me.Controls.Add(Me.txtpassdb)
        Me.Controls.Add(Me.l7)
        Me.Controls.Add(Me.txtruta)
        Me.Controls.Add(Me.l8)
        Me.Controls.Add(Me.txtfolder)
        Me.Controls.Add(Me.l9)
        Me.Controls.Add(Me.txtbackup)
        Me.Controls.Add(Me.l10)
        Me.Controls.Add(Me.txtmysql)
        Me.Controls.Add(Me.l11)
        Me.Controls.Add(Me.txtnube)
        Me.Controls.Add(Me.chkremoto)
        Me.Controls.Add(Me.chktask)
        Me.Controls.Add(Me.btnguardar)
        Me.Controls.Add(Me.btnexit)
        Me.ClientSize = New System.Drawing.Size(790, 413)
        Me.Name = "ConfRut"
        Me.Text = "Datos del Servidor"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
