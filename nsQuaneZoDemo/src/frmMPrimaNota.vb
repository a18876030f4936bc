' Edit form whose only added behaviour is the metodoPagamento field, filled from
' ls.metodiPagamento and pickable through a search view; everything else defers to frmModelloMod.
Imports nsClient

Public Class frmMPrimaNota
    Inherits frmModelloMod
    Protected Overrides Sub fnInitialize()
        MyBase.fnInitialize()
        metodoPagamento.setList(ls.metodiPagamento, False, "value", Nothing, Nothing, "", False, False)

    End Sub

    Protected Overrides Sub fnAssocia()
        MyBase.fnAssocia()


    End Sub
    Protected Overrides Sub fnAssociaEnd()
        MyBase.fnAssociaEnd()

    End Sub

    Public Overrides Function fnSalva() As nsClient.frmModelloMod.clsSalvaRis
        Dim r As nsClient.frmModelloMod.clsSalvaRis
        r = MyBase.fnSalva()

        Return r

    End Function

    Private Sub metodoPagamento_evIcoSfogliaClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles metodoPagamento.evIcoSfogliaClick
        Dim a As Int64
        ' The search view returns the picked row id; zero or less leaves the field unchanged.
        a = nsClient.modAvvio.app.frm.fnApriFormVista_Ricerca(GetType(frmVList), "metodiPagamento", Me)
        If a > 0 Then
            ' Stores that row's value column, matching the "value" member used in setList.
            metodoPagamento.setDataValue(nsClient.modAvvio.db.fnExeScalar("select value from _list where id=" & a))
        End If
    End Sub


End Class
