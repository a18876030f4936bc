''' <summary>
''' Opens the list screens (frmModelloVista) and the edit screens (frmModelloMod). A screen opened
''' from an MDI form becomes a child of the same MDI parent; one opened from a modal window is
''' modal too.
''' </summary>
Public Class clsFormGest

    Public Function fnApriFormVista(ByVal mdiParent As Form, ByVal tipo As Type, ByVal parametro As Object, ByVal owner As Form, Optional ByVal showDialog As Boolean = False) As frmModelloVista
        Dim frm As frmModelloVista = Activator.CreateInstance(tipo)
        frm.s.parametro = parametro
        fnMostra(frm, mdiParent, owner, showDialog)
        Return frm
    End Function

    ''' <summary>
    ''' The list as a modal search; parametro is the list's parameter or an ns.iFilter. Gives the id
    ''' picked, -1 when none.
    ''' </summary>
    Public Function fnApriFormVista_Ricerca(ByVal tipo As Type, ByVal parametro As Object, ByVal owner As Form) As Long
        Using frm As frmModelloVista = Activator.CreateInstance(tipo)
            frm.s.parametro = parametro
            frm.s.ricerca = True
            frm.ShowDialog(owner)
            Return frm.s.idRicerca
        End Using
    End Function

    Public Function fnApriFormMod_Nuovo(ByVal nomeTabella As String, ByVal tipo As Type, ByVal lstPar As Dictionary(Of String, Object), ByVal dataSync As nsControls.iDataSync, ByVal owner As Form, Optional ByVal showDialog As Boolean = False, Optional ByVal mdiParent As Form = Nothing) As frmModelloMod
        Return fnApriFormMod(nomeTabella, -1, tipo, frmModelloMod.enOperazione.nuovo, False, lstPar, dataSync, owner, showDialog, mdiParent)
    End Function

    ''' <summary>An edit screen already open on the same record is brought to the front instead.</summary>
    Public Function fnApriFormMod_Modifica(ByVal nomeTabella As String, ByVal id As Long, ByVal tipo As Type, ByVal blnReadOnly As Boolean, ByVal lstPar As Dictionary(Of String, Object), ByVal dataSync As nsControls.iDataSync, ByVal owner As Form, Optional ByVal showDialog As Boolean = False, Optional ByVal mdiParent As Form = Nothing) As frmModelloMod
        For Each f As frmModelloMod In Application.OpenForms.OfType(Of frmModelloMod)()
            If f.s.operazione = frmModelloMod.enOperazione.modifica AndAlso f.s.id = id AndAlso f.s.nomeTabella.Equals(nomeTabella, StringComparison.OrdinalIgnoreCase) Then
                f.Activate()
                Return f
            End If
        Next
        Return fnApriFormMod(nomeTabella, id, tipo, frmModelloMod.enOperazione.modifica, blnReadOnly, lstPar, dataSync, owner, showDialog, mdiParent)
    End Function

    ''' <summary>A new record made as a copy of record id (the server's rules decide what is kept).</summary>
    Public Function fnApriFormMod_Duplica(ByVal nomeTabella As String, ByVal id As Long, ByVal tipo As Type, ByVal lstPar As Dictionary(Of String, Object), ByVal dataSync As nsControls.iDataSync, ByVal owner As Form, Optional ByVal showDialog As Boolean = False, Optional ByVal mdiParent As Form = Nothing) As frmModelloMod
        Return fnApriFormMod(nomeTabella, id, tipo, frmModelloMod.enOperazione.duplica, False, lstPar, dataSync, owner, showDialog, mdiParent)
    End Function

    Private Function fnApriFormMod(ByVal nomeTabella As String, ByVal id As Long, ByVal tipo As Type, ByVal operazione As frmModelloMod.enOperazione, ByVal blnReadOnly As Boolean, ByVal lstPar As Dictionary(Of String, Object), ByVal dataSync As nsControls.iDataSync, ByVal owner As Form, ByVal showDialog As Boolean, ByVal mdiParent As Form) As frmModelloMod
        Dim frm As frmModelloMod = Activator.CreateInstance(tipo)
        With frm.s
            .nomeTabella = nomeTabella
            .id = id
            .operazione = operazione
            .ndReadOnly = blnReadOnly
            .lstPar = lstPar
            .dataSync = dataSync
        End With
        fnMostra(frm, mdiParent, owner, showDialog)
        Return frm
    End Function

    Friend Sub fnMostra(ByVal frm As Form, ByVal mdiParent As Form, ByVal owner As Form, ByVal showDialog As Boolean)
        If showDialog OrElse (owner IsNot Nothing AndAlso owner.Modal) Then
            frm.ShowDialog(owner)
            Exit Sub
        End If
        If mdiParent Is Nothing AndAlso owner IsNot Nothing Then mdiParent = If(owner.IsMdiContainer, owner, owner.MdiParent)
        If mdiParent IsNot Nothing Then frm.MdiParent = mdiParent
        frm.Show()
    End Sub
End Class
