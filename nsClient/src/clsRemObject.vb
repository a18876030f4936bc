Imports System.Runtime.Remoting
Imports System.Runtime.Remoting.Channels
Imports System.Runtime.Remoting.Messaging
Imports nsServer

''' <summary>
''' iRemObject through the server's remote object (nsServer.clsRemObjectB, published as
''' "remObject"). Before each call the id of the logged-in user goes into the call context as the
''' "ticket" the server's rules read; -1 before login.
''' </summary>
Public Class clsRemObject
    Implements iRemObject

    ''' <summary>
    ''' The proxy made once in the constructor; every call goes through ro() so that it carries the
    ''' user's ticket.
    ''' </summary>
    Private _ro As clsRemObjectB
    ''' <summary>
    ''' Shared so that the channel is registered once for the whole process, however many instances
    ''' are made.
    ''' </summary>
    Private Shared _canale As Tcp.TcpChannel

    Public Sub New(ByVal nomeServer As String, ByVal portaServer As String)
        ' Must come before Connect, because the proxy sends its calls through the registered tcp
        ' channel.
        fnRegistraCanale()
        _ro = RemotingServices.Connect(GetType(clsRemObjectB), "tcp://" & nomeServer & ":" & portaServer & "/remObject")
    End Sub

    ''' <summary>One client channel for the process; the full filter lets objects come back from the server.</summary>
    Public Shared Sub fnRegistraCanale()
        If _canale IsNot Nothing Then Exit Sub
        ' Port 0 lets the system choose any free port for calls coming back in; the name nsClient
        ' keeps this channel apart from any other tcp channel registered under the default name.
        Dim props As New Hashtable From {{"port", 0}, {"name", "nsClient"}}
        Dim sink As New BinaryServerFormatterSinkProvider With {.TypeFilterLevel = Runtime.Serialization.Formatters.TypeFilterLevel.Full}
        _canale = New Tcp.TcpChannel(props, New BinaryClientFormatterSinkProvider, sink)
        ChannelServices.RegisterChannel(_canale, False)
    End Sub

    Private Function ro() As clsRemObjectB
        ' The logical call context travels with each remote call, so it is set just before handing
        ' out the proxy. CLng keeps the ticket a Long in both cases, and it is -1L while app or
        ' app.user is still Nothing, as during fnConnetti before login.
        CallContext.LogicalSetData("ticket", If(app Is Nothing OrElse app.user Is Nothing, -1L, CLng(app.user.id)))
        Return _ro
    End Function

    Public Function fnConnetti() As clsRemObjectB.clsConnettiRis Implements iRemObject.fnConnetti
        Return ro.fnConnetti()
    End Function

    Public Function fnReadRecord(tabella As String, id As Long, Optional lstPar As Dictionary(Of String, Object) = Nothing) As clsRemObjectB.clsReadRecordRis Implements iRemObject.fnReadRecord
        Return ro.fnReadRecord(tabella, id, lstPar)
    End Function

    Public Function fnNewRecord(nomeTabella As String, setDefault As Boolean, Optional lstPar As Dictionary(Of String, Object) = Nothing) As clsRemObjectB.clsNewRecordRis Implements iRemObject.fnNewRecord
        Return ro.fnNewRecord(nomeTabella, setDefault, lstPar)
    End Function

    Public Function fnCopyRecord(tabella As String, id As Long, Optional lstPar As Dictionary(Of String, Object) = Nothing) As clsRemObjectB.clsCopyRecordRis Implements iRemObject.fnCopyRecord
        Return ro.fnCopyRecord(tabella, id, lstPar)
    End Function

    Public Function fnSaveRecord(dati As ns.nsDB.clsDati, ByRef datiRis As ns.nsDB.clsDati, Optional lstPar As Dictionary(Of String, Object) = Nothing) As clsFunzioniCustom.clsSalvaRis Implements iRemObject.fnSaveRecord
        ' datiRis is ByRef, so the record the server sends back reaches the caller through the
        ' proxy.
        Return ro.fnSaveRecord(dati, datiRis, lstPar)
    End Function

    Public Function fnDeleteRecord(nomeTabella As String, id As Long, Optional lstPar As Dictionary(Of String, Object) = Nothing) As clsFunzioniCustom.clsEliminaRis Implements iRemObject.fnDeleteRecord
        Return ro.fnDeleteRecord(nomeTabella, id, lstPar)
    End Function

    Public Function fnReadDoc(id As Long) As clsRemObjectB.clsReadDocRis Implements iRemObject.fnReadDoc
        Return ro.fnReadDoc(id)
    End Function

    Public Function fnNewDoc(name As String, compress As Boolean, data() As Byte) As clsRemObjectB.clsNewDocRis Implements iRemObject.fnNewDoc
        Return ro.fnNewDoc(name, compress, data)
    End Function

    Public Function fnSyncModelliFolder() As clsRemObjectB.clsSyncModelliFolderRis Implements iRemObject.fnSyncModelliFolder
        Return ro.fnSyncModelliFolder()
    End Function

    Public Function fnGetFile(fileName As String) As clsRemObjectB.clsGetFileRis Implements iRemObject.fnGetFile
        Return ro.fnGetFile(fileName)
    End Function

    Public Function fnNewId() As Long Implements iRemObject.fnNewId
        Return ro.fnNewId()
    End Function

    Public Function fnNewId(range As Integer) As Long Implements iRemObject.fnNewId
        Return ro.fnNewId(range)
    End Function

    Public Sub fnSendMail(mail As ns.ndMail.clsMail) Implements iRemObject.fnSendMail
        ro.fnSendMail(mail)
    End Sub

    Public Sub fnAggiornaListaUtenti() Implements iRemObject.fnAggiornaListaUtenti
        ' Called after a password change, so that the server reloads its user list.
        ro.fnAggiornaListaUtenti()
    End Sub

    Public Function getConfig(key As String) As String Implements iRemObject.getConfig
        Return ro.getConfig(key)
    End Function
End Class
