' A data control that binds a set of single-field child controls to a multi-row table inside a
' clsDati object and shows one row at a time, identified by its id. After designer initialization,
' EndInit collects the single-field children into a dictionary keyed by field name. fnInitialize
' then hands each child the table chosen by ndNomeTabella. Row-level work goes through a
' clsMoltiGest that is obtained only when setValoriIniziali raises evGetGest, so that call must
' come before getErr, isModified, ndDati or fnSetActiveRow use gest. fnSetActiveRow binds every
' child to one row id, applies initial values, external errors, edit blocks and required flags,
' then signals completion to each child.
Imports ns.nsDB
Imports Microsoft.Practices.Unity

''' <summary>
''' Pannello dati da associare ad una N-Upla genererica (Accesso Indifferente)
''' </summary>
''' <remarks>
''' Da utilizzare all'interno di una griglia/Dgw o per creare controlli "fuori griglia"
''' </remarks>
Partial Public Class ndPanelMolti
    Implements iCtlAssociatoMolti, System.ComponentModel.ISupportInitialize

    ''' <summary>
    ''' Mutable panel state: table name, read-only flag and the single-field children keyed by field
    ''' name.
    ''' </summary>
    Public Class clsStato
        Public nomeTabella As String
        Public ndReadOnly As Boolean

        ''' <summary>
        ''' Keys use the clsCaseInsensitiveEqualityComparer; two children whose names are equal
        ''' under it make the Add in creaControlliCollection throw ArgumentException.
        ''' </summary>
        Public lstICtlAssociatoSingoloCampo As New Dictionary(Of String, iCtlAssociatoSingoloCampo)(New ns.ndGen.clsCaseInsensitiveEqualityComparer)
    End Class
    Protected WithEvents _s As New clsStato()

    ''' <summary>
    ''' Nothing until setValoriIniziali receives it through evGetGest; every member that reads gest
    ''' depends on that.
    ''' </summary>
    Private gest As clsMoltiGest

#Region "Inizializzazione della classe DatiControl"
    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub
#End Region

#Region "impostazioni iniziali"
    Public Event evAssociaAllControlEnd(ByVal sender As Object, ByVal e As System.EventArgs) Implements iCtlAssociato.evAssociaAllControlEnd
    Public Event evGetGest(ByRef gest As clsMoltiGest)
    Public Sub fnInitialize(ByVal dati As clsDati, ByVal datiInfo As clsDatiInfo) Implements iCtlAssociato.fnInitialize
        ' BuildUp is Unity's injection into an existing object, which fills Dependency-marked
        ' properties such as ndUserInfo.
        ns._Modulo.ui.BuildUp(Me)
        '
        ' assegna i riferimenti - inizializzati a "fnInitialize" - ad ogni elemento dell'array di controlli collegati
        ' alla griglia...
        '
        For Each ctlMyLen As iCtlAssociatoSingoloCampo In _s.lstICtlAssociatoSingoloCampo.Values
            ctlMyLen.ndVisualizzaMessaggio = _visualizzaMessaggio
            ' Every child gets the same table, looked up by ndNomeTabella, plus the panel's
            ' message delegate.
            ctlMyLen.fnInitialize(dati.lstTabelleMolti(ndNomeTabella), datiInfo)
        Next
    End Sub

    ''' <summary>
    ''' Overridable and empty here; this class performs no binding in it.
    ''' </summary>
    Public Overridable Sub fnAssocia(ByVal dati As clsDati, ByVal datiInfo As clsDatiInfo) Implements iCtlAssociatoMolti.fnAssocia
    End Sub
    Public Sub onAssociaAllControlEnd() Implements iCtlAssociato.onAssociaAllControlEnd
        RaiseEvent evAssociaAllControlEnd(Me, New EventArgs)
    End Sub

    Public Sub setValoriIniziali() Implements iCtlAssociato.setValoriIniziali
        ' gest is passed ByRef, so a handler supplies the manager by assigning the argument; with
        ' no handler assigning it, gest stays Nothing and the next line throws
        ' NullReferenceException.
        RaiseEvent evGetGest(gest)
        gest.setValoriIniziali()
    End Sub
    Public Sub setValoriIniziali(ByVal initialValue As System.Collections.Generic.Dictionary(Of Long, Object())) Implements iCtlAssociatoMolti.setValoriIniziali
        ' Unlike the overload above, this one does not raise evGetGest, so gest must already be
        ' set.
        gest.setValoriIniziali(initialValue)
    End Sub


    Public Function getErr() As clsErrore Implements iCtlAssociato.getErr
        Return gest.getErr
    End Function
    Public Sub fnClearErr() Implements iCtlAssociato.fnClearErr
        gest.setErrEsterni(Nothing)
    End Sub
    <System.ComponentModel.Browsable(False), _
    System.ComponentModel.DesignerSerializationVisibility( _
        System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property ndVisualizzaMessaggio() As delVisualizzaMessaggio Implements iCtlAssociato.ndVisualizzaMessaggio
        Get
            Return _visualizzaMessaggio
        End Get
        Set(ByVal value As delVisualizzaMessaggio)
            _visualizzaMessaggio = value
        End Set
    End Property
    Private _visualizzaMessaggio As delVisualizzaMessaggio

    Public Sub setErrEsterni(ByVal lstErr As List(Of clsCampoErrore), ByVal blnInvalidateControl As Boolean) Implements iCtlAssociatoMolti.setErrEsterni
        gest.setErrEsterni(lstErr)
        ' The repaint is optional and happens only when the caller asks for it.
        If blnInvalidateControl = True Then Me.Invalidate()
    End Sub
    <DependencyAttribute()> _
    <System.ComponentModel.Browsable(False), _
    System.ComponentModel.DesignerSerializationVisibility( _
        System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property ndUserInfo() As clsUserInfo Implements iCtlAssociato.ndUserInfo
        Get
            Return _userInfo
        End Get
        Set(ByVal value As clsUserInfo)
            _userInfo = value
        End Set
    End Property
    Private _userInfo As clsUserInfo

    <System.ComponentModel.Browsable(False), _
    System.ComponentModel.DesignerSerializationVisibility( _
    System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property ndAggAutomatico() As Boolean Implements iCtlAssociato.ndAggAutomatico
        Get
            ' Always True; the setter ignores its value.
            Return True
        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

    Public Sub fnAggiornaAspetto(ByVal motivo As enAggiornaAspetto) Implements iCtlAssociato.fnAggiornaAspetto
        ' Every reason leads to a plain repaint; motivo is not examined.
        Me.Invalidate()
    End Sub
#End Region
#Region "Propieta' Bindables"
    <System.ComponentModel.Browsable(False), _
      System.ComponentModel.DesignerSerializationVisibility( _
          System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
      Public ReadOnly Property ndDati() As clsDati Implements iCtlAssociato.ndDati
        Get
            Return gest.ndDati
        End Get
    End Property
#End Region

#Region "ndReadOnly"
    <System.ComponentModel.Browsable(False), _
        System.ComponentModel.DesignerSerializationVisibility( _
            System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property ndReadOnly() As Boolean Implements iCtlAssociatoMolti.ndReadOnly
        Get
            Return _s.ndReadOnly
        End Get
        Set(ByVal value As Boolean)
            _s.ndReadOnly = value
            ' The flag is stored first, then a bloccoReadOnly block is added to or removed from
            ' every registered child.
            If value = True Then
                ' inserisce un messaggio di blocco...
                For Each ctlMyLen As iCtlAssociatoSingoloCampo In _s.lstICtlAssociatoSingoloCampo.Values
                    ctlMyLen.fnAggiungiBlocco(enTipoBlocco.bloccoReadOnly, "Il record è stato aperto in sola lettura")
                Next
            Else
                ' cancella tutti i messaggi di blocco
                For Each ctlMyLen As iCtlAssociatoSingoloCampo In _s.lstICtlAssociatoSingoloCampo.Values
                    ctlMyLen.fnRimuoviBlocco(enTipoBlocco.bloccoReadOnly)
                Next
            End If

        End Set
    End Property
#End Region

#Region "Gestione dei valori correnti e dei valori iniziali"
    <System.ComponentModel.Browsable(False), _
         System.ComponentModel.DesignerSerializationVisibility( _
         System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Overloads Function isModified() As Boolean Implements iCtlAssociato.isModified
        Return gest.isModified
    End Function
    ''' <summary>
    ''' Returns True on the first child whose field gest reports as modified in that row; it returns
    ''' False when no children are registered.
    ''' </summary>
    Public Overloads Function isModified(ByVal rowViewIndex As Integer) As Boolean
        Dim ctlMyLen As iCtlAssociatoSingoloCampo
        For Each ctlMyLen In _s.lstICtlAssociatoSingoloCampo.Values
            If gest.isModified(rowViewIndex, ctlMyLen.ndNomeCampo) = True Then
                Return True
            End If
        Next
        Return False
    End Function
#End Region

#Region "ndNomeTabella/ndDesignMode"
    Public Property ndNomeTabella() As String Implements iCtlAssociato.ndNomeTabella
        Get
            ' In VB, comparing Nothing with "" is True, so an unset name also takes this fallback
            ' to the control's Name; this happens only outside design mode, and once taken the
            ' name is stored.
            If _s.nomeTabella = "" Then
                If Me.ndDesignMode = False Then
                    _s.nomeTabella = Me.Name
                End If
            End If
            Return _s.nomeTabella
        End Get
        Set(ByVal value As String)
            _s.nomeTabella = value
        End Set
    End Property
    <System.ComponentModel.Browsable(False), _
    System.ComponentModel.DesignerSerializationVisibility( _
        System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public ReadOnly Property ndDesignMode() As Boolean
        Get
            Return ns._Modulo.ndDesignMode
        End Get
    End Property
#End Region
    Public Overloads Function isErr(ByVal rowViewIndex As Integer) As Boolean
        Dim ctlMyLen As iCtlAssociatoSingoloCampo
        For Each ctlMyLen In _s.lstICtlAssociatoSingoloCampo.Values
            If gest.isErr(rowViewIndex, ctlMyLen.ndNomeCampo) = True Then
                Return True
            End If
        Next
        Return False
    End Function

#Region "collega i controlli interni"
    Protected Overridable Sub fnAssociaControlliInterni(ByVal id As Long)
        Dim ctlMyLen As iCtlAssociatoSingoloCampo
        Dim tabUno As String = gest.ndDati.nomeTabella

        For Each ctlMyLen In _s.lstICtlAssociatoSingoloCampo.Values
            ' Automatic update stays off for the whole rebinding of each child and is turned back
            ' on only after its appearance is refreshed.
            ctlMyLen.ndAggAutomatico = False
            ctlMyLen.fnAssocia(gest.ndDati, gest.ndDati.nomeTabella, 0, id)
            ' The child's initial value comes from the manager for this field and row id.
            ctlMyLen.setValoriIniziali(gest.getInitialValue(ctlMyLen.ndNomeCampo, id))

            'errore
            If gest.isErrEsterno(ctlMyLen.ndNomeCampo, id) = True Then
                Dim err As New clsErrore(enTipoErrore.esterno, gest.getErr(ctlMyLen.ndNomeCampo, id))
                ctlMyLen.setErr(err)
            Else
                ctlMyLen.setErr(New clsErrore(enTipoErrore.nessuno, ""))
            End If

            bloccaUno(ctlMyLen, tabUno, id)
            obbligatoriUno(ctlMyLen, tabUno, id)
            ctlMyLen.fnAggiornaAspetto(enAggiornaAspetto.altro)
            ctlMyLen.ndAggAutomatico = True
        Next
        ' Invalidate(True) repaints the panel together with its children.
        Me.Invalidate(True)
    End Sub

    Private Sub bloccaUno(ByVal ctlAss As iCtlAssociatoSingoloCampo, ByVal tabUno As String, ByVal idUno As Long)
        ' Every block is cleared, bloccoReadOnly included; fnSetActiveRow puts the read-only
        ' blocks back afterwards.
        ctlAss.fnRimuoviBlocco(enTipoBlocco.tutti)
        Dim strMsg As String = ""
        ' strMsg starts empty, is passed to isEditable and is then used as the block text when the
        ' field is not editable.
        If gest.ndDatiInfo.blocchi.isEditable(ctlAss.ndNomeCampo, idUno, gest.ndDati, strMsg) = False Then
            ctlAss.fnAggiungiBlocco(enTipoBlocco.bloccoDaServer, strMsg)
        End If
    End Sub
    Private Sub obbligatoriUno(ByVal ctlAss As iCtlAssociatoSingoloCampo, ByVal tabUno As String, ByVal idUno As Long)
        Dim lstCampiObbligatori As HashSet(Of String) = gest.ndDatiInfo.lstCampiObbligatori
        ' An empty required-field set leaves every child's ndObbligatorio as it was; otherwise
        ' each flag follows membership, so the set {A} makes A required and B not.
        If lstCampiObbligatori.Count > 0 Then
            If lstCampiObbligatori.Contains(ctlAss.ndNomeCampo) Then
                ctlAss.ndObbligatorio = True
            Else
                ctlAss.ndObbligatorio = False
            End If
        End If
    End Sub

    Protected Overridable Sub fnAssociaControlliInterniEnd()
        For Each ctlMyLen As iCtlAssociatoSingoloCampo In _s.lstICtlAssociatoSingoloCampo.Values
            ctlMyLen.onAssociaAllControlEnd()
        Next
    End Sub
#End Region

    ''' <summary>
    ''' Order matters: bind all children, then notify each of completion, then restore read-only
    ''' state.
    ''' </summary>
    Public Sub fnSetActiveRow(ByVal id As Long)
        fnAssociaControlliInterni(id)
        fnAssociaControlliInterniEnd()
        ' Assigning True again reruns the setter, which adds back the bloccoReadOnly blocks that
        ' bloccaUno removed.
        If ndReadOnly = True Then ndReadOnly = True
    End Sub

#Region "Gestione dei controlli della classe DatiControl"
    Private Sub creaControlliCollection(ByVal controls As Control.ControlCollection)
        ' Depth-first walk. Single-field controls are registered by name, and children of other
        ' controls are walked as well. A nested iCtlAssociatoMolti is not descended into, since
        ' its fields belong to it, while a single-field control that has children is both
        ' registered and walked.
        For Each c As Control In controls
            If TypeOf c Is iCtlAssociatoSingoloCampo Then
                Dim ctlMyLen As iCtlAssociatoSingoloCampo = CType(c, iCtlAssociatoSingoloCampo)
                _s.lstICtlAssociatoSingoloCampo.Add(ctlMyLen.ndNomeCampo, ctlMyLen)
            End If
            If c.Controls.Count > 0 Then
                If Not TypeOf c Is iCtlAssociatoMolti Then
                    creaControlliCollection(c.Controls)
                End If
            End If
        Next
    End Sub
#End Region

#Region "ISupportInitialize"
    ''' <summary>
    ''' No work is needed here; collection waits for EndInit, when the children added by the
    ''' designer are present.
    ''' </summary>
    Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
    End Sub
    Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        ' In design mode nothing is collected, so the loops over the child dictionary find nothing
        ' to do.
        If Me.ndDesignMode = True Then Exit Sub
        creaControlliCollection(Me.Controls)
    End Sub
#End Region
End Class
