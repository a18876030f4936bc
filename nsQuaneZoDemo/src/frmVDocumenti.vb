' Lists the non-cancelled documents linked to a record, with a folder tree built from each
' document's backslash-separated "cartella" path. Selecting a tree node sets both the folder
' filter text and the "cartella" entry of _lstParDocumenti, which is what the base attach routine
' receives, so new attachments go into the selected folder. Folders made from the menu exist only
' in the tree and in lstCartelle until a document is stored there. Moving a document writes the
' chosen path to its cartella column and refreshes the grid.
Partial Public Class frmVDocumenti
    ''' <summary>
    ''' Orders keys ignoring case, so lstCartelle treats "Fatture" and "fatture" as the same folder.
    ''' </summary>
    Class comparer : Implements IComparer(Of String)
        Public Function Compare(ByVal x As String, ByVal y As String) As Integer Implements System.Collections.Generic.IComparer(Of String).Compare
            Return String.Compare(x, y, True)
        End Function
    End Class
    ''' <summary>
    ''' Full paths of folders created in this session; only the keys matter, the DBNull values carry
    ''' nothing.
    ''' </summary>
    Dim lstCartelle As New SortedList(Of String, DBNull)(New comparer)
    Dim rowClickIndex As Integer
    Dim _lstParDocumenti As New Dictionary(Of String, Object)(New ns.ndGen.clsCaseInsensitiveEqualityComparer)
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub
    Protected Overrides Function fnQuery(ByVal idRiferimento As Long, ByVal nameColRiferimento As String) As String
        ' The left join keeps documents whose id_doc has no _doc row, giving null name, extension,
        ' dateCreate and size for them.
        Return "select D.id,D.id_doc,D.tipo,D.cancel,D.cartella,_D.name, _D.extension, _D.dateCreate, _D.size" & _
                " from documenti D" & _
                " left join _doc _D on _D.id=D.id_doc" & _
                " where D.cancel=0 and " & nameColRiferimento & "=" & idRiferimento
    End Function
    Protected Overrides Sub fnInitialize()
        Me.mnu.Items.Add(btnSpostaIn)
        ' Seeds the key with "" (the root folder); calling this twice would throw on the duplicate
        ' key.
        _lstParDocumenti.Add("cartella", "")

        Me.dgvControl.BringToFront()

        MyBase.fnInitialize()
        ' The tick selects the root node after initialisation and then disables the timer, so it
        ' runs once.
        TimerLoad.Enabled = True
    End Sub
    Private Sub dgv_evDataChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgv.evDataChanged
        ' Static keeps its value across calls, so the tree is built only on the first data change;
        ' folders from later refreshes are not added here.
        Static full As Boolean
        If full Then Exit Sub
        full = True
        Dim values As HashSet(Of String) = dgv.ndDataSource.getDistinctValues(Of String)("cartella")
        Dim nodeRoot As TreeNode
        For iV As Integer = 0 To values.Count - 1
            Dim value As String = values(iV)
            If value = "" Then Continue For
            ' "Fatture\Clienti" adds or reuses a node keyed "Fatture" under the root, then one
            ' keyed "Clienti" under it.
            Dim parent As String() = value.Split("\")

            nodeRoot = trv.Nodes("nRoot")
            For i As Integer = 0 To parent.Length - 1
                If Not nodeRoot.Nodes.ContainsKey(parent(i)) Then
                    nodeRoot.Nodes.Add(parent(i), parent(i))
                End If
                nodeRoot = nodeRoot.Nodes(parent(i))
            Next
        Next
        trv.ExpandAll()
    End Sub

    Protected Overrides Sub fnMnuAllegaClick(ByVal lstParDocumenti As System.Collections.Generic.Dictionary(Of String, Object))
        ' The argument is ignored; the form's own list carries the selected folder.
        MyBase.fnMnuAllegaClick(_lstParDocumenti)
    End Sub
    Private Sub trv_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trv.AfterSelect
        If e.Node.Level = 0 Then
            NdFiltroCartella.Text = ""
            _lstParDocumenti("cartella") = ""
        Else
            ' With a root text "Documenti", FullPath "Documenti\Fatture\Clienti" yields
            ' "Fatture\Clienti"; the +1 drops the separator.
            NdFiltroCartella.Text = e.Node.FullPath.Substring(trv.Nodes("nRoot").Text.Length + 1)

            _lstParDocumenti("cartella") = e.Node.FullPath.Substring(trv.Nodes("nRoot").Text.Length + 1)
        End If
    End Sub
    Private Sub trv_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles trv.MouseDown
        ' Selecting on any mouse button makes a right-click context menu act on the node under the
        ' pointer.
        Dim hti = trv.HitTest(e.Location)
        Dim n As TreeNode = hti.Node
        If Not IsNothing(n) Then
            trv.SelectedNode = n
        End If
    End Sub
    Private Sub mnuNuovaCartella_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNuovaCartella.Click
        Dim value As String = InputBox("Inserire il nome della cartella da creare:", "Attenzione")
        If value <> "" Then
            Dim full As String = value
            If trv.SelectedNode.Level > 0 Then
                full = trv.SelectedNode.FullPath.Substring(trv.Nodes("nRoot").Text.Length + 1) & "\" & value
            End If
            ' Nodes added below get text but no key, so ContainsKey misses them; lstCartelle
            ' catches those repeats instead.
            If lstCartelle.ContainsKey(full) OrElse trv.SelectedNode.Nodes.ContainsKey(value) Then
                MsgBox("Cartella già esistente", , "Attenzione")
            Else
                lstCartelle.Add(full, DBNull.Value)
                trv.SelectedNode.Nodes.Add(value)
                trv.ExpandAll()
            End If
        End If
    End Sub

    Private Sub TimerLoad_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerLoad.Tick
        TimerLoad.Enabled = False
        trv.SelectedNode = trv.Nodes("nRoot")
    End Sub

    Protected Overrides Function fnConfermaAllegato(ByVal fullname As String) As Boolean
        Return ndConfermaAllegato(fullname)
    End Function
    ''' <summary>
    ''' Files over 5,000,000 bytes are refused; over 1,000,000 need a Yes. A 2,500,000-byte file
    ''' gets the prompt, a missing file returns False.
    ''' </summary>
    Public Shared Function ndConfermaAllegato(ByVal fullname As String) As Boolean
        Dim fInfo As New IO.FileInfo(fullname)
        If Not fInfo.Exists Then
            MsgBox("File non esistente.", vbInformation, "Attenzione")
            Return False
        ElseIf fInfo.Length > 5000000 Then ' 5Megabyte
            MsgBox("Il file occupa più di 5MB! Impossibile allegare un documento di queste dimensioni.", vbInformation, "Attenzione")
            Return False
        ElseIf fInfo.Length > 1000000 Then '1MegaByte
            If MsgBox("Il file occupa più di 1MB! Allegare un documento di queste dimensioni può richiedere molto tempo. Proseguire?", vbQuestion + vbYesNo, "Attenzione") = vbYes Then
                Return True
            Else
                Return False
            End If
        End If
        Return True
    End Function

    Private Sub NdFiltroCartella_evFilterCustom(ByVal sender As nsControls.iCtlFilter, ByVal e As nsControls.clsFilterCustomEventArgs) Handles NdFiltroCartella.evFilterCustom
        ' While loading, e.filtro is left unset.
        If s.opInCorso.loading Then Exit Sub
        ' Root selection leaves the text empty, so the filter matches documents with an empty
        ' cartella.
        e.filtro = New ns.clsFilter(ns.ndEnum.enFilterType.filEqual, "cartella", NdFiltroCartella.Text)
    End Sub
    Private WithEvents btnSpostaIn As New ndToolStripButton(enButton.spostaIn)
    Private Sub btnSpostaIn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSpostaIn.Click
        Dim id As Long = dgv.getSelectedId
        ' A non-positive id is read as no row selected.
        If id <= 0 Then
            app.msgBox("Selezionare prima il documento da spostare", nsClient.enMsgType.Errore, nsClient.enMsgButton.OK)
            Exit Sub
        End If
        ' The dialog gets the tree to choose from and returns the chosen path in ris.
        Dim frm = New frmDocumentiSpostaIn(trv)
        If frm.ShowDialog = DialogResult.OK Then
            Dim cmd As New SqlClient.SqlCommand("Update documenti set cartella=@cartella where id=" & id)
            cmd.Parameters.Add("@cartella", SqlDbType.VarChar).Value = frm.ris
            nsClient.modAvvio.db.fnExeNonQuery(cmd)
            dgv.fnRefresh()
        End If
    End Sub
End Class
