''' <summary>
''' The program against a server in this process (port 8096): clsClientFixture of nsClient.Tests,
''' with the start of the program's own main form frmAvvio (its types in Unity, modAvvio.app, the
''' rental flags of the user and the remote clsFP), logged in as admin.
''' </summary>
Public Class clsQuaneZoFixture
    Inherits clsClientFixture

    Protected Overrides Sub fnAvviaClient()
        Dim frm As New frmAvvioQuaneZoProva
        frm.fnAvvia()
        nsClient.frmModelloAvvio.fnImpostaUtente(nsClient.frmLogin.fnVerifica("admin", "admin"))
        ' As frmAvvio.fnLogin after the login, without its menus.
        Dim a As nsQuaneZoDemo.clsApp = nsClient.modAvvio.app
        Dim drU As DataRow = nsClient.modAvvio.db.fnExeDR(clsClientFixture.fnCmd("select * from _users where id=@id", a.user.id))
        a.user.flgNoleggio = drU("flgNoleggio")
        a.user.flgNoNoleggio = drU("flgNoNoleggio")
        ' modAvvio is Friend in the program.
        GetType(nsQuaneZoDemo.frmAvvio).Assembly.GetType("nsQuaneZoDemo.modAvvio").GetField("ROFP").SetValue(Nothing,
            Runtime.Remoting.RemotingServices.Connect(GetType(ZENLEVIO.clsFP), "tcp://" & a.config("nomeServer") & ":" & a.config("portaServer") & "/remObjectFP"))
    End Sub
End Class

<CollectionDefinition("quanezo")>
Public Class clsQuaneZoCollection
    Implements ICollectionFixture(Of clsQuaneZoFixture)
End Class

''' <summary>The start of frmAvvio without showing it, the messages recorded by clsAppQuaneZoProva.</summary>
Public Class frmAvvioQuaneZoProva
    Inherits nsQuaneZoDemo.frmAvvio

    Protected Overrides Sub fnRegisterType()
        MyBase.fnRegisterType()
        ns._Modulo.ui.RegisterType(Of nsClient.clsApp, clsAppQuaneZoProva)(New ContainerControlledLifetimeManager)
    End Sub

    Public Sub fnAvvia()
        fnRegisterType()
        fnInitializeApplicationReadConfig()
        fnInitializeApplicationConnect()
    End Sub
End Class

''' <summary>The program's app; the messages to the user are recorded instead of shown; questions are answered No.</summary>
Public Class clsAppQuaneZoProva
    Inherits nsQuaneZoDemo.clsApp

    Public messaggi As New List(Of String)

    Public Overrides Function msgBox(text As String, Optional tipo As nsClient.enMsgType = nsClient.enMsgType.informazione, Optional buttons As nsClient.enMsgButton = nsClient.enMsgButton.Ok) As nsClient.enMsgButton
        messaggi.Add(text)
        Return If(buttons.HasFlag(nsClient.enMsgButton.No), nsClient.enMsgButton.No, nsClient.enMsgButton.Ok)
    End Function
End Class

''' <summary>Records saved through the server as a screen saves them, and the answers a user gives to modal windows.</summary>
Public Module modProva

    ''' <summary>A new record of tabella with valori, and rows of its child table figli; gives its id.</summary>
    Public Function fnSalvaRecord(ByVal tabella As String, ByVal valori As Dictionary(Of String, Object), Optional ByVal lstPar As Dictionary(Of String, Object) = Nothing,
                                  Optional ByVal figli As String = Nothing, Optional ByVal righe As IEnumerable(Of Dictionary(Of String, Object)) = Nothing) As Long
        Dim dati = nsClient.modAvvio.RO.fnNewRecord(tabella, True, lstPar).dati
        For Each kv In valori
            dati.record(kv.Key) = kv.Value
        Next
        For Each r In If(righe, {})
            Dim row = dati.lstTabelleMolti(figli).newRow(Nothing)
            For Each kv In r
                row(kv.Key) = kv.Value
            Next
        Next
        Dim ris = nsClient.modAvvio.RO.fnSaveRecord(dati, dati, lstPar)
        Assert.Equal(nsServer.clsRemObjectB.enEsitoSalvataggio.salvato, ris.esitoSalvataggio)
        Return dati.id
    End Function

    ''' <summary>
    ''' While azione runs: each message box is answered Yes, and each modal edit screen is handed
    ''' to suModale once it shows.
    ''' </summary>
    Public Sub fnModali(ByVal suModale As Action(Of nsClient.frmModelloMod), ByVal azione As Action)
        Dim visti As New HashSet(Of Form)
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each fm In Application.OpenForms.OfType(Of Form).Where(Function(x) x.Modal AndAlso x.Visible AndAlso Not visti.Contains(x)).ToList
                                       visti.Add(fm)
                                       If TypeOf fm Is nsClient.frmModelloMod Then
                                           suModale(CType(fm, nsClient.frmModelloMod))
                                       Else
                                           fm.DialogResult = DialogResult.Yes
                                       End If
                                   Next
                               End Sub
            t.Start()
            azione()
        End Using
    End Sub
End Module
