Imports System.IO
Imports nsClient
Imports nsClient.modAvvio
Imports nsControls

''' <summary>
''' Every class in the "client" collection shares one clsClientFixture (server, UI thread, logged-in
''' client), and xUnit runs these tests one at a time.
''' </summary>
<Collection("client")>
Public Class ClientTests
    Private ReadOnly f As clsClientFixture

    Public Sub New(ByVal fixture As clsClientFixture)
        f = fixture
    End Sub

    ''' <summary>
    ''' The fixture registers clsAppProva as the clsApp, so the messages the client would show pile
    ''' up here. The list is shared by all tests, so a test clears it before counting.
    ''' </summary>
    Private Shared ReadOnly Property messaggi As List(Of String)
        Get
            Return CType(app, clsAppProva).messaggi
        End Get
    End Property

    Private Shared Function fnApriLista() As frmVProvaUM
        ' The list refreshes asynchronously. fnAttendi pumps messages until the grid exists and
        ' has a row, so unitaMisura must hold at least one row or this times out after 30 s.
        Dim lista As frmVProvaUM = app.frm.fnApriFormVista(Nothing, GetType(frmVProvaUM), Nothing, Nothing)
        clsClientFixture.fnAttendi(Function() lista.dgv IsNot Nothing AndAlso lista.dgv.ndDataSource.getNumRows > 0)
        Return lista
    End Function

    <Fact> Public Sub record_createdChangedAndDeleted_throughTheListAndItsEditScreen()
        f.fnUI(Sub()
                   Dim nome As String = "t" & Guid.NewGuid.ToString("N").Substring(0, 8)
                   Dim lista As frmVProvaUM = fnApriLista()
                   ' Single fails if no edit form opened or if another frmMProvaUM is still open,
                   ' so each test must close its edit forms.
                   lista.mnu.btnNuovo.PerformClick()
                   Dim frm As frmMProvaUM = Application.OpenForms.OfType(Of frmMProvaUM).Single

                   ' um is required: left empty, the save is refused on the client and the control shows why
                   messaggi.Clear()
                   Assert.False(frm.fnSalva().blnSalvato)
                   Assert.Equal(enTipoErrore.interno, frm.um.getErr.tipo)
                   ' One recorded message shows the refusal reached the user exactly once.
                   Assert.Single(messaggi)

                   ' a name already used: the server's rule refuses it and its error goes on the control
                   frm.um.setDataValue("pz")
                   ' Setting a value clears the internal error even before any save.
                   Assert.Equal(enTipoErrore.nessuno, frm.um.getErr.tipo)
                   Assert.False(frm.fnSalva().blnSalvato)
                   Assert.Equal(enTipoErrore.esterno, frm.um.getErr.tipo)

                   frm.um.setDataValue(nome)
                   Assert.True(frm.fnSalva().blnSalvato)
                   ' After a successful save, frm.s.id holds the record's id, which the direct
                   ' queries below bind through fnCmd's @id parameter.
                   Dim id As Long = frm.s.id
                   Assert.Equal(nome, CStr(db.fnExeScalar(clsClientFixture.fnCmd("select um from unitaMisura where id=@id", id))))
                   ' The list already holds the new id although the test never refreshed it.
                   Assert.True(lista.dgv.ndDataSource.getRowIndex(id) >= 0)

                   frm.um.setDataValue(nome & "x")
                   ' Indeterminate set on the box, or read from it and written back, stays so and leaves the field empty
                   frm.manodopera.value = CheckState.Indeterminate
                   frm.manodopera.value = frm.manodopera.value
                   Assert.Equal(CheckState.Indeterminate, frm.manodopera.value)
                   Assert.True(IsDBNull(frm.manodopera.ndDataValue))
                   frm.manodopera.setDataValue(True)
                   ' A change after the save marks the form modified again; the save on the next
                   ' line clears the flag.
                   Assert.True(frm.isModified)
                   Assert.True(frm.fnSalva().blnSalvato)
                   Assert.False(frm.isModified)
                   Assert.True(CBool(db.fnExeScalar(clsClientFixture.fnCmd("select manodopera from unitaMisura where id=@id", id))))
                   Assert.Equal(nome & "x", CStr(lista.dgv.getValue(lista.dgv.ndDataSource.getRowIndex(id), "um")))
                   frm.fnChiudiForm()

                   ' the record just saved is the selected row of the list
                   Assert.Equal(id, lista.dgv.getSelectedId)
                   ' The delete acts on the selected row checked above. It reaches the table
                   ' (count 0) and the grid drops the row (negative index).
                   lista.mnu.btnElimina.PerformClick()
                   Assert.Equal(0, CInt(db.fnExeScalar(clsClientFixture.fnCmd("select count(*) from unitaMisura where id=@id", id))))
                   Assert.True(lista.dgv.ndDataSource.getRowIndex(id) < 0)
                   lista.Close()
               End Sub)
    End Sub

    <Fact> Public Sub document_attachedToARecord_isReadBack()
        f.fnUI(Sub()
                   ' A fresh id keeps the temporary file name and the record unique from run to
                   ' run.
                   Dim idScheda As Long = RO.fnNewId
                   Dim file As String = Path.Combine(Path.GetTempPath, "prova_" & idScheda & ".txt")
                   System.IO.File.WriteAllText(file, "contenuto del documento " & idScheda)
                   Dim frm As New frmVDocumenti
                   frm.fnImposta(idScheda, "id_Schede", "allegato")
                   frm.Show()
                   ' The form's grid control is found by the name "dgvControl", and its p holds
                   ' the grid logic.
                   Dim dgv As clsGriglia = CType(frm.Controls("dgvControl"), ndGriglia).p
                   clsClientFixture.fnAttendi(Function() dgv.ndDataSource IsNot Nothing)
                   ' The extra field cartella is stored with the attachment and read back from the
                   ' grid below.
                   frm.fnAllega(file, New Dictionary(Of String, Object) From {{"cartella", "prove"}})
                   dgv.fnRefresh()
                   ' The record is new, so after the refresh its only document is the one just
                   ' attached.
                   clsClientFixture.fnAttendi(Function() dgv.ndDataSource.getNumRows = 1)
                   Assert.Equal("prove", CStr(dgv.getValue(0, "cartella")))
                   Dim doc = app.doc.fnRetrieveDoc(CLng(dgv.getValue(0, "id_doc")))
                   ' The document keeps the file name without its extension, and the extension
                   ' separately with its dot.
                   Assert.Equal("prova_" & idScheda, doc.name)
                   Assert.Equal(".txt", doc.extension)
                   Assert.Equal(System.IO.File.ReadAllBytes(file), doc.data)
                   frm.Close()
               End Sub)
    End Sub

    <Fact> Public Sub layout_savedAndLoadedAgain()
        f.fnUI(Sub()
                   Dim lista As frmVProvaUM = fnApriLista()
                   lista.dgvControl.Columns("um").Width = 177
                   lista.dgv.fnSaveSettings()
                   lista.Close()
                   ' The saved layout's key is the form's Name and the grid control's Name, stored
                   ' under user 1.
                   Assert.Equal(1, CInt(db.fnExeScalar("select count(*) from _Settings where id_users=1 and chiave='frmVProvaUM.dgvControl'")))

                   lista = fnApriLista()
                   ' Reopening the screen loads the saved layout, so the width set before saving
                   ' comes back.
                   Assert.Equal(177, lista.dgvControl.Columns("um").Width)
                   lista.Close()
               End Sub)
    End Sub
End Class
