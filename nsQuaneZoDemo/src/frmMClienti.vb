Public Class frmMClienti

    Protected Overrides Sub fnInitialize()
        MyBase.fnInitialize()

        tipoCliente.setList(ls.tipoCliente, True, "value", Nothing, Nothing, "", False, False)
        id_Pagamenti.setList(l.pagamenti, True, "pagamento")
        banca.setList(l.banche, False, "banca")
        comune.setList(l.comuni, False, "comune")
    End Sub

    Protected Overrides Sub fnAssocia()
        MyBase.fnAssocia()

        ' nuovoValore prefills the name of a new customer.
        If Not IsNothing(s.lstPar) Then
            If s.lstPar.ContainsKey("nuovoValore") Then nome.Text = s.lstPar.Item("nuovoValore")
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
        l.clienti.fnClear()
        l.clienti_OnlyValue.fnClear()
        l.banche.fnClear()
        MyBase.fnDataSync()
    End Sub

    Private Sub id_Pagamenti_evIcoSfogliaClick(sender As Object, e As System.EventArgs) Handles id_Pagamenti.evIcoSfogliaClick
        Dim id As Long = app.frm.fnApriFormVista_Ricerca(GetType(frmVPagamenti), Nothing, Me)
        If id > 0 Then id_Pagamenti.setDataValue(id)
    End Sub

    ''' <summary>
    ''' The tax-code form starts from the customer's name, place and date of birth; the sex is asked
    ''' there. OK writes the computed code back.
    ''' </summary>
    Private Sub codiceFiscale_evIcoSfogliaClick(sender As Object, e As System.EventArgs) Handles codiceFiscale.evIcoSfogliaClick
        Dim dataN As String = ""
        If Not IsDBNull(dataNascita.ndDataValue) Then dataN = CDate(dataNascita.ndDataValue).ToString("dd/MM/yyyy")
        Dim frm As New frmCodiceFiscale(CStr(ns._object.nvl(nome.ndDataValue, "")), CStr(ns._object.nvl(luogoNascita.ndDataValue, "")), dataN, "")
        If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK AndAlso frm.txtCodiceFiscale.Text <> "" Then
            codiceFiscale.setDataValue(frm.txtCodiceFiscale.Text)
        End If
    End Sub
End Class
