''' <summary>
''' Server and path settings of the current company. Saving writes that company's block of the
''' settings file (marked preferred) and loads it again with LeerInicio.
''' </summary>
Partial Public Class ConfRut
    ''' <summary>
    ''' Set to True only after a successful save and reset on every Load. btnexit_Click reads it to
    ''' decide whether leaving ends the program.
    ''' </summary>
    Private Guardado As Boolean = False

    ''' <summary>
    ''' Picks the first block whose PREF reads as 1 through Val. If none does, it picks the first
    ''' block, and on an empty list it returns Nothing. Load and save both use it, so a save
    ''' overwrites the block that was shown.
    ''' </summary>
    Private Function BloqueActual(ByVal bloques As List(Of Dictionary(Of String, String))) As Dictionary(Of String, String)
        For Each b In bloques
            If b.ContainsKey("PREF") AndAlso Val(b("PREF")) = 1 Then Return b
        Next
        If bloques.Count > 0 Then Return bloques(0)
        Return Nothing
    End Function

    Private Sub ConfRut_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Guardado = False
        txtpassdb.UseSystemPasswordChar = True
        Dim b As Dictionary(Of String, String) = BloqueActual(BloquesDeInicio())
        If b Is Nothing Then
            txtnombre.Text = "" : txtserver.Text = "localhost" : txtdbase.Text = TnDaBas : txtnumdb.Text = ""
            txtuserdb.Text = "" : txtpassdb.Text = "" : txtruta.Text = RutaLocal.ToString : txtfolder.Text = ""
            txtbackup.Text = RutaLocal.ToString & "Backup\" : txtmysql.Text = RutaMysqlS.ToString : txtnube.Text = ""
            Exit Sub
        End If
        Dim cifra As New Correo
        ' Missing keys read as "", so an incomplete block leaves boxes empty instead of raising an
        ' error.
        Dim v = Function(k As String) If(b.ContainsKey(k), b(k), "")
        txtnombre.Text = v("NAME") : txtserver.Text = v("SERVER") : txtdbase.Text = v("DBASE") : txtnumdb.Text = v("PATH4")
        ' Both credentials are stored encrypted with Correo. btnguardar_Click encrypts them again
        ' with the matching call.
        txtuserdb.Text = cifra.DesEncriptarCadena(v("UDBMN")) : txtpassdb.Text = cifra.DesEncriptarCadena(v("PSDBM"))
        txtruta.Text = v("PATH1") : txtfolder.Text = v("PATH5") : txtbackup.Text = v("PATH2") : txtmysql.Text = v("PATH3") : txtnube.Text = v("PATH6")
        ' Only TYPE 2 marks the remote option, and any TASK above 0 ticks the task box.
        chkremoto.Checked = (Val(v("TYPE")) = 2)
        chktask.Checked = (Val(v("TASK")) > 0)
    End Sub

    Private Sub btnguardar_Click(sender As Object, e As EventArgs) Handles btnguardar.Click
        ' Text made only of spaces counts as empty.
        If Trim(txtserver.Text) = "" Or Trim(txtdbase.Text) = "" Or Trim(txtruta.Text) = "" Then
            MsgBox("¡Indique el servidor, la base de datos y la ruta principal!", MsgBoxStyle.Exclamation, "Datos del Servidor")
            Exit Sub
        End If
        Dim bloques As List(Of Dictionary(Of String, String)) = BloquesDeInicio()
        Dim b As Dictionary(Of String, String) = BloqueActual(bloques)
        ' With no block in the file, a new one is appended and becomes the preferred block.
        If b Is Nothing Then
            b = New Dictionary(Of String, String)
            bloques.Add(b)
        End If
        Dim cifra As New Correo
        ' PREF is set to "1" here, so the next BloqueActual call picks this same block again.
        b("NAME") = Trim(txtnombre.Text) : b("TYPE") = If(chkremoto.Checked, "2", "1") : b("SERVER") = Trim(txtserver.Text)
        b("DBASE") = Trim(txtdbase.Text) : b("PASSDB") = "" : b("PATH1") = Trim(txtruta.Text) : b("PATH2") = Trim(txtbackup.Text)
        b("PATH3") = Trim(txtmysql.Text) : b("PREF") = "1" : b("PATH4") = Trim(txtnumdb.Text) : b("PATH5") = Trim(txtfolder.Text)
        b("PATH6") = Trim(txtnube.Text) : b("TASK") = If(chktask.Checked, "1", "0")
        ' The password is encrypted as typed, without Trim.
        b("UDBMN") = cifra.EncriptarCadena(Trim(txtuserdb.Text)) : b("PSDBM") = cifra.EncriptarCadena(txtpassdb.Text)
        ' An existing PDFRE value is kept, and a missing one is created empty.
        If Not b.ContainsKey("PDFRE") Then b("PDFRE") = ""
        Try
            GuardarBloquesDeInicio(bloques)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "Datos del Servidor")
            Exit Sub
        End Try
        LeerInicio()
        Guardado = True
        MsgBox("¡Configuración guardada!", MsgBoxStyle.Information, "Datos del Servidor")
        Close()
    End Sub

    Private Sub btnexit_Click(sender As Object, e As EventArgs) Handles btnexit.Click
        ' Opened from the start with no settings file, leaving without saving ends the program.
        If btnexit.Text = "Salir" And Not Guardado Then End
        Close()
    End Sub
End Class
