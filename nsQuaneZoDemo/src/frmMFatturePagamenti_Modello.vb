' Edits an invoice's payment terms on top of the base model form. On initialization it fills the
' payment list and the two payment-method lists. When a record is bound it labels the invoice
' series and shows the remaining balance. Edits to the deposit or balance amounts refresh that
' remainder, and the browse icons fill in either the balance or a chosen payment method.
Imports System.Windows.Forms
Imports ns.nsDB
Public Class frmMFatturePagamenti_Modello

    Protected Overrides Sub fnInitialize()
        MyBase.fnInitialize()
        Me.id_Pagamenti.setList(l.pagamenti, True, "pagamento")
        Me.pagModAcconto1.setList(ls.metodiPagamento)
        Me.pagModSaldo.setList(ls.metodiPagamento)

    End Sub

    Protected Overrides Sub fnAssocia()
        MyBase.fnAssocia()
        ' The sign of tipoFattura is ignored, so 1 or -1 gives "/ A" and 3 gives "/ C".
        Me.Label1.Text = "/ " & Chr(65 + Math.Abs(s.dati.record("tipoFattura")) - 1)

        aggiornaRimanente()


    End Sub

    Protected Overrides Sub fnAssociaEnd()
        MyBase.fnAssociaEnd()

    End Sub

    
    Public Overrides Function fnSalva() As nsClient.frmModelloMod.clsSalvaRis
        Dim r As nsClient.frmModelloMod.clsSalvaRis
        r = MyBase.fnSalva()
        Return r
    End Function

    Private Function calcolaRimanente(ByVal consideraSaldo As Boolean) As Decimal
        ' Empty amounts count as zero.
        Dim totale As Decimal = ns._object.nvl(Me.totaleFattura.ndDataValue, 0)
        Dim acconto1 As Decimal = ns._object.nvl(Me.pagAcconto1.ndDataValue, 0)
        Dim saldo As Decimal = ns._object.nvl(Me.pagSaldo.ndDataValue, 0)

        ' With true the result is the shown remainder. With false it is the balance still due
        ' after the deposit. For example, a total of 1000, a deposit of 300 and a balance of 200
        ' give 500 and 700.
        If consideraSaldo = True Then
            Return totale - acconto1 - saldo
        Else
            Return totale - acconto1
        End If

    End Function

    Private Sub aggiornaRimanente()


        ' The amount is grouped with two decimals after a euro sign.
        Me.txtRimanente.Text = calcolaRimanente(True).ToString("€ #,0.00")

    End Sub

    Private Sub pagAcconto1_evDataValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pagAcconto1.evDataValueChanged

        aggiornaRimanente()
    End Sub

    Private Sub pagSaldo_evDataValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles pagSaldo.evDataValueChanged

        aggiornaRimanente()

    End Sub

    Private Sub pagSaldo_evIcoSfogliaClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles pagSaldo.evIcoSfogliaClick
        ' This fills the balance with the total minus the deposit, ignoring any balance already
        ' entered.
        Me.pagSaldo.setDataValue(calcolaRimanente(False))

    End Sub

    Private Sub pagModAcconto1_evIcoSfogliaClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles pagModAcconto1.evIcoSfogliaClick
        Dim id As Long = modAvvio.app.frm.fnApriFormVista_Ricerca(GetType(frmVList), "metodiPagamento", Me)
        ' Only a positive id from the search writes the list entry's value; otherwise the field is
        ' left unchanged.
        If id > 0 Then
            Me.pagModAcconto1.setDataValue(db.fnExeScalar("select value from _list where id=" & id))
        End If
    End Sub

    Private Sub pagModSaldo_evIcoSfogliaClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles pagModSaldo.evIcoSfogliaClick
        Dim id As Long = modAvvio.app.frm.fnApriFormVista_Ricerca(GetType(frmVList), "metodiPagamento", Me)
        If id > 0 Then
            Me.pagModSaldo.setDataValue(db.fnExeScalar("select value from _list where id=" & id))
        End If
    End Sub
End Class
