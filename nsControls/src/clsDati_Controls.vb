' Searches a tree of nsDB.clsDati tables depth-first by table name.
Imports Microsoft.VisualBasic.CompilerServices
Imports ns

Public Module clsDati_Controls
    Public Function fnFindTab(ByVal dati As nsDB.clsDati, ByVal nomeTabella As String, ByRef datiRis As nsDB.clsDati) As Boolean
        If dati.nomeTabella.Equals(nomeTabella, StringComparison.OrdinalIgnoreCase) Then
            datiRis = dati
            Return True
        End If

        ' Pre-order search: the first match wins, and names are compared ignoring case; on failure
        ' datiRis is left untouched.
        For i As Integer = 0 To dati.lstTabelleMolti.Count - 1
            If fnFindTab(dati.lstTabelleMolti.Values(i), nomeTabella, datiRis) Then Return True
        Next

        Return False
    End Function


End Module
