''' <summary>
''' Shows an Ateco code control beside a description box that is filled by looking the code up in a
''' list keyed on "codice". The description refreshes after setDataValue and when focus leaves the
''' code control with changed text, so fnInitialize must run before either.
''' </summary>
Public Class ndAteco

    Dim _lstAteco As nsControls.clsSourceControlListMdb_OnlyValue

    Dim _atecoEnter As String

    Public Event evIcoSfogliaClick(sender As Object, e As EventArgs)

    Public Sub fnInitialize(lstAteco As nsControls.clsSourceControlListMdb_OnlyValue)
        _lstAteco = lstAteco

        ateco.setList(_lstAteco, True, "codice", Nothing, Nothing, False)
    End Sub
    <System.ComponentModel.DefaultValue(150)>
    Property ndLblWidth() As Integer
        Set(value As Integer)
            ateco.ndLblWidth = value
            ' Keeps the control 110 wider than its label, so the default 150 gives a width of 260.
            ateco.Width = value + 110
        End Set
        Get
            Return ateco.ndLblWidth
        End Get
    End Property

    <System.ComponentModel.DefaultValue("")>
    Property ndFieldAteco() As String
        Set(value As String)
            ateco.ndNomeCampo = value
        End Set
        Get
            Return ateco.ndNomeCampo
        End Get
    End Property

    Private Sub ateco_evEnter(sender As Object, e As EventArgs) Handles ateco.evEnter
        _atecoEnter = ateco.Text
    End Sub
    Private Sub ateco_evIcoSfogliaClick(sender As Object, e As EventArgs) Handles ateco.evIcoSfogliaClick
        RaiseEvent evIcoSfogliaClick(sender, e)
    End Sub

    ''' <summary>
    ''' Comparing with the text saved at enter lets an unchanged code skip the lookup.
    ''' </summary>
    Private Sub ateco_evLeave(sender As Object, e As EventArgs) Handles ateco.evLeave
        If _ateco.Text = _atecoEnter Then
        Else
            fnLoadDes()
        End If
    End Sub
    Public Sub setDataValue(value As Object)
        ateco.setDataValue(value)
        fnLoadDes()
    End Sub
    Public Sub fnLoadDes()
        ' A null data value is searched as an empty code; the first matching row's description is
        ' shown, and no match clears the box.
        Dim _r As DataRow() = _lstAteco.fnFind("codice", ns._object.nvl(ateco.ndDataValue, ""), Nothing)

        If _r.Length > 0 Then
            descrizione.Text = _r(0).Item("descrizione")
        Else
            descrizione.Text = ""
        End If

    End Sub

End Class
