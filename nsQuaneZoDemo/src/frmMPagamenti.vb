''' <summary>
''' Keeps the importo and percentuale fields editable only while the spese flag is set. The lock
''' state is applied on binding and again on each spese change, and l.pagamenti is cleared before
''' the base data sync.
''' </summary>
Public Class frmMPagamenti

#Region " fnEvent "

    Protected Overrides Sub fnInitialize()
        MyBase.fnInitialize()

    End Sub

    Protected Overrides Sub fnAssocia()
        MyBase.fnAssocia()
        ' Applies the lock state for the freshly bound record right away, without waiting for a
        ' spese value change.
        spese_evDataValueChanged(Me, New EventArgs)
    End Sub

    Protected Overrides Sub fnAssociaEnd()
        MyBase.fnAssociaEnd()

    End Sub

    Public Overrides Function fnSalva() As nsClient.frmModelloMod.clsSalvaRis
        Dim esito As nsClient.frmModelloMod.clsSalvaRis

        esito = MyBase.fnSalva

        Return esito
    End Function

    Public Overrides Sub fnDataSync()
        ' Empties l.pagamenti before the base sync runs.
        l.pagamenti.fnClear()
        MyBase.fnDataSync()
    End Sub

#End Region

    Private Sub spese_evDataValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles spese.evDataValueChanged
        ' nvl turns a null flag into False, so both fields stay blocked until spese is actually
        ' ticked.
        If ns._object.nvl(spese.ndDataValue, False) = True Then
            importo.fnRimuoviBlocco(nsControls.enTipoBlocco.genericaDataValore)
            percentuale.fnRimuoviBlocco(nsControls.enTipoBlocco.genericaDataValore)
        Else
            importo.fnAggiungiBlocco(nsControls.enTipoBlocco.genericaDataValore, "Selezionare il flag 'spese'")
            percentuale.fnAggiungiBlocco(nsControls.enTipoBlocco.genericaDataValore, "Selezionare il flag 'spese'")
        End If
    End Sub

End Class
