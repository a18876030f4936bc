' Edit form for a reminder record, listing a chosen customer's invoices that still have an open
' balance and letting the user print the reminder, export it as PDF or print an envelope. Picking
' a customer, by typing or through the search form, loads the customer's data into s.dati and
' rebuilds the invoice grid from the database. Each rebuild or row deletion recomputes a signed
' total of the remaining amounts. Print and PDF save first, close the form and only then print by
' the saved id. The envelope uses the selected customer and does not save.
Imports nsClient

Public Class frmMSolleciti
    Inherits frmModelloMod
    ''' <summary>
    ''' Declared WithEvents so the Click handlers below attach; they are placed on the toolbar in
    ''' fnInitialize.
    ''' </summary>
    Private WithEvents btnStampa As New ndToolStripButton(enButton.stampa)
    Private WithEvents btnPDF As New ndToolStripButton(enButton.pdf)
    Private WithEvents btnBusta As New ndToolStripButton(enButton.busta)
    Protected Overrides Sub fnInitialize()
        MyBase.fnInitialize()

        Me.tlsMenu.Items.Add(Me.btnStampa)
        Me.tlsMenu.Items.Add(Me.btnPDF)
        Me.tlsMenu.Items.Add(Me.btnBusta)

        ' Grid fields end in __F; id_Fatture__F and tipoFattura__F are also filled per row in
        ' caricaDatiCliente but get no column here, and calcolaRimanente reads tipoFattura__F for
        ' the sign.
        Me.solleciti_fatture.fnAddColumn("data__F", False, False, "Data")
        Me.solleciti_fatture.fnAddColumn("numero__F", False, False, "N°")
        Me.solleciti_fatture.fnAddColumn("tipo__F", False, False, "Tipo")
        Me.solleciti_fatture.fnAddColumn("totaleImponibile__F", False, False, "Imponibile")
        Me.solleciti_fatture.fnAddColumn("totaleImposta__F", False, False, "Imposta")
        Me.solleciti_fatture.fnAddColumn("totaleFattura__F", False, False, "Totale fattura")
        Me.solleciti_fatture.fnAddColumn("pagamento__F", False, False, "Pagamento")
        Me.solleciti_fatture.fnAddColumn("rimanente__F", False, False, "Rimanente")
        Me.solleciti_fatture.Columns("totaleImponibile__F").DefaultCellStyle.Format = "#,0.00"
        Me.solleciti_fatture.Columns("totaleImposta__F").DefaultCellStyle.Format = "#,0.00"
        Me.solleciti_fatture.Columns("totaleFattura__F").DefaultCellStyle.Format = "#,0.00"
        Me.solleciti_fatture.Columns("rimanente__F").DefaultCellStyle.Format = "#,0.00"
        ' Rows come only from caricaDatiCliente, so manual row insertion is disabled.
        Me.solleciti_fatture.AllowUserToAddRows = False

        Me.id_Clienti.setList(l.clienti, True, "nome", Nothing, Nothing, False)


    End Sub
    Protected Overrides Sub fnAssocia()
        MyBase.fnAssocia()

        ' Refreshes the customer text box from s.dati whenever the record is bound.
        modFunzioni.fnVisualizzaDatiCliente(s.dati, txtDatiCliente, "")

    End Sub
    Protected Overrides Sub fnAssociaEnd()
        MyBase.fnAssociaEnd()

    End Sub

    Public Overrides Function fnSalva() As clsSalvaRis
        Dim ris As clsSalvaRis
        ris = MyBase.fnSalva
        Return ris
    End Function

    Private Sub id_Clienti_evDataValueChanged(sender As Object, e As System.EventArgs) Handles id_Clienti.evDataValueChanged
        ' Data must be loaded into s.dati before the text box is redrawn from it.
        caricaDatiCliente(Me.id_Clienti.ndDataValue)
        modFunzioni.fnVisualizzaDatiCliente(s.dati, txtDatiCliente, "")

    End Sub

    Private Sub id_Clienti_evIcoSfogliaClick(sender As Object, e As System.EventArgs) Handles id_Clienti.evIcoSfogliaClick
        Dim id As Long
        ' The search form returns the chosen id; zero or less means nothing was picked and the
        ' value is left unchanged.
        id = app.frm.fnApriFormVista_Ricerca(GetType(frmVClienti), Nothing, Me)
        If id > 0 Then
            Me.id_Clienti.setDataValue(id)
        End If

    End Sub

    Private Sub solleciti_fatture_evCellFormatting(ByVal e As nsControls.clsCellFormattingGMEventArgs) Handles solleciti_fatture.evCellFormatting

    End Sub

    Private Sub solleciti_fatture_evDeletedRow(ByVal e As nsControls.clsDeletedRowEventArgs) Handles solleciti_fatture.evDeletedRow
        ' Keeps the total in step when the user removes an invoice from the list.
        calcolaRimanente()
    End Sub

    Private Sub caricaDatiCliente(ByVal idClienti As Object)
        Dim dr As DataRow = Nothing
        Dim dati As ns.nsDB.clsDati
        Dim ds As Object
        Dim dr_ds As DataRow
        Dim dr1 As DataRow

        ' A DBNull id means no customer: dr stays Nothing, the grid is emptied and the total
        ' becomes 0.
        If Not IsDBNull(idClienti) Then
            dr = db.fnExeDR("Select top 1 * from clienti where id=" & CLng(idClienti))
        End If
        modFunzioni.fnCaricaDatiCliente(dr, s.dati, "")

        ' Clears the current cell so the grid holds none on the rows about to be deleted.
        Me.solleciti_fatture.CurrentCell = Nothing
        dati = s.dati.lstTabelleMolti("solleciti_fatture")
        dati.deleteAllRows()
        If Not IsDBNull(idClienti) Then
            ' Keeps only invoices with a balance: total 100, acconto 30, saldo 70 gives 0 and is
            ' excluded, while saldo 50 leaves 20.
            ds = db.fnExeDT("Select F.*,P.pagamento from fatture F left join pagamenti P on F.id_Pagamenti=P.id where totaleFattura-pagAcconto1-pagSaldo<>0 and id_Clienti=" & CLng(idClienti))
            For Each dr_ds In ds.rows
                dr1 = dati.newRow(Nothing)
                dr1.Item("id_Fatture__F") = dr_ds.Item("id")
                dr1.Item("numero__F") = dr_ds.Item("numero")
                dr1.Item("data__F") = dr_ds.Item("data")
                dr1.Item("tipoFattura__F") = dr_ds.Item("tipoFattura")
                ' Type letter from the absolute type: 1 gives "A", -2 gives Chr(65+2-1) = "B".
                dr1.Item("tipo__F") = Chr(65 + Math.Abs(dr_ds.Item("tipoFattura")) - 1)
                dr1.Item("totaleImponibile__F") = dr_ds.Item("totaleImponibile")
                dr1.Item("totaleImposta__F") = dr_ds.Item("totaleImposta")
                dr1.Item("totaleFattura__F") = dr_ds.Item("totaleFattura")
                dr1.Item("pagamento__F") = dr_ds.Item("pagamento")
                dr1.Item("rimanente__F") = dr_ds.Item("totaleFattura") - dr_ds.Item("pagAcconto1") - dr_ds.Item("pagSaldo")
            Next
        End If
        ' Resync after the bulk refill so the grid shows the new rows before the total is
        ' computed.
        Me.solleciti_fatture.fnResync()
        calcolaRimanente()
    End Sub

    Private Sub calcolaRimanente()
        Dim drF As DataRow
        Dim impRim As Decimal

        impRim = 0
        For Each drF In s.dati.lstTabelleMolti("solleciti_fatture").lstRecordF(False)
            ' Type -2 gives factor -2/2 = -1, so a remaining 50 lowers the total by 50; a null
            ' type counts as 1.
            impRim = impRim + nvl(drF.Item("rimanente__F"), 0) * (nvl(drF.Item("tipoFattura__F"), 1) / Math.Abs(nvl(drF.Item("tipoFattura__F"), 1)))
        Next

        Me.totaleRimanente.setDataValue(impRim)
    End Sub

    Private Sub btnStampa_Click(sender As Object, e As EventArgs) Handles btnStampa.Click
        Dim ris As frmModelloMod.clsSalvaRis

        ' Printing needs a saved record; on failure nothing is closed or printed.
        ris = fnSalva()
        If Not (ris.blnSalvato) Then
            Exit Sub
        End If
        fnChiudiForm()
        ' s.dati.id is read after the form closes and identifies the reminder just saved.
        frmVSolleciti.fnStampaSollecito(s.dati.id, False)
    End Sub

    Private Sub btnBusta_Click(sender As Object, e As EventArgs) Handles btnBusta.Click
        Dim id_Clienti As Long

        ' No customer gives 0, so no envelope is produced.
        id_Clienti = ns._object.nvl(Me.id_Clienti.ndDataValue, 0)
        If id_Clienti <= 0 Then
            Exit Sub
        End If

        Dim busta As New clsStampaBusta(id_Clienti)

        app.doc.fnPrintViewWordDoc(Me, "busta.doc", busta)
    End Sub

    Private Sub btnPDF_Click(sender As Object, e As System.EventArgs) Handles btnPDF.Click
        Dim ris As frmModelloMod.clsSalvaRis

        ' Same save, close and print sequence as btnStampa_Click, differing only in passing True
        ' to fnStampaSollecito.
        ris = fnSalva()

        If Not (ris.blnSalvato) Then
            Exit Sub
        End If
        fnChiudiForm()

        frmVSolleciti.fnStampaSollecito(s.dati.id, True)
    End Sub

End Class
