Imports nsControls

''' <summary>
''' The base of the list screens: a grid over the table ndNomeTabella, its filter panel and the
''' toolbar (new, edit, duplicate, delete, print, Excel, save layout, documents). The edit screen
''' is frmModType; opened from fnApriFormVista_Ricerca the list picks a record (s.ricerca). Edit
''' screens report their saves to the grid's data source, which raises fnDataSync.
''' </summary>
Public Class frmModelloVista

    Public Class clsStato
        ''' <summary>The third argument of fnApriFormVista; in search mode an ns.iFilter restricts the list.</summary>
        Public parametro As Object
        Public ricerca As Boolean
        ''' <summary>The record picked in search mode, -1 for none.</summary>
        Public idRicerca As Long = -1
        Public opInCorso As New clsOpInCorso

        Public Class clsOpInCorso
            ''' <summary>True while fnInitialize runs.</summary>
            Public loading As Boolean
        End Class
    End Class

    Private _s As New clsStato
    Private _nomeTabella As String
    Private _lstPar As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
    Protected frmModType As Type
    Protected WithEvents dgv As clsGriglia
    Private WithEvents _pnl As pnlFilterVista

    Public ReadOnly Property s As clsStato
        Get
            Return _s
        End Get
    End Property

    Public Property ndNomeTabella As String
        Get
            Return _nomeTabella
        End Get
        Set(value As String)
            _nomeTabella = value
        End Set
    End Property

    ''' <summary>Parameters handed to the edit screens and to the server.</summary>
    Public Overridable ReadOnly Property lstPar As Dictionary(Of String, Object)
        Get
            Return _lstPar
        End Get
    End Property

    Protected Overrides Sub OnLoad(e As EventArgs)
        If Not ns._Modulo.ndDesignMode Then
            s.opInCorso.loading = True
            Try
                fnInitialize()
            Finally
                s.opInCorso.loading = False
            End Try
        End If
        MyBase.OnLoad(e)
    End Sub

    ''' <summary>The derived screen sets dgv, its data source, frmModType and ndNomeTabella, then calls fnInitializeControls.</summary>
    Protected Overridable Sub fnInitialize()
    End Sub

    Public Sub fnInitializeControls(ByVal dgv As clsGriglia, ByVal pnl As pnlFilterVista, ByVal mnu As tlsMenuVista)
        Me.dgv = dgv
        _pnl = pnl
        AddHandler mnu.btnNuovo.Click, Sub() fnMnuNuovoClick()
        AddHandler mnu.btnModifica.Click, Sub() fnMnuModificaClick()
        AddHandler mnu.btnDuplica.Click, Sub() fnMnuDuplicaClick()
        AddHandler mnu.btnElimina.Click, Sub() fnMnuEliminaClick()
        AddHandler mnu.btnStampa.Click, Sub() fnMnuStampaClick()
        AddHandler mnu.btnEsportaExcel.Click, Sub() Me.dgv.fnExpExcel()
        AddHandler mnu.btnSalvaImpostazioni.Click, Sub() Me.dgv.fnSaveSettings()
        AddHandler mnu.btnDocumenti.Click, Sub() fnApriFormVista_Documenti(Me.dgv.getSelectedId, "id_" & ndNomeTabella, "allegato", GetType(frmVDocumenti), False, lstPar)
        If s.ricerca Then
            If TypeOf s.parametro Is ns.iFilter Then dgv.ndDataSource.setFilter(Me, s.parametro)
            Dim btnSeleziona As ToolStripButton = tlsMenuVista.fnButton("Seleziona", My.Resources.frmVApri)
            AddHandler btnSeleziona.Click, Sub() fnSeleziona()
            mnu.Items.Insert(0, btnSeleziona)
        End If
        If pnl IsNot Nothing Then pnl.fnInitialize(dgv)
    End Sub

    Private Sub _pnl_evFilterChanged(sender As Object, e As EventArgs) Handles _pnl.evFilterChanged
        If Not s.opInCorso.loading Then dgv.fnRefresh()
    End Sub

    Private Sub dgv_evDoubleClickRecord(sender As Object, e As clsGriglia.clsDoubleClickRecordEventArgs) Handles dgv.evDoubleClickRecord
        If s.ricerca Then
            fnSeleziona()
        Else
            fnApriFormMod_Modifica(e.id, e.rowIndex)
        End If
    End Sub

    Private Sub dgv_evDataSync(sender As Object, e As clsDataSyncEventArgs) Handles dgv.evDataSync
        For Each id As Long In e.lstId
            fnDataSync(id)
        Next
    End Sub

    ''' <summary>Search mode: the selected record is the result.</summary>
    Private Sub fnSeleziona()
        Dim id As Long = dgv.getSelectedId
        If id <= 0 Then
            app.msgBox("Selezionare un elemento.")
            Exit Sub
        End If
        s.idRicerca = id
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>A record of the list was created, changed or deleted (by its edit screen or here).</summary>
    Protected Overridable Sub fnDataSync(ByVal id As Long)
    End Sub

    Protected Overridable Sub fnMnuNuovoClick()
        app.frm.fnApriFormMod_Nuovo(ndNomeTabella, frmModType, lstPar, dgv.ndDataSource, Me)
    End Sub

    Private Sub fnMnuModificaClick()
        Dim id As Long = dgv.getSelectedId
        If id <= 0 Then
            app.msgBox("Selezionare un elemento.")
            Exit Sub
        End If
        fnApriFormMod_Modifica(id, dgv.getSelectedRowIndex)
    End Sub

    Protected Overridable Sub fnApriFormMod_Modifica(ByVal id As Long, ByVal rowIndex As Integer)
        app.frm.fnApriFormMod_Modifica(ndNomeTabella, id, frmModType, False, lstPar, dgv.ndDataSource, Me)
    End Sub

    Protected Overridable Sub fnMnuDuplicaClick()
        Dim id As Long = dgv.getSelectedId
        If id <= 0 Then
            app.msgBox("Selezionare un elemento.")
            Exit Sub
        End If
        app.frm.fnApriFormMod_Duplica(ndNomeTabella, id, frmModType, lstPar, dgv.ndDataSource, Me)
    End Sub

    ''' <summary>
    ''' Deletes the selected record through the server, which answers eliminato once the record is
    ''' gone; a refusal of its rules or of the database comes as an exception.
    ''' </summary>
    Protected Overridable Sub fnMnuEliminaClick()
        Dim id As Long = dgv.getSelectedId
        If id <= 0 Then
            app.msgBox("Selezionare un elemento.")
            Exit Sub
        End If
        Dim r As nsServer.clsFunzioniCustom.clsEliminaRis = RO.fnDeleteRecord(ndNomeTabella, id, lstPar)
        If r.eliminato Then
            dgv.ndDataSource.fnDataSync(enDataSyncType.deleted, id)
        Else
            app.msgBox(If(r.messaggio = "", "Eliminazione non riuscita.", r.messaggio), enMsgType.errore)
        End If
    End Sub

    ''' <summary>The screens that print override this.</summary>
    Protected Overridable Sub fnMnuStampaClick()
    End Sub

    ''' <summary>The documents of the record idRiferimento (documenti.nameColRiferimento).</summary>
    Protected Overridable Sub fnApriFormVista_Documenti(ByVal idRiferimento As Long, ByVal nameColRiferimento As String, ByVal tipoDocumento As String, ByVal frmVDocumentiType As Type, ByVal showDialog As Boolean, ByVal lstPar As Dictionary(Of String, Object))
        If idRiferimento <= 0 Then
            app.msgBox("Selezionare un elemento.")
            Exit Sub
        End If
        Dim frm As frmVDocumenti = Activator.CreateInstance(frmVDocumentiType)
        frm.fnImposta(idRiferimento, nameColRiferimento, tipoDocumento)
        app.frm.fnMostra(frm, Nothing, Me, showDialog)
    End Sub
End Class
