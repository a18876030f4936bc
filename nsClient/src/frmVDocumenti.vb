Imports System.Data.SqlClient
Imports nsControls

''' <summary>
''' The documents of a record: the rows of documenti whose column nameColRiferimento holds the
''' record's id, with their files in _doc (kept by the server). Attach, open, download, delete.
''' </summary>
Public Class frmVDocumenti

    ''' <summary>
    ''' Set by fnImposta before the form is shown. fnInitialize reads them when the form loads, so
    ''' they must be in place by then.
    ''' </summary>
    Private _idRiferimento As Long
    Private _nameColRiferimento As String
    Private _tipoDocumento As String

    ''' <summary>
    ''' frmModelloVista.fnApriFormVista_Documenti calls this before fnMostra. There
    ''' nameColRiferimento is "id_" plus the caller's table, so a list over veicoli filters
    ''' documenti.id_veicoli.
    ''' </summary>
    Public Sub fnImposta(ByVal idRiferimento As Long, ByVal nameColRiferimento As String, ByVal tipoDocumento As String)
        _idRiferimento = idRiferimento
        _nameColRiferimento = nameColRiferimento
        _tipoDocumento = tipoDocumento
    End Sub

    ''' <summary>The documents' query; its parameter @idRiferimento is the record's id.</summary>
    Protected Overridable Function fnQuery(ByVal idRiferimento As Long, ByVal nameColRiferimento As String) As String
        ' The left join keeps documenti rows whose id_doc has no _doc row, with the _D columns
        ' null. The cancel=0 condition is what hides the rows fnMnuEliminaClick marks.
        Return "select D.id, D.id_doc, D.tipo, D.cartella, _D.name, _D.extension, _D.dateCreate, _D.size" &
               " from documenti D left join _doc _D on _D.id=D.id_doc" &
               " where D.cancel=0 and D." & nameColRiferimento & "=@idRiferimento"
    End Function

    ''' <summary>
    ''' Follows the base contract: dgv and its data source must exist before fnInitializeControls,
    ''' which hooks the toolbar and lets the filter panel set its filter on that data source.
    ''' </summary>
    Protected Overrides Sub fnInitialize()
        dgv = ui.BuildUp(dgvControl).p
        ' The dictionary binds @idRiferimento to the id given to fnImposta.
        dgv.ndDataSource = New clsDataSourceSQL(db, fnQuery(_idRiferimento, _nameColRiferimento), -1, New Dictionary(Of String, Object) From {{"@idRiferimento", _idRiferimento}})
        ndNomeTabella = "documenti"
        fnInitializeControls(dgv, pnl, mnu)
        dgv.fnInitialize(True)
        dgv.setOrderBy(False, "name")
        ' This explicit refresh is what loads the rows. While loading is true, the panel's filter
        ' changes do not refresh, and they come after setOrderBy so the first load is sorted by
        ' name.
        dgv.fnRefresh()
    End Sub

    Protected Overrides Sub fnMnuNuovoClick()
        ' New means attach here. The empty dictionary has no cartella key, so the new rows get an
        ' empty folder.
        fnMnuAllegaClick(New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase))
    End Sub

    ''' <summary>lstParDocumenti("cartella"), when present, is the folder of the new documents.</summary>
    Protected Overridable Sub fnMnuAllegaClick(ByVal lstParDocumenti As Dictionary(Of String, Object))
        ' Several files can be picked. Each one that fnConfermaAllegato accepts is published and
        ' linked on its own.
        Using ofd As New OpenFileDialog With {.Multiselect = True}
            If ofd.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            For Each f As String In ofd.FileNames
                If fnConfermaAllegato(f) Then fnAllega(f, lstParDocumenti)
            Next
        End Using
        ' Reached only after OK, and the grid refreshes once for all the attached files.
        dgv.fnRefresh()
    End Sub

    Protected Overridable Function fnConfermaAllegato(ByVal fullname As String) As Boolean
        ' Override point for asking the user. By default it only drops paths that no longer exist.
        Return IO.File.Exists(fullname)
    End Function

    ''' <summary>Publishes the file to the server and links it to the record; gives the documenti id.</summary>
    Public Function fnAllega(ByVal fullName As String, ByVal lstParDocumenti As Dictionary(Of String, Object)) As Long
        ' Only the file name, without its folder, goes to the server. The _doc id returned is
        ' stored in id_doc.
        Dim idDoc As Long = app.doc.fnPublishDoc(IO.Path.GetFileName(fullName), True, fullName)
        Dim id As Long = RO.fnNewId
        ' The new row starts with cancel=0, so fnQuery lists it after the refresh.
        Dim cmd As New SqlCommand("insert into documenti (id, id_doc, tipo, cancel, cartella, " & _nameColRiferimento & ") values (@id, @id_doc, @tipo, 0, @cartella, @idRiferimento)")
        cmd.Parameters.AddWithValue("@id", id)
        cmd.Parameters.AddWithValue("@id_doc", idDoc)
        cmd.Parameters.AddWithValue("@tipo", _tipoDocumento)
        ' Without a dictionary or a cartella key the folder is the empty string.
        cmd.Parameters.AddWithValue("@cartella", If(lstParDocumenti IsNot Nothing AndAlso lstParDocumenti.ContainsKey("cartella"), CStr(lstParDocumenti("cartella")), ""))
        cmd.Parameters.AddWithValue("@idRiferimento", _idRiferimento)
        db.fnExeNonQuery(cmd)
        Return id
    End Function

    ''' <summary>Opens the document read-only.</summary>
    Protected Overrides Sub fnApriFormMod_Modifica(ByVal id As Long, ByVal rowIndex As Integer)
        ' The file is found through the row's id_doc, the _doc id, not through the documenti id
        ' passed in.
        Dim idDoc As Long = dgv.getValue(rowIndex, "id_doc")
        app.doc.fnRetrieveDoc(idDoc).fnOpen(Me, app.doc, idDoc, True)
    End Sub

    Private Sub btnScarica_Click(sender As Object, e As EventArgs) Handles btnScarica.Click
        Dim rowIndex As Integer = dgv.getSelectedRowIndex
        ' A negative index means no row is selected.
        If rowIndex < 0 Then
            app.msgBox("Selezionare un documento.")
            Exit Sub
        End If
        Dim doc = app.doc.fnRetrieveDoc(dgv.getValue(rowIndex, "id_doc"))
        ' The suggested file name joins name and extension as kept in _doc.
        Using sfd As New SaveFileDialog With {.FileName = doc.name & doc.extension}
            If sfd.ShowDialog(Me) = DialogResult.OK Then doc.fnSave(sfd.FileName, app.doc)
        End Using
    End Sub

    ''' <summary>The row is marked cancel=1; the file stays in _doc.</summary>
    Protected Overrides Sub fnMnuEliminaClick()
        Dim id As Long = dgv.getSelectedId
        If id <= 0 Then
            app.msgBox("Selezionare un documento.")
            Exit Sub
        End If
        ' A soft delete: the row stays, and the file stays in _doc.
        Dim cmd As New SqlCommand("update documenti set cancel=1 where id=@id")
        cmd.Parameters.AddWithValue("@id", id)
        db.fnExeNonQuery(cmd)
        ' Tells the data source the row is gone, as the base delete does after the server
        ' confirms.
        dgv.ndDataSource.fnDataSync(enDataSyncType.deleted, id)
    End Sub
End Class
