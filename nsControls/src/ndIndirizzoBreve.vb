' Groups address, postal-code, town and province child controls so they act as one unit. Each
' ndField* property passes its bound field name straight through to the matching child's
' ndNomeCampo. ndLblWidth spreads one label width over the address and postal-code controls.
' fnInitialize hands the postal-code, town and province controls and the town list to a
' clsAddressManager, passing Nothing in its third argument.
Imports nsControls.nsGest

Public Class ndIndirizzoBreve
    Public Sub fnInitialize(ByVal lstComuni As clsSourceControlListMdb_OnlyValue)
        Dim indGest As New clsAddressManager(CAP, comune, Nothing, Me.provincia, lstComuni)
    End Sub
    ' Indica in caso di layout orizzontale la larghezza destinata ai controlli Lbl
    <System.ComponentModel.DefaultValue(150)> _
    Public Property ndLblWidth() As Integer
        Get
            ' The getter reads only the address control, so a label width set directly on CAP is
            ' not reflected here.
            Return Me.indirizzo.ndLblWidth
        End Get
        Set(ByVal value As Integer)
            Me.indirizzo.ndLblWidth = value
            Me.CAP.ndLblWidth = value
            ' The postal-code box is widened to keep 90 pixels past its label, so 150 gives a
            ' width of 240.
            Me.CAP.Width = value + 90
        End Set
    End Property
    ' Proprietà per la gestione degli indirizzi
    <System.ComponentModel.DefaultValue("")> _
    Public Property ndFieldIndirizzo() As String
        Get
            Return indirizzo.ndNomeCampo
        End Get
        Set(ByVal value As String)

            indirizzo.ndNomeCampo = value
        End Set
    End Property
    <System.ComponentModel.DefaultValue("")> _
    Public Property ndFieldCAP() As String
        Get
            Return Me.CAP.ndNomeCampo
        End Get
        Set(ByVal value As String)
            Me.CAP.ndNomeCampo = value
        End Set
    End Property
    <System.ComponentModel.DefaultValue("")> _
    Public Property ndFieldComune() As String
        Get
            Return Me.comune.ndNomeCampo
        End Get
        Set(ByVal value As String)
            Me.comune.ndNomeCampo = value
        End Set
    End Property
    <System.ComponentModel.DefaultValue("")> _
    Public Property ndFieldProvincia() As String
        Get
            Return Me.provincia.ndNomeCampo
        End Get
        Set(ByVal value As String)
            Me.provincia.ndNomeCampo = value
        End Set
    End Property
End Class
