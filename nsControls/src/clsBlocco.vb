''' <summary>
''' Holds a block kind and its description text, both as public writable fields.
''' </summary>
Public Class clsBlocco
    Public tipoBlocco As enTipoBlocco
    Public descrizione As String

    Public Sub New(ByVal tipo As enTipoBlocco, ByVal descrizione As String)
        Me.tipoBlocco = tipo
        Me.descrizione = descrizione
    End Sub
End Class
