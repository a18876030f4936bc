''' <summary>
''' Vehicle edit form: initialization fills the brand, owner and vehicle-type lists, binding
''' prefills plate and owner from optional parameters, and each browse icon opens a search form
''' whose positive returned id sets that field.
''' </summary>
Public Class frmMVeicoli
    Inherits frmModelloMod

    Protected Overrides Sub fnInitialize()
        MyBase.fnInitialize()

        marca.setList(ls.marche, False)
        id_Clienti__Proprietario.setList(l.clienti, True, "nome", Nothing, Nothing, False)
        tipoVeicolo.setList(ls.tipoVeicolo, True, "value", Nothing, Nothing, "", False, False)
    End Sub

    Protected Overrides Sub fnAssocia()
        MyBase.fnAssocia()

        ' Each parameter is applied only when its key is present; nuovoValore seeds the plate
        ' text, and id_Clienti preselects the owner.
        If Not IsNothing(s.lstPar) Then
            If s.lstPar.ContainsKey("nuovoValore") Then targa.Text = s.lstPar.Item("nuovoValore")
            If s.lstPar.ContainsKey("id_Clienti") Then id_Clienti__Proprietario.setDataValue(s.lstPar.Item("id_Clienti"))
        End If
    End Sub

    Protected Overrides Sub fnAssociaEnd()
        MyBase.fnAssociaEnd()
    End Sub

    Public Overrides Function fnSalva() As clsSalvaRis
        Dim ris As clsSalvaRis

        ris = MyBase.fnSalva()

        Return ris
    End Function

    Public Overrides Sub fnDataSync()
        'la sincronizzazione deve avvenire prima degli altri agganci
        'che hanno il loro trigger successivamente
        l.veicoli.fnClear()
        MyBase.fnDataSync()
    End Sub

    Private Sub id_Clienti__Proprietario_evIcoSfogliaClick(sender As Object, e As System.EventArgs) Handles id_Clienti__Proprietario.evIcoSfogliaClick
        Dim id As Long

        id = modAvvio.app.frm.fnApriFormVista_Ricerca(GetType(frmVClienti), Nothing, Me)
        ' A result of zero or less leaves the current owner unchanged.
        If id > 0 Then
            id_Clienti__Proprietario.setDataValue(id)
        End If
    End Sub

    Private Sub marca_evIcoSfogliaClick(sender As Object, e As System.EventArgs) Handles marca.evIcoSfogliaClick
        Dim id As Long

        id = modAvvio.app.frm.fnApriFormVista_Ricerca(GetType(frmVList), "marche", Me)
        If id > 0 Then
            ' The brand field stores the list text rather than its id, so the chosen id is looked
            ' up in _list to get its value column.
            marca.setDataValue(nsClient.modAvvio.db.fnExeScalar("select value from _list where id=" & id))
        End If
    End Sub
End Class
