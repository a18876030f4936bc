''' <summary>
''' Caches icons from the resources by lowercased name, so names differing only in case share one
''' Icon instance; a missing resource throws instead of being cached.
''' </summary>
Public Module modulo
    Dim lstIcone As New SortedList(Of String, Icon)

    Public ReadOnly Property getIco(ByVal icona As String) As Icon
        Get
            icona = icona.ToLower

            If lstIcone.ContainsKey(icona) Then Return lstIcone.Item(icona)

            Dim myIcona As Icon = My.Resources.ResourceManager.GetObject(icona)
            If IsNothing(myIcona) Then Throw New System.Exception("Icona " & icona & " non trovata.")
            lstIcone.Add(icona, myIcona)
            Return lstIcone.Item(icona)
        End Get
    End Property
End Module
