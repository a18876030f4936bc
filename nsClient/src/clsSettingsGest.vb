' Stores and restores byte-serialized settings of UI controls, keyed by form name and control
' name. Programmer users read and write a shared layer in the local Settings.mdb. Other users also
' get a per-user layer in the SQL table _Settings, which is saved through the remote object. The
' database, user and remote object are supplied by Unity property injection and must be set before
' save or load is called.
Imports nsServer

Public Class clsSettingsGest
    Implements nsControls.iSettingsGest

    Private _mdb As nsPar.clsMdbPar
    Private _db As nsServer.clsSqlDb_Tecnologia
    Private _user As nsControls.clsUserInfo
    Private _ro As iRemObject

    Public Sub New()
        _mdb = New nsPar.clsMdbPar(IO.Path.Combine(app.path, "Settings.mdb"))
    End Sub


    ''' <summary>
    ''' Walks up Parent until it reaches a Form, so a Grid1 on Form1 gives Form1.Grid1. The control
    ''' must have a Form ancestor, and a Form passed in yields Form1.Form1.
    ''' </summary>
    Public Function getKey(ctl As Control) As String Implements nsControls.iSettingsGest.getKey
        Dim c As Control = ctl
        Do While Not TypeOf c Is Form
            c = c.Parent
        Loop

        Return c.Name & "." & ctl.Name
    End Function

    Public Sub save(key As String, obj As nsControls.iSettings) Implements nsControls.iSettingsGest.save
        ' Programmers save the shared layer to the local file instead of a per-user row.
        If ndUser.isPrg Then
            Dim ris() As Byte = obj.settings(True)
            _mdb.write("valore", "settings", "chiave", key, ris)

        Else
            Dim ris() As Byte = obj.settings(False)
            Dim cmd As New SqlClient.SqlCommand("Select id from _Settings where id_users=@id_users and chiave=@chiave")
            cmd.Parameters.AddWithValue("@id_users", ndUser.id)
            cmd.Parameters.AddWithValue("@chiave", key)
            ' nvl turns a missing row into 0, which selects the new-record branch below.
            Dim id As Long = ns._object.nvl(_db.fnExeScalar(cmd), 0)
            Dim dati As ns.nsDB.clsDati
            If id > 0 Then
                dati = _db.fnReadRecordEx("_Settings", id)
            Else
                dati = _db.fnNewRecordEx("_Settings", RO.fnNewId)
                dati.record("id_users") = _user.id
                dati.record("chiave") = key
            End If
            dati.record("valore") = ris
            Dim r As nsServer.clsFunzioniCustom.clsSalvaRis = _ro.fnSaveRecord(dati, dati)
            If r.esitoSalvataggio <> nsServer.clsRemObjectB.enEsitoSalvataggio.salvato Then
                MsgBox("Salvataggio aspetto non riuscito", MsgBoxStyle.Critical, "Errore")
            End If
        End If
    End Sub

    Public Sub load(key As String, obj As nsControls.iSettings, Optional onlyAdmin As Boolean = False) Implements nsControls.iSettingsGest.load
        ' The shared layer from the local file is always applied first; the per-user row is read
        ' only for non-programmer users, and only when onlyAdmin is False.
        obj.settings(True) = _mdb.read("valore", "settings", "chiave", key)

        If Not (onlyAdmin OrElse ndUser.isPrg) Then
            Dim cmd As New SqlClient.SqlCommand("select valore from _Settings where id_users=@id_users and chiave=@chiave")
            cmd.Parameters.AddWithValue("@id_users", ndUser.id)
            cmd.Parameters.AddWithValue("@chiave", key)
            obj.settings(False) = _db.fnExeScalar(cmd)
        End If
    End Sub

    <Microsoft.Practices.Unity.Dependency> Public Property ndDb() As nsServer.clsSqlDb_Tecnologia
        Get
            Return _db
        End Get
        Set(value As nsServer.clsSqlDb_Tecnologia)
            _db = value
        End Set
    End Property

    <Microsoft.Practices.Unity.Dependency> Public Property ndUser() As nsControls.clsUserInfo
        Get
            Return _user
        End Get
        Set(value As nsControls.clsUserInfo)
            _user = value
        End Set
    End Property

    <Microsoft.Practices.Unity.Dependency> Public Property ndRo() As iRemObject
        Get
            Return _ro
        End Get
        Set(value As iRemObject)
            _ro = value
        End Set
    End Property
End Class
