' An invoice editing form that adds print, PDF and envelope buttons to the toolbar and binds the
' customer, payment and bank pickers to lookup lists. Choosing a customer loads its database row
' into s.dati and presets payment, bank and IBAN from it. Changes to the payment, the collection
' fee or the rounding recompute the totals. The totals come from three line tables, split into
' exempt and taxable amounts, plus collection fees, 22% VAT and rounding. A reentrancy flag shared
' by the totals routine stops value changes made inside the calculation from starting it again.
Imports nsClient
Imports ns.nsDB
Imports nsControls
Imports ns
Imports ns._object
Imports ns.modAvvio
Imports ns.modStringhe
Imports ns.modGeneale

Public Class frmMFatture_Modello

    Protected Overrides Sub fnInitialize()
        MyBase.fnInitialize()

        'Menù
        tlsMenu.Items.Add(btnStampa)
        tlsMenu.Items.Add(btnPDF)
        tlsMenu.Items.Add(btnBusta)

        id_Clienti.setList(l.clienti, True, "nome")
        id_Pagamenti.setList(l.pagamenti, True, "pagamento")
        banca.setList(l.banche, False, "banca")


    End Sub


    Protected Overrides Sub fnAssocia()
        MyBase.fnAssocia()

        ' Maps the invoice type number to a letter, ignoring its sign: 1 gives "/ A", 2 and -2
        ' both give "/ B".
        lblTipoFattura.Text = "/ " + Chr(65 + Math.Abs(s.dati.record("tipoFattura")) - 1)

        ModFunzioni.fnVisualizzaDatiCliente(s.dati, txtDatiCliente)
    End Sub

    Protected Overrides Sub fnAssociaEnd()
        MyBase.fnAssociaEnd()

    End Sub


    Public Overrides Function fnSalva() As clsSalvaRis

        Dim salvaris As clsSalvaRis

        salvaris = MyBase.fnSalva

        Return salvaris

    End Function



    ''' <summary>
    ''' Reloads the customer row, refreshes the customer text box, then runs the customer warning
    ''' with the loaded row.
    ''' </summary>
    Private Sub id_Clienti_evDataValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles id_Clienti.evDataValueChanged
        Dim dr As DataRow

        dr = fnCaricaDatiCliente(Me.id_Clienti.ndDataValue)
        ModFunzioni.fnVisualizzaDatiCliente(s.dati, txtDatiCliente)

        Call ModFunzioni.fnAvvisoCliente(Me.id_Clienti, dr)

    End Sub

    ''' <summary>
    ''' On leaving the field the warning runs without a row, so it works from the control alone.
    ''' </summary>
    Private Sub id_Clienti_evLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles id_Clienti.evLeave
        ModFunzioni.fnAvvisoCliente(Me.id_Clienti)
    End Sub

    Protected Overridable Sub onIdClientiDataValueChanged()
    End Sub

    'ricerca del cliente da database
    Private Sub id_Clienti_evIcoSfogliaClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles id_Clienti.evIcoSfogliaClick
        Dim idOggetto As Long

        ' A returned id of 0 or less means nothing was chosen, and the field is left as it was.
        idOggetto = app.frm.fnApriFormVista_Ricerca(GetType(frmVClienti), Nothing, Me)
        If idOggetto > 0 Then
            ' The value passes through DBNull before the new id is set, so a change is registered
            ' even when the same customer is picked again.
            id_Clienti.setDataValue(DBNull.Value)
            id_Clienti.setDataValue(idOggetto)
        End If
    End Sub


    ''' <summary>
    ''' Returns Nothing when the id is DBNull or no row matches. ModFunzioni.fnCaricaDatiCliente is
    ''' still called with Nothing in that case, while payment, bank and IBAN are only preset when a
    ''' row exists.
    ''' </summary>
    Private Function fnCaricaDatiCliente(ByVal idClienti As Object) As DataRow
        Dim drCliente As DataRow

        drCliente = Nothing
        If Not IsDBNull(idClienti) Then
            drCliente = db.fnExeDR("Select top 1 * from clienti where id=" & CLng(idClienti))
        End If
        ModFunzioni.fnCaricaDatiCliente(drCliente, s.dati)
        If Not IsNothing(drCliente) Then
            id_Pagamenti.setDataValue(drCliente.Item("id_Pagamenti"))
            banca.setDataValue(drCliente.Item("banca"))
            iban.setDataValue(drCliente.Item("iban"))
        End If

        Return drCliente

    End Function

    ''' <summary>
    ''' Set while fnCalcolaTotali runs, so nested calls triggered by its own setDataValue calls
    ''' return at once.
    ''' </summary>
    Private _calculating As Boolean = False

    ''' <summary>
    ''' With nonCalcolareSpeseIncasso True, the fee typed in the speseIncasso field is kept instead
    ''' of being recomputed from the payment. nonCalcolareArrotondamento defaults to True, so
    ''' rounding is normally read from its field and is only recalculated when a caller passes
    ''' False.
    ''' </summary>
    Protected Overridable Sub fnCalcolaTotali(Optional ByVal nonCalcolareSpeseIncasso As Boolean = False, Optional ByVal nonCalcolareArrotondamento As Boolean = True)
        Dim arrotondamento As Decimal
        Dim percIva As Decimal
        Dim speseIncasso As Decimal
        Dim totImponibile As Decimal
        Dim totEsente As Decimal
        Dim totImposta As Decimal
        Dim totDocumento As Decimal
        Dim drArticoli, drCostoNoleggio, drRiga, drPagamento As DataRow

        ' The speseIncasso and arrotondamento change handlers call back into this routine, and
        ' this guard breaks that loop.
        If _calculating Then Return

        _calculating = True
        Try

        totImponibile = 0
        totEsente = 0

        For Each drArticoli In s.dati.lstTabelleMolti.Item("fatture_articoli").get_lstRecordF
            Dim totaleRiga As Decimal

            ' A missing value counts as 0, so a missing discount means no discount. For example,
            ' quantity 3, price 10.50 and discount 10 give 3 × 10.50 × 90 / 100 = 28.35.
            totaleRiga = Math.Round(nvl(drArticoli.Item("quantita__A"), 0) * nvl(drArticoli.Item("prezzoU__A"), 0) * (100 - nvl(drArticoli.Item("sconto__A"), 0)) / 100, 2)

            If nvl(drArticoli.Item("esente__A"), False) = True Then
                totEsente = totEsente + totaleRiga
            Else
                totImponibile = totImponibile + totaleRiga
            End If

        Next

        For Each drCostoNoleggio In s.dati.lstTabelleMolti.Item("fatture_costiNoleggio").get_lstRecordF
            Dim totaleRiga As Decimal

            ' Rental cost lines have no discount column, and each line is rounded to cents before
            ' it is summed.
            totaleRiga = Math.Round(nvl(drCostoNoleggio.Item("quantita__C"), 0) * nvl(drCostoNoleggio.Item("prezzoU__C"), 0), 2)

            If nvl(drCostoNoleggio.Item("esente__C"), False) = True Then
                totEsente = totEsente + totaleRiga
            Else
                totImponibile = totImponibile + totaleRiga
            End If
        Next

        For Each drRiga In s.dati.lstTabelleMolti.Item("fatture_righe").get_lstRecordF
            Dim totaleRiga As Decimal

            totaleRiga = Math.Round(nvl(drRiga.Item("quantita__R"), 0) * nvl(drRiga.Item("prezzoU__R"), 0), 2)

            If nvl(drRiga.Item("esente__R"), False) = True Then
                totEsente = totEsente + totaleRiga
            Else
                totImponibile = totImponibile + totaleRiga
            End If
        Next

        speseIncasso = 0

        If Not nonCalcolareSpeseIncasso Then
            ' With no payment selected, the query looks for id 0, and no fee is added when no row
            ' comes back.
            drPagamento = db.fnExeDR("Select * from pagamenti where id=" & CLng(nvl(Me.id_Pagamenti.ndDataValue, 0)))
            If Not IsNothing(drPagamento) Then
                If drPagamento.Item("spese") = True Then
                    ' The fee is a fixed amount plus a percentage of exempt and taxable together.
                    ' For example, amount 2, percentage 3 and a base of 100 give 2 + 3.00 = 5.00.
                    speseIncasso = speseIncasso + drPagamento.Item("importo")

                    speseIncasso = speseIncasso + Math.Round((totImponibile + totEsente) * drPagamento.Item("percentuale") / 100, 2)
                End If
            End If

            Me.speseIncasso.setDataValue(speseIncasso)
        Else
            speseIncasso = nvl(Me.speseIncasso.ndDataValue, 0)
        End If

        ' Collection fees join the taxable base, so VAT is charged on them too.
        totImponibile = totImponibile + speseIncasso

        Me.totaleEsente.setDataValue(totEsente)
        Me.totaleImponibile.setDataValue(totImponibile)

        ' The VAT rate is fixed here, whatever the payment or customer. For example, a taxable
        ' total of 105.00 gives VAT of 23.10.
        percIva = 22
        totImposta = Math.Round(totImponibile * percIva / 100, 2)

        Me.totaleImposta.setDataValue(totImposta)

        totDocumento = totImponibile + totEsente + totImposta

        arrotondamento = 0
        If Not nonCalcolareArrotondamento Then
            If ndArrotondamento Then
                ' Rounds the total to whole units. For example, 128.10 gives -0.10 and a total of
                ' 128.00. Decimal rounding goes to the even number on a tie, so 128.50 gives -0.50
                ' and a total of 128.
                arrotondamento = Math.Round(totDocumento, 0) - totDocumento

                Me.arrotondamento.setDataValue(arrotondamento)
            End If
        Else
            ' When the rounding is not recomputed, the value already in the field is applied
            ' unchanged.
            arrotondamento = nvl(Me.arrotondamento.ndDataValue, 0)
        End If

        totDocumento = totDocumento + arrotondamento

        Me.totaleFattura.setDataValue(totDocumento)

        Finally
            _calculating = False
        End Try

    End Sub

    ''' <summary>
    ''' Due date is the invoice date plus the payment's months. With fineMese set it moves to the
    ''' last day of that month, so 15 January plus 1 month gives 28 or 29 February. If the payment,
    ''' its months or the date is missing, the field is not touched. Payment data comes from the
    ''' cached list l.pagamenti, not from the database.
    ''' </summary>
    Private Sub fnCalcolaScadenza()
        Dim dr As DataRow
        Dim dScadenza, d1, d2 As Date

        If Not IsDBNull(Me.id_Pagamenti.ndDataValue) Then
            dr = l.pagamenti.fnFind(Me.id_Pagamenti.ndDataValue)
            If Not IsNothing(dr) Then
                If Not IsDBNull(dr.Item("mesi")) Then
                    If Not IsDBNull(Me.data.ndDataValue) Then
                        dScadenza = Me.data.ndDataValue
                        dScadenza = dScadenza.AddMonths(dr.Item("mesi"))
                        If dr.Item("fineMese") = True Then
                            d1 = New Date(dScadenza.Year, dScadenza.Month, 1)
                            d2 = d1.AddMonths(1)
                            dScadenza = d2.AddDays(-1)
                        End If
                        Me.scadenza.setDataValue(dScadenza)
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Derived forms can return False so that a full recalculation leaves the rounding at 0 and
    ''' does not write it.
    ''' </summary>
    Protected Overridable ReadOnly Property ndArrotondamento() As Boolean
        Get
            Return True
        End Get

    End Property

    ''' <summary>
    ''' A new payment changes both the fee, and with it the totals, and the due date.
    ''' </summary>
    Private Sub id_Pagamenti_evDataValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles id_Pagamenti.evDataValueChanged
        Call fnCalcolaTotali()

        Call fnCalcolaScadenza()
    End Sub

    Private Sub id_Pagamenti_evIcoSfogliaClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles id_Pagamenti.evIcoSfogliaClick
        Dim id As Long

        id = app.frm.fnApriFormVista_Ricerca(GetType(frmVPagamenti), Nothing, Me)
        If id > 0 Then
            id_Pagamenti.setDataValue(id)

            ' Only totals are recalculated in this path; the due date is not.
            Call fnCalcolaTotali()
        End If

    End Sub

    ''' <summary>
    ''' A hand-edited fee is kept instead of being recalculated from the payment, and rounding is
    ''' also taken from its field.
    ''' </summary>
    Private Sub speseIncasso_evDataValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles speseIncasso.evDataValueChanged
        Call fnCalcolaTotali(True)
    End Sub

    Private Sub arrotondamento_evDataValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles arrotondamento.evDataValueChanged
        Call fnCalcolaTotali(True)
    End Sub

    Dim WithEvents btnStampa As ndToolStripButton = New ndToolStripButton(enButton.stampa)

    Private Sub btnStampa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStampa.Click
        Dim salvaris As frmModelloMod.clsSalvaRis

        ' The invoice must be saved before printing, and a failed save stops the action.
        salvaris = fnSalva()

        If salvaris.blnSalvato = False Then Exit Sub

        fnChiudiForm()

        ' The last argument is False for printing and True in the PDF handler, and the invoice
        ' data is read from s.dati after the form has been closed.
        frmVFatture.fnStampaFattura(s.dati.id, s.dati.record("tipoFattura"), s.dati.record("generica"), False)
    End Sub


    Dim WithEvents btnPDF As ndToolStripButton = New ndToolStripButton(enButton.pdf)

    Private Sub btnPDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPDF.Click
        Dim salvaris As frmModelloMod.clsSalvaRis

        salvaris = fnSalva()

        If salvaris.blnSalvato = False Then Exit Sub

        fnChiudiForm()

        frmVFatture.fnStampaFattura(s.dati.id, s.dati.record("tipoFattura"), s.dati.record("generica"), True)
    End Sub


    Dim WithEvents btnBusta As ndToolStripButton = New ndToolStripButton(enButton.busta)

    Private Sub btnBusta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBusta.Click
        Dim lBusta As clsStampaBusta
        Dim idClienti As Long

        ' A missing customer becomes 0, so no envelope is printed.
        idClienti = nvl(id_Clienti.ndDataValue, 0)
        If idClienti > 0 Then
            lBusta = New clsStampaBusta(idClienti)
            modAvvio.app.doc.fnPrintViewWordDoc(Me, "busta.doc", lBusta)
        End If


    End Sub

End Class
