Imports System.Configuration
Imports System.Runtime.Remoting
Imports System.Runtime.Remoting.Channels

''' <summary>
''' The server program: reads its configuration, opens the database and publishes on one TCP
''' remoting channel the remote object (remObject), ZENLEVIO's clsFP (remObjectFP) and the
''' updater's clsFileSync over the client folder less its _configClient.txt (fileSync).
''' </summary>
Public Module modAvvio

    Public db As clsSqlDb_Tecnologia
    Public app As New clsApp
    Public remObject As clsRemObjectB
    ''' <summary>The folder of the client program that the updater and the modelli come from.</summary>
    Public cartellaClient As String

    Public Class clsApp
        ''' <summary>The users of _users by id; the ticket of a call is the user's id.</summary>
        Public lstUser As New Dictionary(Of Long, nsControls.clsUserInfo)
    End Class

    Sub Main()
        fnAvvia()
        Console.WriteLine("nsServer in ascolto sulla porta " & ConfigurationManager.AppSettings("porta"))
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

    ''' <summary>Opens the database and publishes the server's objects.</summary>
    Public Sub fnAvvia()
        Dim cfg = ConfigurationManager.AppSettings
        db = New clsSqlDb_Tecnologia(cfg("connectionString"))
        cartellaClient = IO.Path.GetFullPath(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, cfg("cartellaClient")))

        Dim props As New Hashtable From {{"port", CInt(cfg("porta"))}, {"bindTo", cfg("indirizzo")}}
        Dim sink As New BinaryServerFormatterSinkProvider With {.TypeFilterLevel = Runtime.Serialization.Formatters.TypeFilterLevel.Full}
        ChannelServices.RegisterChannel(New Tcp.TcpChannel(props, New BinaryClientFormatterSinkProvider, sink), False)

        remObject = New clsRemObjectB
        remObject.fnAggiornaListaUtenti()
        RemotingServices.Marshal(remObject, "remObject")
        RemotingServices.Marshal(Activator.CreateInstance(Reflection.Assembly.Load("ZENLEVIO").GetType("ZENLEVIO.clsFP", True)), "remObjectFP")

        Dim fileSync As New nsClientUpdate.nsAppoggio._Appoggio.clsFileSync(cartellaClient)
        fileSync.listaFileOrigine = nsClientUpdate.nsAppoggio._Appoggio.fnLeggiFile(cartellaClient, Function(fi, nome) Not nome.Equals("_configClient.txt", StringComparison.OrdinalIgnoreCase), Nothing)
        RemotingServices.Marshal(fileSync, "fileSync")
    End Sub

End Module
