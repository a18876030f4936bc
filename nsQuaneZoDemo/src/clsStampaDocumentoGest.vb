''' <summary>
''' Drives the print, open and cancel links of a document form. Print shows while the document is
''' not printed; open and cancel show once it is.
''' </summary>
Public Class clsStampaDocumentoGest

    Private _frmMod As frmModelloMod
    Private WithEvents _lnkStampa As LinkLabel
    Private WithEvents _lnkApri As LinkLabel
    Private WithEvents _lnkAnnulla As LinkLabel
    Private _idDoc As Long
    Private _inizializzato As Boolean = False
    Private _printSalvaSempre As Boolean
    Private _printPar As KeyValuePair(Of String, Object)
    Private _cancelSalvaSempre As Boolean
    Private _cancelPar As KeyValuePair(Of String, Object)

    ''' <summary>
    ''' Si verifica quando devo stabilire se il doc associato alla form è
    ''' già stato stampato o meno
    ''' </summary>
    ''' <param name="giaStampato">Se torna false lo stampa sarà abilitato.</param>
    ''' <param name="idDoc">Se torna true deve essere settato con l'idDoc 
    ''' del doc e così sarà abilitata l'apertura del doc.</param>
    ''' <remarks></remarks>
    Public Event evInfo(ByRef giaStampato As Boolean, ByRef idDoc As Long)

    ''' <summary>
    ''' Si verifica prima che parta la stampa
    ''' </summary>
    ''' <param name="cancelPrint">Se torna True il codice esce senza continuare
    ''' </param>
    ''' <remarks></remarks>
    Public Event evBeforePrint(ByRef cancelPrint As Boolean)

    ''' <summary>
    ''' Si verifica prima che parta l'annullamento
    ''' </summary>
    ''' <param name="cancelCancel">Se torna True il codice esce senza continuare
    ''' </param>
    ''' <remarks></remarks>
    Public Event evBeforeCancel(ByRef cancelCancel As Boolean)

    ''' <summary>
    ''' Si verifica dopo che il documento è stato stampato
    ''' </summary>
    ''' <remarks></remarks>
    Public Event evPrint()

    ''' <summary>
    ''' Si verifica dopo che il documento è stato annullato
    ''' </summary>
    ''' <remarks></remarks>
    Public Event evCancel()

    Public Sub New(ByVal frmMod As frmModelloMod, _
                   ByVal lnkStampa As LinkLabel, ByVal lnkApri As LinkLabel, _
                   ByVal lnkAnnulla As LinkLabel, _
                   ByVal printSalvaSempre As Boolean, _
                   ByVal printPar As KeyValuePair(Of String, Object), _
                   ByVal cancelSalvaSempre As Boolean, _
                   ByVal cancelPar As KeyValuePair(Of String, Object))

        '##########################################################################################################################
        '### Associo la form
        _frmMod = frmMod

        '### Associo i bottoni
        _lnkStampa = lnkStampa
        _lnkApri = lnkApri
        _lnkAnnulla = lnkAnnulla

        '### Rimando i parametri
        _printSalvaSempre = printSalvaSempre
        _printPar = printPar
        _cancelSalvaSempre = cancelSalvaSempre
        _cancelPar = cancelPar

    End Sub

    ''' <summary>
    ''' Only the first call has effect. Attach the evInfo handlers before calling, or the defaults
    ''' leave only the print link visible.
    ''' </summary>
    Public Sub fnInitialize()

        '##########################################################################################################################
        '### Non devo mai passare di qua se non ho già eseguito tutto
        If _inizializzato Then Exit Sub
        _inizializzato = True

        '##########################################################################################################################
        '### Determino lo stato del documento
        sistemaPulsanti()

    End Sub

    Private Sub sistemaPulsanti()

        '##########################################################################################################################
        '### Determino se il doc è già stato stampato o meno
        '### (Credo che di base nel 99% dei casi una pagina stampabile
        '### faccia riferimento ad una tabella del db quindi idDoc può essere solo positivo)
        '### Non devo dare errore se nessuno aggancia l'evento
        '### Setto dei valori di default
        Dim giaStampato As Boolean = False
        ' With no evInfo handler these defaults stand, so the document counts as not printed. A
        ' handler that reports it printed without setting idDoc leaves -1 for the open link.
        Dim idDoc As Long = -1
        RaiseEvent evInfo(giaStampato, idDoc)
        If giaStampato = False Then
            _lnkStampa.Visible = True
            _lnkApri.Visible = False
            _lnkAnnulla.Visible = False
        Else
            _lnkStampa.Visible = False
            _lnkApri.Visible = True
            _lnkAnnulla.Visible = True
            ' _idDoc is refreshed only when the document is reported printed. After a cancel that
            ' reports it unprinted, the old value stays, but the open link is hidden.
            _idDoc = idDoc
        End If

    End Sub

    Private Sub lnkStampa_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles _lnkStampa.LinkClicked

        ' The click handlers refuse to run until fnInitialize has set this flag.
        If _inizializzato = False Then Throw New Exception("E' necessario inizializzare prima il gestore")

        '##########################################################################################################################
        '### Primo evento per stabilire eventuali azioni da prendere prima del salvataggio ed un'eventuale eliminazione del codice
        '### Non devo dare errore se nessuno aggancia l'evento
        Dim cancelPrint As Boolean = False
        RaiseEvent evBeforePrint(cancelPrint)
        ' A handler that sets cancelPrint stops everything before any save, so no flag is written
        ' and the links do not change.
        If cancelPrint Then Exit Sub

        '##########################################################################################################################
        '### Se è stata modificata la form salvo sempre
        '### Se non è modificata ma _printSalvaSempre = True devo comunque salvare
        If _frmMod.isModified = True OrElse _printSalvaSempre = True Then

            '##########################################################################################################################
            '### So già che la print meterrà dirty il documento
            '### Se ho agganciato un evento devo salvare preventivamente il fatto che stampo così che in fnSalva
            '### trovo già la flag ed il doc viene eventualmente marcato come stampato
            If _printPar.Key IsNot Nothing Then
                ' The dictionary is case-insensitive, so the key matches entries that differ only
                ' in letter case.
                If IsNothing(_frmMod.s.lstPar) Then _frmMod.s.lstPar = New Dictionary(Of String, Object)(New ns.ndGen.clsCaseInsensitiveEqualityComparer)
                If _frmMod.s.lstPar.ContainsKey(_printPar.Key) = False Then _frmMod.s.lstPar.Add(_printPar.Key, Nothing)
                ' Adding the key first and then assigning it overwrites any value already under
                ' that key.
                _frmMod.s.lstPar(_printPar.Key) = _printPar.Value
            End If

            Dim sr As nsClient.frmModelloMod.clsSalvaRis
            ' The flag must be in lstPar before fnSalva runs, because the save is where the
            ' document can be marked printed. If the save fails, evPrint is not raised and the
            ' links stay as they are.
            sr = _frmMod.fnSalva
            ' The key is dropped right after the save, so later saves of the same form do not see
            ' the print flag again.
            If _printPar.Key IsNot Nothing Then _frmMod.s.lstPar.Remove(_printPar.Key)

            '### Se la scheda non è stata salvata esco
            If sr.blnSalvato = False Then Exit Sub

        End If

        '##########################################################################################################################
        '### Ultimo evento per ordinare eventuali attività successive alla stampa
        '### Non devo dare errore se nessuno aggancia l'evento
        RaiseEvent evPrint()

        '##########################################################################################################################
        '### Devo stabilire la configurazione dei pulsanti
        sistemaPulsanti()

    End Sub

    Private Sub lnkApri_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles _lnkApri.LinkClicked

        If _inizializzato = False Then Throw New Exception("E' necessario inizializzare prima il gestore")

        ' Opens the document whose id evInfo reported the last time it said the document was
        ' printed.
        app.doc.fnViewWordDoc(_frmMod, _idDoc)

    End Sub

    Private Sub lnkAnnulla_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles _lnkAnnulla.LinkClicked

        If _inizializzato = False Then Throw New Exception("E' necessario inizializzare prima il gestore")

        '##########################################################################################################################
        '### Primo evento per stabilire eventuali azioni da prendere prima dell'annullamento
        '### Non devo dare errore se nessuno aggancia l'evento
        Dim cancelCancel As Boolean = False
        RaiseEvent evBeforeCancel(cancelCancel)
        ' Same sequence as printing: a handler that sets cancelCancel exits before any save or
        ' state change.
        If cancelCancel Then Exit Sub

        '##########################################################################################################################
        '### Se è stata modificata la form salvo sempre
        '### Se non è modificata ma _cancelSalvaSempre = True devo comunque salvare
        If _frmMod.isModified = True OrElse _cancelSalvaSempre = True Then

            '##########################################################################################################################
            '### So già che la cancel meterrà dirty il documento
            '### Se ho agganciato un evento devo salvare preventivamente il fatto che annulo così che in fnSalva
            '### trovo già la flag ed il doc viene eventualmente marcato come annullato
            If _cancelPar.Key IsNot Nothing Then
                ' Same case-insensitive insert as for printing. The key is added if missing, then
                ' overwritten with _cancelPar.Value.
                If IsNothing(_frmMod.s.lstPar) Then _frmMod.s.lstPar = New Dictionary(Of String, Object)(New ns.ndGen.clsCaseInsensitiveEqualityComparer)
                If _frmMod.s.lstPar.ContainsKey(_cancelPar.Key) = False Then _frmMod.s.lstPar.Add(_cancelPar.Key, Nothing)
                _frmMod.s.lstPar(_cancelPar.Key) = _cancelPar.Value
            End If

            Dim sr As nsClient.frmModelloMod.clsSalvaRis
            sr = _frmMod.fnSalva
            ' The cancel flag is removed after fnSalva, whether or not the save succeeded.
            If _cancelPar.Key IsNot Nothing Then _frmMod.s.lstPar.Remove(_cancelPar.Key)

            '### Se la scheda non è stata salvata esco
            If sr.blnSalvato = False Then Exit Sub

        End If

        '##########################################################################################################################
        '### Ultimo evento per ordinare eventuali attività successive all'annullamento
        '### Non devo dare errore se nessuno aggancia l'evento
        RaiseEvent evCancel()

        '##########################################################################################################################
        '### Devo stabilire la configurazione dei pulsanti
        sistemaPulsanti()

    End Sub

End Class
