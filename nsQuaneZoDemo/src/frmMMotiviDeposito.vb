' Every overridden hook hands straight to the base form, except data sync. That one first calls
' fnClear on l.motiviDeposito and only then runs the base fnDataSync, so the base sync always
' follows the clear. Saving returns the base result unchanged.
Partial Public Class frmMMotiviDeposito

#Region " Dichiarazioni "
#End Region

#Region " Property "
#End Region

#Region " Procedure "

    Protected Overrides Sub fnInitialize()
        MyBase.fnInitialize()
    End Sub

    Protected Overrides Sub fnAssocia()
        MyBase.fnAssocia()

    End Sub

    Protected Overrides Sub fnAssociaEnd()
        MyBase.fnAssociaEnd()
    End Sub

    Public Overrides Function fnSalva() As nsClient.frmModelloMod.clsSalvaRis
        'salva il contenuto del form specifico
        Return MyBase.fnSalva()
    End Function

    Public Overrides Sub fnDataSync()
        l.motiviDeposito.fnClear()
        MyBase.fnDataSync()

    End Sub

#End Region

End Class
