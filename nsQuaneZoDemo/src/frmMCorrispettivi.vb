' Form for entering sales receipts with an amount, a tax rate and a payment method: initialization
' fills the rate and method pickers, and whenever the amount or the rate changes the taxed amount
' is recomputed. Saving and association defer to the base form.
Imports ns
Imports nsClient

Public Class frmMCorrispettivi
    Protected Overrides Sub fnInitialize()
        MyBase.fnInitialize()
        aliquota.setList(ls.aliquote, False, "value", Nothing, Nothing, "", False, False)
        metodoPagamento.setList(ls.metodiPagamento, False, "value", Nothing, Nothing, "", False, False)
    End Sub

    Protected Overrides Sub fnAssocia()
        MyBase.fnAssocia()

    End Sub

    Protected Overrides Sub fnAssociaEnd()
        MyBase.fnAssociaEnd()

    End Sub

    Public Overrides Function fnSalva() As clsSalvaRis
        fnSalva = MyBase.fnSalva()


    End Function

    Private Sub importo_evDataValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles importo.evDataValueChanged
        ' Empty fields count as zero, so amount 100 at rate 22 gives 100 * 122 / 100 = 122.00,
        ' rounded to two decimals; the rate handler below must use the same formula.
        importoIvato.setDataValue(Math.Round(_object.nvl(importo.ndDataValue, 0) * (100 + _object.nvl(aliquota.ndDataValue, 0)) / 100, 2))
    End Sub

    Private Sub aliquota_evDataValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles aliquota.evDataValueChanged
        importoIvato.setDataValue(Math.Round(_object.nvl(importo.ndDataValue, 0) * (100 + _object.nvl(aliquota.ndDataValue, 0)) / 100, 2))
    End Sub

    Private Sub metodoPagamento_evIcoSfogliaClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles metodoPagamento.evIcoSfogliaClick
        Dim nIDR As Long

        ' The search view returns the chosen row's id, and only a positive id counts as a
        ' selection; the field then takes that row's value from _list.
        nIDR = app.frm.fnApriFormVista_Ricerca(GetType(frmVList), "metodiPagamento", Me)
        If nIDR > 0 Then
            metodoPagamento.setDataValue(db.fnExeScalar("select value from _list where id=" & nIDR))
        End If
    End Sub

End Class
