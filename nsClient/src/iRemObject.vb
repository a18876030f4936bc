''' <summary>
''' Defines the remote calls the client uses: reading, creating, copying, saving and deleting
''' records by table name and id, plus documents, files, id allocation, mail and configuration. Each
''' record call takes an optional dictionary of extra parameters and returns a result object from
''' nsServer.
''' </summary>
Public Interface iRemObject
    Function fnConnetti() As nsServer.clsRemObjectB.clsConnettiRis
    Function fnReadRecord(ByVal tabella As String, ByVal id As Long, Optional ByVal lstPar As Dictionary(Of String, Object) = Nothing) As nsServer.clsRemObjectB.clsReadRecordRis
    Function fnNewRecord(ByVal nomeTabella As String, ByVal setDefault As Boolean, Optional ByVal lstPar As Dictionary(Of String, Object) = Nothing) As nsServer.clsRemObjectB.clsNewRecordRis
    Function fnCopyRecord(ByVal tabella As String, ByVal id As Long, Optional ByVal lstPar As Dictionary(Of String, Object) = Nothing) As nsServer.clsRemObjectB.clsCopyRecordRis
    ''' <summary>
    ''' datiRis is ByRef, so the call can hand back a record; clsSettingsGest.save passes the same
    ''' object for both arguments.
    ''' </summary>
    Function fnSaveRecord(ByVal dati As ns.nsDB.clsDati, ByRef datiRis As ns.nsDB.clsDati, Optional ByVal lstPar As Dictionary(Of String, Object) = Nothing) As nsServer.clsFunzioniCustom.clsSalvaRis
    Function fnDeleteRecord(ByVal nomeTabella As String, ByVal id As Long, Optional ByVal lstPar As Dictionary(Of String, Object) = Nothing) As nsServer.clsFunzioniCustom.clsEliminaRis
    Function fnReadDoc(ByVal id As Long) As nsServer.clsRemObjectB.clsReadDocRis
    Function fnNewDoc(ByVal name As String, ByVal compress As Boolean, ByVal data() As Byte) As nsServer.clsRemObjectB.clsNewDocRis
    Function fnSyncModelliFolder() As nsServer.clsRemObjectB.clsSyncModelliFolderRis
    Function fnGetFile(ByVal fileName As String) As nsServer.clsRemObjectB.clsGetFileRis
    Function fnNewId() As Long
    Function fnNewId(ByVal range As Integer) As Long
    Sub fnSendMail(ByVal mail As ns.ndMail.clsMail)
    Sub fnAggiornaListaUtenti()
    Function getConfig(ByVal key As String) As String
End Interface
