Imports nsControls
Imports nsServer

''' <summary>
''' The base of the edit screens. The record comes from the server (RO); each field control is
''' bound to the column of its Name, each child grid to the child table of its Name. The server's
''' defaults, required fields and locks (datiInfo) are applied to the controls, and its errors
''' shown on them; the save goes through RO.fnSaveRecord.
''' </summary>
Public Class frmModelloMod

    Public Enum enOperazione
        nuovo
        modifica
        duplica
    End Enum

    Public Class clsStato
        Public nomeTabella As String
        Public id As Long = -1
        Public operazione As enOperazione
        Public ndReadOnly As Boolean
        Public lstPar As Dictionary(Of String, Object)
        ''' <summary>The list that opened the screen: told of each record saved.</summary>
        Public dataSync As iDataSync
        Public dati As ns.nsDB.clsDati
        Public datiInfo As ns.nsDB.clsDatiInfo
    End Class

    Public Class clsSalvaRis
        Public blnSalvato As Boolean
        ''' <summary>The server's result; Nothing when the save stopped on the client.</summary>
        Public ris As clsFunzioniCustom.clsSalvaRis
    End Class

    Private _s As New clsStato
    Private _lstSingoli As New List(Of iCtlAssociatoSingoloCampo)
    Private _lstMolti As New List(Of iCtlAssociatoMolti)
    Private _tipoSync As enDataSyncType
    Private _chiusuraForzata As Boolean

    Public ReadOnly Property s As clsStato
        Get
            Return _s
        End Get
    End Property

    Protected ReadOnly Property dati As ns.nsDB.clsDati
        Get
            Return _s.dati
        End Get
    End Property

    Protected Overrides Sub OnLoad(e As EventArgs)
        If Not ns._Modulo.ndDesignMode Then fnLoad()
        MyBase.OnLoad(e)
    End Sub

    Protected Overridable Sub fnLoad()
        fnLeggiRecord()
        fnInitialize()
        fnAssocia()
        fnAssociaEnd()
        bttSalva.Visible = Not s.ndReadOnly
    End Sub

    Private Sub fnLeggiRecord()
        Dim r As clsRemObjectB.clsReadRecordRis
        Select Case s.operazione
            Case enOperazione.nuovo
                r = RO.fnNewRecord(s.nomeTabella, True, s.lstPar)
            Case enOperazione.duplica
                r = RO.fnCopyRecord(s.nomeTabella, s.id, s.lstPar)
            Case Else
                r = RO.fnReadRecord(s.nomeTabella, s.id, s.lstPar)
        End Select
        s.dati = r.dati
        s.datiInfo = r.info
        s.id = s.dati.id
    End Sub

    ''' <summary>Finds the bound controls and prepares them; derived screens then add columns and lists.</summary>
    Protected Overridable Sub fnInitialize()
        _lstSingoli.Clear()
        _lstMolti.Clear()
        fnCercaControlli(Me.Controls)
        For Each c As iCtlAssociato In _lstSingoli.Cast(Of iCtlAssociato).Concat(_lstMolti)
            c.ndVisualizzaMessaggio = AddressOf fnMessaggio
            c.fnInitialize(s.dati, s.datiInfo)
        Next
    End Sub

    Private Sub fnCercaControlli(ByVal controls As Control.ControlCollection)
        For Each c As Control In controls
            If TypeOf c Is iCtlAssociatoMolti Then
                _lstMolti.Add(CType(c, iCtlAssociatoMolti))
            Else
                If TypeOf c Is iCtlAssociatoSingoloCampo Then _lstSingoli.Add(CType(c, iCtlAssociatoSingoloCampo))
                fnCercaControlli(c.Controls)
            End If
        Next
    End Sub

    ''' <summary>Binds the controls to s.dati, with the required fields and the locks of s.datiInfo.</summary>
    Protected Overridable Sub fnAssocia()
        For Each c As iCtlAssociatoSingoloCampo In _lstSingoli
            c.ndAggAutomatico = False
            c.fnAssocia(s.dati, s.dati.nomeTabella)
            CType(c, iCtlAssociato).setValoriIniziali()
            c.setErr(New clsErrore(enTipoErrore.nessuno, ""))
            c.fnRimuoviBlocco(enTipoBlocco.tutti)
            Dim descr As String = ""
            If Not s.datiInfo.blocchi.isEditable(c.ndNomeCampo, s.dati.id, s.dati, descr) Then c.fnAggiungiBlocco(enTipoBlocco.bloccoDaServer, descr)
            If s.ndReadOnly Then c.fnAggiungiBlocco(enTipoBlocco.bloccoReadOnly, "Il record è stato aperto in sola lettura")
            c.ndAggAutomatico = True
            ' Set once bound: a required field left empty shows its error at once.
            c.ndObbligatorio = s.datiInfo.lstCampiObbligatori.Contains(c.ndNomeCampo)
        Next
        For Each m As iCtlAssociatoMolti In _lstMolti
            m.fnAssocia(s.dati, s.datiInfo)
            CType(m, iCtlAssociato).setValoriIniziali()
            m.ndReadOnly = s.ndReadOnly
        Next
    End Sub

    Protected Overridable Sub fnAssociaEnd()
        For Each c As iCtlAssociato In _lstSingoli.Cast(Of iCtlAssociato).Concat(_lstMolti)
            c.onAssociaAllControlEnd()
        Next
    End Sub

    Public ReadOnly Property isModified As Boolean
        Get
            Return _lstSingoli.Cast(Of iCtlAssociato).Concat(_lstMolti).Any(Function(c) c.isModified)
        End Get
    End Property

    ''' <summary>
    ''' Refused on the client while a control holds an error of its own (a value that is not valid,
    ''' a required field left empty); otherwise the server saves or gives its errors, which are shown
    ''' on their controls.
    ''' </summary>
    Public Overridable Function fnSalva() As clsSalvaRis
        Dim ris As New clsSalvaRis
        If Type.GetType("Mono.Runtime") Is Nothing Then
            Me.Validate()
        Else
            ' Mono doesn't implement Validate, whose validation of a grid commits the edit in progress.
            For Each g In _lstMolti.OfType(Of DataGridView)()
                If g.IsCurrentCellInEditMode OrElse g.IsCurrentCellDirty Then g.EndEdit()
            Next
        End If
        Dim errori As New List(Of String)
        For Each c As iCtlAssociato In _lstSingoli.Cast(Of iCtlAssociato).Concat(_lstMolti)
            If c.getErr.tipo = enTipoErrore.interno Then
                errori.Add(If(TypeOf c Is iCtlAssociatoSingoloCampo, CType(c, iCtlAssociatoSingoloCampo).ndNomeCampo, c.ndNomeTabella) & ": " & c.getErr.descrizione)
            End If
        Next
        If errori.Count > 0 Then
            app.msgBox("Impossibile salvare:" & ControlChars.CrLf & String.Join(ControlChars.CrLf, errori), enMsgType.errore)
            Return ris
        End If

        Dim datiRis As ns.nsDB.clsDati = Nothing
        ris.ris = RO.fnSaveRecord(s.dati, datiRis, s.lstPar)
        If ris.ris.esitoSalvataggio = clsRemObjectB.enEsitoSalvataggio.salvato Then
            _tipoSync = If(s.operazione = enOperazione.modifica, enDataSyncType.modified, enDataSyncType.created)
            s.dati = datiRis
            s.id = datiRis.id
            s.operazione = enOperazione.modifica
            If ris.ris.info IsNot Nothing Then s.datiInfo = ris.ris.info
            ' Bound again without the parameters, whose prefill is for the new record only; the
            ' server gets them again on the next save.
            Dim lstPar = s.lstPar : s.lstPar = Nothing
            fnAssocia()
            fnAssociaEnd()
            s.lstPar = lstPar
            fnDataSync()
            fnMessaggio("Salvataggio eseguito")
            ris.blnSalvato = True
        Else
            fnMostraErrori(ris.ris)
        End If
        Return ris
    End Function

    Private Sub fnMostraErrori(ByVal r As clsFunzioniCustom.clsSalvaRis)
        For Each c As iCtlAssociatoSingoloCampo In _lstSingoli
            Dim err = r.lstCampiErrori.FirstOrDefault(Function(x) x.id = s.dati.id AndAlso c.ndNomeCampo.Equals(x.colName, StringComparison.OrdinalIgnoreCase))
            If err IsNot Nothing Then c.setErr(New clsErrore(enTipoErrore.esterno, err.descr))
        Next
        For Each m As iCtlAssociatoMolti In _lstMolti
            m.setErrEsterni(r.lstCampiErrori.Where(Function(x) m.ndDati.fnExists(x.id, False)).ToList, True)
        Next
        Dim testo As New List(Of String)
        If r.messaggio <> "" Then testo.Add(r.messaggio)
        testo.AddRange(r.lstCampiErrori.Select(Function(x) x.colName & ": " & x.descr))
        app.msgBox("Salvataggio non riuscito." & ControlChars.CrLf & String.Join(ControlChars.CrLf, testo), enMsgType.errore)
    End Sub

    ''' <summary>Tells the list that opened the screen of the record just saved.</summary>
    Public Overridable Sub fnDataSync()
        If s.dataSync IsNot Nothing Then s.dataSync.fnDataSync(_tipoSync, s.id)
    End Sub

    ''' <summary>Closes without asking to save.</summary>
    Public Sub fnChiudiForm()
        _chiusuraForzata = True
        Me.Close()
    End Sub

    Private Sub fnMessaggio(ByVal testo As String)
        lblMessaggio.Text = testo
    End Sub

    ''' <summary>False when the user chose to stay (Cancel, or a save that failed).</summary>
    Private Function fnChiediSalvataggio() As Boolean
        If s.ndReadOnly OrElse Not isModified Then Return True
        Select Case app.msgBox("Salvare le modifiche?", enMsgType.domanda, enMsgButton.YesNo Or enMsgButton.Cancel)
            Case enMsgButton.Yes
                Return fnSalva().blnSalvato
            Case enMsgButton.No
                Return True
            Case Else
                Return False
        End Select
    End Function

    Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
        If Not _chiusuraForzata AndAlso e.CloseReason = CloseReason.UserClosing AndAlso Not fnChiediSalvataggio() Then e.Cancel = True
        MyBase.OnFormClosing(e)
    End Sub

    Private Sub bttSalva_Click(sender As Object, e As EventArgs) Handles bttSalva.Click
        fnSalva()
    End Sub

    ''' <summary>A new record of the same table, in this screen.</summary>
    Private Sub bttNuovo_Click(sender As Object, e As EventArgs) Handles bttNuovo.Click
        If Not fnChiediSalvataggio() Then Exit Sub
        s.operazione = enOperazione.nuovo
        fnLeggiRecord()
        fnAssocia()
        fnAssociaEnd()
    End Sub

    Private Sub bttAnnulla_Click(sender As Object, e As EventArgs) Handles bttAnnulla.Click
        Me.Close()
    End Sub
End Class
