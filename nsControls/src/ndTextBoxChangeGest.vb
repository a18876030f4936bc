Imports ns._object
''' <summary>
''' Double-clicking the component in the designer creates an evDataValueChanged handler.
''' </summary>
<System.ComponentModel.DefaultEvent("evDataValueChanged")> _
Public Class ndTextBoxChangeGest
    Inherits System.ComponentModel.Component

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        MyClass.New()

        'Necessario per il supporto di Progettazione componenti Windows Form
        If (container IsNot Nothing) Then
            container.Add(Me)
        End If

    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()

        'Chiamata richiesta da Progettazione componenti.
        InitializeComponent()

    End Sub

    'Component esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione componenti
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione componenti
    'Può essere modificata usando Progettazione componenti.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
    End Sub

    Public Event evDataValueChanged()
    Public Event evDataValueAssociato()
    Private WithEvents _TextBox As ndTextBox
    Private _valueEnter As Object
    Public Property ndTextBox() As ndTextBox
        Get
            Return _TextBox
        End Get
        Set(ByVal value As ndTextBox)
            ' Assigning through WithEvents detaches the handlers from the previous text box and
            ' attaches them to the new one.
            _TextBox = value
        End Set
    End Property
    
    Private Sub _TextBox_evAssociaAllControlEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles _TextBox.evAssociaAllControlEnd
        RaiseEvent evDataValueAssociato()
    End Sub
    Private Sub _TextBox_evEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles _TextBox.evEnter
        ' The value on entry is kept here. It stays Nothing until the field is first entered.
        _valueEnter = _TextBox.ndDataValue
    End Sub
    Private Sub _TextBox_evLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles _TextBox.evLeave
        ' chiamo l'evento x gestire la variazione del valore
        If Not ndIsEqual(_valueEnter, _TextBox.ndDataValue, True) Then
            ' Raised only on leaving with a value that differs from the one on entry. Editing and
            ' then restoring the value raises nothing.
            RaiseEvent evDataValueChanged()
        End If
    End Sub

End Class
