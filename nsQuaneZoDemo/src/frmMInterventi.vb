' Edit form for intervention records; hooks and save delegate to the base form, and its own logic
' only normalizes time text typed into dataOra before unformatting.
Imports nsControls
Imports nsClient.modFunzioni
Imports nsClient.modVariabiliGlobali
Imports nsClient.modAvvio
Imports ns
Imports nsClient

Public Class frmMInterventi
    Protected Overrides Sub fnInitialize()
        MyBase.fnInitialize()
    End Sub
    Protected Overrides Sub fnAssocia()
        MyBase.fnAssocia()
    End Sub
    Protected Overrides Sub fnAssociaEnd()
        MyBase.fnAssociaEnd()
    End Sub

    Private Sub dataOra_evBeforeUnFormat(ByVal sender As Object, ByVal e As nsControls.ndControlloSingolo.beforeUnFormatEventArgs) Handles dataOra.evBeforeUnFormat
        If TypeOf e.value Is String Then
            ' Comma, period and colon all become the locale time separator; with ":" as separator,
            ' "10.30" reads as "10:30".
            e.value = DirectCast(e.value, String).Replace(",", ndGetTimeSeparator()).Replace(".", ndGetTimeSeparator()).Replace(":", ndGetTimeSeparator())
        End If
    End Sub

    Public Overrides Function fnSalva() As nsClient.frmModelloMod.clsSalvaRis
        fnSalva = MyBase.fnSalva()

    End Function

End Class
