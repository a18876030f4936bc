' Walks a control and all its descendants depth-first. It adds the block to each
' iCtlAssociatoSingoloCampo and sets ndReadOnly on each iCtlAssociatoMolti; a control implementing
' both interfaces gets both.
Imports ns
Imports ns.nsDB

Public Module extensionModule

    ''' <summary>
    ''' blocca ricorsivamente tutti i controlli
    ''' </summary>
    Public Sub fnBloccaCtlAssociato(ByVal ctl As Control, ByVal tipoBlocco As enTipoBlocco, ByVal motivo As String)

        If TypeOf ctl Is iCtlAssociatoSingoloCampo Then
            CType(ctl, iCtlAssociatoSingoloCampo).fnAggiungiBlocco(tipoBlocco, motivo)
        End If

        If TypeOf ctl Is iCtlAssociatoMolti Then
            CType(ctl, iCtlAssociatoMolti).ndReadOnly = True
        End If

        If ctl.Controls.Count > 0 Then
            For Each c As Control In ctl.Controls
                fnBloccaCtlAssociato(c, tipoBlocco, motivo)
            Next
        End If
    End Sub

End Module
