' A panel that gathers the modified and error state of every single-field control placed inside
' it, however deeply nested, and reports changes through two events. Single-field controls get
' change and error handlers attached. Any other container gets this same ControlAdded handler, so
' controls added to it later are caught as well. The handlers update a private state object
' holding a modified set and a per-field error map. A verify step then raises an event only when
' the summary value actually changes. Removing a direct single-field child detaches it and
' recomputes both summaries.
Imports System.Drawing
Imports System.Windows.Forms

''' <summary>
''' Gestione di una schedaTab di un controllo ndSchede (TabControl, TabPage, Panel)
''' dove i controlli al suo interno vengono "aggregati"
''' </summary>
''' <history>    
''' 06/10/2009 stabilizzazione versione in produzione
''' </history>
<System.ComponentModel.ToolboxItem(False)> _
Public Class clsNdSchedeTab
    Inherits Panel

    ''' <summary>
    ''' Holds the summary flags and the per-control collections that every handler below reads and
    ''' updates.
    ''' </summary>
    Private ndStato As New clsNdStatoSchedeTab()
    Public Event evCambiatoChanged(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event evErroreChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    Private myNomeNodo As String

    Public Property nomeNodo() As String
        Get
            Return myNomeNodo
        End Get
        Set(ByVal value As String)
            myNomeNodo = value
        End Set
    End Property
#Region "Property"
    ''' <summary>
    ''' True while at least one tracked control reports isModified; only verificaCambiatoChanged
    ''' changes it.
    ''' </summary>
    Public ReadOnly Property cambiato() As Boolean
        Get
            Return ndStato.cambiato
        End Get
    End Property
    ''' <summary>
    ''' The most severe tracked error, chosen by clsInfoErrori.errore.
    ''' </summary>
    Public ReadOnly Property errore() As clsErrore
        Get
            Return ndStato.errore
        End Get
    End Property
#End Region

#Region "aggregazione e gestione dei valori dei campi figli di NDschedeTab"

    Private Sub clsNdSchedeTab_ControlAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles Me.ControlAdded
        If TypeOf e.Control Is iCtlAssociatoSingoloCampo Then
            Dim ctl As iCtlAssociatoSingoloCampo = CType(e.Control, iCtlAssociatoSingoloCampo)
            AddHandler ctl.evModifiedChanged, AddressOf ctl_cambiatoChanged
            AddHandler ctl.evErrChanged, AddressOf ctl_erroreChanged
        Else
            ' The handler is attached before the existing children are walked, so later additions
            ' to this container are also tracked; the walk calls this method with a new
            ' ControlEventArgs for each child that was already present.
            AddHandler e.Control.ControlAdded, AddressOf Me.clsNdSchedeTab_ControlAdded
            If e.Control.Controls.Count > 0 Then
                For Each c As Control In e.Control.Controls
                    clsNdSchedeTab_ControlAdded(sender, New System.Windows.Forms.ControlEventArgs(c))
                Next
            End If
        End If
    End Sub
    Protected Overrides Sub OnControlRemoved(ByVal e As System.Windows.Forms.ControlEventArgs)
        If TypeOf e.Control Is iCtlAssociatoSingoloCampo Then
            Dim ctl As iCtlAssociatoSingoloCampo = CType(e.Control, iCtlAssociatoSingoloCampo)
            RemoveHandler ctl.evModifiedChanged, AddressOf ctl_cambiatoChanged
            RemoveHandler ctl.evErrChanged, AddressOf ctl_erroreChanged
            ' Dictionary.Remove does nothing when the key is absent, so a control that was never
            ' modified or in error is handled too.
            ndStato.lstCambiato.Remove(ctl)
            ndStato.infoErrori.lstCampiErrori.Remove(ctl)
            verificaCambiatoChanged()
            verificaErroreChanged()
        End If
        MyBase.OnControlRemoved(e)
    End Sub

#Region "Cambiato nella Scheda"
    Private Sub ctl_cambiatoChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim ctl As iCtlAssociato = CType(sender, iCtlAssociato)
        If ctl.isModified = True Then
            ' The dictionary is used as a set and its DBNull values carry nothing; the ContainsKey
            ' check avoids the exception Add throws on a duplicate key.
            If ndStato.lstCambiato.ContainsKey(ctl) = False Then
                ndStato.lstCambiato.Add(ctl, DBNull.Value)
            End If
        Else
            ndStato.lstCambiato.Remove(ctl)
        End If
        verificaCambiatoChanged()
    End Sub
    Private Sub verificaCambiatoChanged()
        ' Fires only on transitions: with cambiato False, the first modified control (Count 0 to
        ' 1) sets it True and fires once, a second one (Count 2) fires nothing, and the event
        ' fires again only when Count returns to 0.
        If ndStato.lstCambiato.Count = 0 AndAlso ndStato.cambiato = True Then
            ndStato.cambiato = False
            RaiseEvent evCambiatoChanged(Me, New System.EventArgs())
        ElseIf ndStato.lstCambiato.Count > 0 AndAlso ndStato.cambiato = False Then
            ndStato.cambiato = True
            RaiseEvent evCambiatoChanged(Me, New System.EventArgs())
        End If
    End Sub
#End Region

#Region "Errore della scheda"
    ''' <summary>
    ''' Verifica se l'errore del controllo aggregato è stato modificatxo
    ''' </summary>
    Private Sub ctl_erroreChanged(ByVal sender As Object, ByVal e As EventArgs)
        Dim ctl As iCtlAssociato = CType(sender, iCtlAssociato)
        ' Removing first means a control's entry is replaced rather than duplicated, and dropped
        ' entirely when its error type becomes nessuno.
        ndStato.infoErrori.lstCampiErrori.Remove(ctl)
        If ctl.getErr.tipo <> enTipoErrore.nessuno Then
            ndStato.infoErrori.lstCampiErrori.Add(ctl, ctl.getErr)
        End If
        verificaErroreChanged()
    End Sub
    Private Sub verificaErroreChanged()
        ' Uses clsErrore's own inequality, so no event is raised when the recomputed error matches
        ' the stored one.
        If ndStato.infoErrori.errore <> ndStato.errore Then
            ndStato.errore = ndStato.infoErrori.errore
            RaiseEvent evErroreChanged(Me, New System.EventArgs())
        End If
    End Sub
#End Region

#End Region

    Private Class clsNdStatoSchedeTab
        Public cambiato As Boolean
        ''' <summary>
        ''' Initial state: not modified, an error of type nessuno with empty text, and empty
        ''' collections.
        ''' </summary>
        Public errore As New clsErrore(enTipoErrore.nessuno, "")
        Public infoErrori As New clsInfoErrori()
        Public lstCambiato As New Dictionary(Of iCtlAssociato, DBNull)
    End Class
    Private Class clsInfoErrori
        Public lstCampiErrori As New Dictionary(Of iCtlAssociato, clsErrore)

        ''' <summary>
        ''' Priority: the first interno error met returns at once; otherwise the last esterno met
        ''' while enumerating wins; otherwise a new nessuno error. For example, values esterno A,
        ''' interno B, esterno C give B, while esterno A, esterno C give C.
        ''' </summary>
        Public ReadOnly Property errore() As clsErrore
            Get
                Dim er As New clsErrore(enTipoErrore.nessuno, "")
                For Each e As clsErrore In lstCampiErrori.Values
                    If e.tipo = enTipoErrore.interno Then
                        Return e
                    End If
                    If e.tipo = enTipoErrore.esterno Then
                        er = e
                    End If
                Next
                Return er
            End Get
        End Property

    End Class

End Class
