''' <summary>
''' The base of the program's main (MDI) form. On load: the types of the program go into the Unity
''' container, the configuration is read, the server and the database are reached, and the user logs
''' in against _users.
''' </summary>
Public Class frmModelloAvvio

    Protected Overrides Sub OnLoad(e As EventArgs)
        If Not ns._Modulo.ndDesignMode Then
            fnRegisterType()
            fnInitializeApplicationReadConfig()
            fnInitializeApplicationConnect()
            ' A failed login is the derived form's business (frmAvvio exits the application).
            fnLogin()
        End If
        MyBase.OnLoad(e)
    End Sub

    ''' <summary>Derived forms map their own subclasses after calling this.</summary>
    Protected Overridable Sub fnRegisterType()
        ui.RegisterType(Of nsControls.clsUserInfo, clsUserInfo)(New ContainerControlledLifetimeManager)
        ui.RegisterType(Of clsUserInfo)(New ContainerControlledLifetimeManager)
        ui.RegisterType(Of nsControls.clsDocGest, clsDocGest)(New ContainerControlledLifetimeManager)
        ui.RegisterType(Of clsDocGest)(New ContainerControlledLifetimeManager)
        ui.RegisterType(Of clsApp)(New ContainerControlledLifetimeManager)
        ui.RegisterType(Of nsControls.iSettingsGest, clsSettingsGest)(New ContainerControlledLifetimeManager)
    End Sub

    ''' <summary>Sets modAvvio.app and reads _configClient.txt.</summary>
    Protected Overridable Sub fnInitializeApplicationReadConfig()
        app = ui.Resolve(Of clsApp)()
        app.fnLeggiConfig()
        app.doc = ui.Resolve(Of clsDocGest)()
    End Sub

    ''' <summary>The server's remote object, and the database whose connection string the server gives.</summary>
    Protected Overridable Sub fnInitializeApplicationConnect()
        RO = New clsRemObject(app.config("nomeServer"), app.config("portaServer"))
        RO.fnConnetti()
        db = New clsSqlDb_Client(RO.getConfig("connectionString"))
        ui.RegisterInstance(Of iRemObject)(RO)
        ui.RegisterInstance(Of ns.nsDB.clsSqlDb)(db)
        ui.RegisterInstance(Of nsServer.clsSqlDb_Tecnologia)(db)
        ui.RegisterInstance(Of clsSqlDb_Client)(db)
    End Sub

    Protected Overridable Function fnLogin() As Boolean
        Using f As New frmLogin
            If f.ShowDialog(Me) <> DialogResult.OK Then Return False
            fnImpostaUtente(f.drUtente)
        End Using
        Return True
    End Function

    ''' <summary>
    ''' The user of the _users row dr becomes app.user, the same instance the controls get from Unity;
    ''' its id is the ticket of the calls to the server.
    ''' </summary>
    Public Shared Sub fnImpostaUtente(ByVal dr As DataRow)
        Dim u As clsUserInfo = ui.Resolve(Of clsUserInfo)()
        u.id = dr("id")
        u.userName = dr("userName")
        u.dr = dr
        ui.RegisterInstance(Of nsControls.clsUserInfo)(u)
        app.user = u
    End Sub
End Class
