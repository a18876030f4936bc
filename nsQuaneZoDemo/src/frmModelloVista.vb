''' <summary>
''' Overrides two base-form actions. Deletion first shows a Yes/No confirmation and calls the base
''' delete only when the user answers Yes. Opening the documents view passes every argument through
''' unchanged except the form type, which is always replaced by frmVDocumenti.
''' </summary>
Public Class frmModelloVista

    Protected Overrides Sub fnMnuEliminaClick()
        If MsgBox("Confermi l'eliminazione del record?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Attenzione") = MsgBoxResult.Yes Then
            MyBase.fnMnuEliminaClick()
        End If
    End Sub

    Protected Overrides Sub fnApriFormVista_Documenti(ByVal idRiferimento As Long, _
                                                       ByVal nameColRiferimento As String, _
                                                       ByVal tipoDocumento As String, _
                                                       ByVal frmVDocumentiType As Type, _
                                                       ByVal showDialog As Boolean, _
                                                       ByVal lstPar As System.Collections.Generic.Dictionary(Of String, Object))
        MyBase.fnApriFormVista_Documenti(idRiferimento, nameColRiferimento, tipoDocumento, GetType(frmVDocumenti), showDialog, lstPar)
    End Sub

End Class
