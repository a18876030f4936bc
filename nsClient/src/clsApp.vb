''' <summary>
''' The client application: its configuration (_configClient.txt beside the program, the
''' updater's format "key = value"), its folder, the logged-in user, the documents, the local
''' Access file and the form manager.
''' </summary>
Public Class clsApp
    ''' <summary>
    ''' Stays empty until fnLeggiConfig loads _configClient.txt from path; frmModelloAvvio reads
    ''' nomeServer and portaServer from it to reach the server.
    ''' </summary>
    Public config As New nsClientUpdate.nsAppoggio._Appoggio.clsTxtPar
    ''' <summary>
    ''' The program's own folder: _configClient.txt and app.mdb are looked up here, and
    ''' clsSettingsGest opens Settings.mdb from it too.
    ''' </summary>
    Public path As String = AppDomain.CurrentDomain.BaseDirectory
    ''' <summary>app.mdb in the program's folder (comuni).</summary>
    Public mdb As ns.nsDB.clsMdbDb
    Public frm As New clsFormGest

    Private _user As clsUserInfo
    Private _doc As clsDocGest

    Public Property user As clsUserInfo
        Get
            Return _user
        End Get
        Set(value As clsUserInfo)
            _user = value
        End Set
    End Property

    Public Property doc As clsDocGest
        Get
            Return _doc
        End Get
        Set(value As clsDocGest)
            _doc = value
        End Set
    End Property

    Public Sub fnLeggiConfig()
        ' mdb stays Nothing until this method runs, so nothing may use it before the configuration
        ' is read.
        config.fnLoad(IO.Path.Combine(path, "_configClient.txt"))
        mdb = New ns.nsDB.clsMdbDb(IO.Path.Combine(path, "app.mdb"))
    End Sub

    ''' <summary>A message to the user; gives the button pressed.</summary>
    Public Overridable Function msgBox(ByVal text As String, Optional ByVal tipo As enMsgType = enMsgType.informazione, Optional ByVal buttons As enMsgButton = enMsgButton.Ok) As enMsgButton
        Dim icona As MessageBoxIcon
        Dim titolo As String
        Select Case tipo
            Case enMsgType.errore : icona = MessageBoxIcon.Error : titolo = "Errore"
            Case enMsgType.attenzione : icona = MessageBoxIcon.Warning : titolo = "Attenzione"
            Case enMsgType.domanda : icona = MessageBoxIcon.Question : titolo = "Domanda"
            ' enMsgType.informazione and any value not listed above end here, giving the
            ' Information icon.
            Case Else : icona = MessageBoxIcon.Information : titolo = "Informazione"
        End Select
        Dim pulsanti As MessageBoxButtons = MessageBoxButtons.OK
        ' YesNo together with Cancel, as fnChiediSalvataggio passes it, gives YesNoCancel; Cancel
        ' alone gives OKCancel; anything else keeps OK.
        If buttons.HasFlag(enMsgButton.YesNo) Then
            pulsanti = If(buttons.HasFlag(enMsgButton.Cancel), MessageBoxButtons.YesNoCancel, MessageBoxButtons.YesNo)
        ElseIf buttons.HasFlag(enMsgButton.Cancel) Then
            pulsanti = MessageBoxButtons.OKCancel
        End If
        Select Case MessageBox.Show(text, titolo, pulsanti, icona)
            Case DialogResult.Yes : Return enMsgButton.Yes
            Case DialogResult.No : Return enMsgButton.No
            Case DialogResult.Cancel : Return enMsgButton.Cancel
            ' Only OK or any other result reaches here, so the caller sees Ok.
            Case Else : Return enMsgButton.Ok
        End Select
    End Function
End Class
