' Shows and edits the list of documents attached to a record, letting the user add files from a
' dialog or by dragging files or Outlook mail items onto the form, open them, and remove them. The
' constructor binds the grid to the data set held by _man._s and, when a parent grid is given,
' filters it to that grid's current row id. Every row added later carries the same id. Each added
' document is first published through the shared clsDocGest, whose returned id goes into the row's
' id_Doc column, and the grid is resynced afterwards. Displayed name, date and size come from
' _man.getDocInfo rather than from the row itself.
Imports System
Imports System.IO
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic
Imports ns.nsDB
Imports ns

Public Class frmDocManagerMolti

    Private _man As ndDocManagerMolti
    ''' <summary>
    ''' Id of the parent grid's current row; it stays 0 when no parent grid is passed.
    ''' </summary>
    Private idFiltro As Long
    ''' <summary>
    ''' An empty name means no parent link, so the add paths skip writing the link column.
    ''' </summary>
    Private idFiltroColName As String = ""
    Public Sub New(ByVal man As ndDocManagerMolti, ByVal [readOnly] As Boolean)
        Me.New(man, Nothing, [readOnly])
    End Sub
    ''' <summary>
    ''' Setup order matters: columns are declared empty, then data is bound with ndAggAutomatico
    ''' off, and only then is the filter applied.
    ''' </summary>
    Public Sub New(ByVal man As ndDocManagerMolti, ByVal dgv As ndGrigliaMolti, ByVal [readOnly] As Boolean)
        MyBase.New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        _man = man
        If Not IsNothing(dgv) Then
            idFiltro = dgv.getValue(dgv.CurrentRow.Index, "id")
            ' The link column is named from the parent table, e.g. parent table "Pratiche" gives
            ' "id_Pratiche".
            idFiltroColName = "id_" + dgv.ndNomeTabella
        End If


        ' imposta griglia per ricezione eventi
        dgvDoc.AllowUserToAddRows = False
        dgvDoc.Name = _man.ndNomeTabella
        dgvDoc.ndNomeTabella = _man.ndNomeTabella

        dgvDoc.fnInitialize(_man._s.ds.dati, New clsDatiInfo)

        ' These columns hold no data of their own; dgvDoc_evCellFormatting fills their displayed
        ' values from the document info.
        dgvDoc.fnAddColumnEmpty("nome", enTypeCategory.TEXT, "Nome documento")
        dgvDoc.fnAddColumnEmpty("dateCreate", enTypeCategory.DATESDISTANCE, "Allegato il")
        dgvDoc.fnAddColumnEmpty("size", enTypeCategory.NUMERIC, "Dimensione")

        'quando attivo inserisce ulteriori colonne che dovrebbero contenere il testo di valori (ID) letti.
        dgvDoc.ndAggAutomatico = False
        dgvDoc.fnAssocia(_man._s.ds.dati, New clsDatiInfo)
        dgvDoc.setValoriIniziali(_man._s.ds.initialValue)
        dgvDoc.fnAggiornaAspetto(enAggiornaAspetto.altro)
        dgvDoc.ndAggAutomatico = True

        dgvDoc.ndVisualizzaMessaggio = New delVisualizzaMessaggio(AddressOf visualizzaMessaggio)

        ' The filter is applied after binding, so only documents linked to the parent row are
        ' shown.
        If Not IsNothing(dgv) Then dgvDoc.setFilter(idFiltroColName, idFiltro)

        dgvDoc.setErrEsterni(_man._s.lstErr, True)

        ' Read-only also blocks drag and drop, because the drop handler checks bttNuovo.Enabled.
        If [readOnly] Then
            bttNuovo.Enabled = False
            bttElimina.Enabled = False
        End If
    End Sub

    Private ReadOnly Property docGest() As clsDocGest
        Get
            Return _man._s.docGest
        End Get
    End Property

    ''' <summary>
    ''' Handed to the grid as a delegate so grid messages appear in the form's label.
    ''' </summary>
    Private Sub visualizzaMessaggio(ByVal testo As String)
        lblMessaggio.Text = testo
    End Sub

#Region "ENABLE/DISABLE CONTROL"

#End Region

#Region "BUTTONS"
    ''' <summary>
    ''' Reads the chosen file into memory, publishes it under its name without the folder, then adds
    ''' a linked row holding the returned document id.
    ''' </summary>
    Private Sub bttNuovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttNuovo.Click
        Dim f As Byte()
        If ofd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            f = ndReadFile(ofd.FileName)
            Dim idDoc As Long = docGest.fnPublishDoc(ofd.SafeFileName, False, f)
            Dim d As ns.nsDB.clsDati = dgvDoc.ndDati
            Dim r As DataRow = d.newRow(Nothing)
            r.Item("id_Doc") = idDoc
            If idFiltroColName <> "" Then r.Item(idFiltroColName) = idFiltro
            ' Without the resync the new row would not appear in the grid.
            dgvDoc.fnResync()

        End If

    End Sub

    ''' <summary>
    ''' Fetches the document by the current row's id_Doc and opens it with this form as owner.
    ''' </summary>
    Private Sub bttApri_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttApri.Click
        If Not IsNothing(dgvDoc.CurrentRow) Then
            Dim id As Long = dgvDoc.getValue(dgvDoc.CurrentRow.Index, "id_Doc")
            Dim rDoc As clsDocGest.clsRetrieveDocRis = docGest.fnRetrieveDoc(id)
            rDoc.fnOpen(Me, docGest)
        End If
    End Sub

    Private Sub dgvDoc_CellMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvDoc.CellMouseDoubleClick
        ' A RowIndex of -1 is the header row, so double-clicks there are ignored.
        If e.RowIndex > -1 Then bttApri_Click(Me, New EventArgs)
    End Sub

    Private Sub dgvDoc_evCellFormatting(ByVal e As nsControls.clsCellFormattingEventArgs) Handles dgvDoc.evCellFormatting
        ' The document info is looked up again for every formatted cell, keyed by the row's
        ' id_Doc.
        Dim r As DataRow = _man.getDocInfo(dgvDoc.getValue(e.rowIndex, "id_Doc"))
        If e.colName.Equals("nome", StringComparison.OrdinalIgnoreCase) Then
            e.value = r("name") & r("extension")
        ElseIf e.colName.Equals("dateCreate", StringComparison.OrdinalIgnoreCase) Then
            ' Shows the day without a leading zero, a two-digit month, and a dot between hours and
            ' minutes.
            e.value = DirectCast(r("dateCreate"), Date).ToString("d/MM/yyyy H.mm")
        ElseIf e.colName.Equals("size", StringComparison.OrdinalIgnoreCase) Then
            ' Size is in bytes; 3072 becomes 3 and prints as "3 KB", and 1536000 prints as 1,500
            ' KB with the culture's group separator.
            e.value = (CType(r("size"), Decimal) / 1024D).ToString("#,0 KB")
        End If
    End Sub
#End Region

    Private Sub bttElimina_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttElimina.Click
        If Not IsNothing(dgvDoc.CurrentRow) Then
            ' Rows are located for deletion by their own "id", not by id_Doc.
            Dim id As Long = dgvDoc.getValue(dgvDoc.CurrentRow.Index, "id")
            ' When the last row is current, the current cell is cleared first, so the grid does
            ' not keep a current cell on the row being removed.
            If dgvDoc.CurrentRow.Index = dgvDoc.Rows.Count - 1 Then
                dgvDoc.CurrentCell = Nothing
            End If
            dgvDoc.ndDati.deleteRow(dgvDoc.ndDati.getRowIndex(id))
            dgvDoc.fnResync()
        End If
    End Sub

    Private Sub frmDocManagerMolti_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Only internal errors block closing; other error types let the form close.
        If dgvDoc.getErr.tipo = enTipoErrore.interno Then
            MsgBox("Ci sono errori gravi nei dati inseriti; correggere i valori evidenziati in rosso.", MsgBoxStyle.Critical, "Errore")
            e.Cancel = True
        End If
    End Sub
    Private Sub bttEsci_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttEsci.Click
        Me.Close()
    End Sub

    Private Sub frmMCronostoria_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles MyBase.DragOver
        ' Copy is offered only while the form can take focus, e.g. not while a modal dialog is
        ' open over it.
        If Me.CanFocus() Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub frmDocManagerMolti_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        If Not bttNuovo.Enabled Then Exit Sub
        fnDragDrop(Me, e, idFiltroColName, idFiltro, docGest, dgvDoc.ndDati)
        dgvDoc.fnResync()
    End Sub

    ''' <summary>
    ''' Shared so other forms can reuse it with their own link column, document manager and data. It
    ''' adds rows without resyncing, so the caller must refresh its grid, as
    ''' frmDocManagerMolti_DragDrop does.
    ''' </summary>
    Public Shared Sub fnDragDrop(ByVal frm As Form, ByVal e As System.Windows.Forms.DragEventArgs, ByVal idFiltroColName As String, ByVal idFiltro As Long, ByVal doc As clsDocGest, ByVal dati As ns.nsDB.clsDati)
        If frm.CanFocus() Then
            e.Effect = DragDropEffects.Copy
            ' Mail selections are checked before file names. For them the drag payload is not
            ' read; the items currently selected in Outlook are attached instead.
            If e.Data.GetDataPresent("RenPrivateMessages", False) Then
                Dim n As Integer = allegaEmail(idFiltroColName, idFiltro, doc, dati)
                If n = 1 Then
                    MsgBox("Aggiunta " & n & " e-mail", MsgBoxStyle.Information, "Attenzione")
                Else
                    MsgBox("Aggiunte " & n & " e-mail", MsgBoxStyle.Information, "Attenzione")
                End If
            ElseIf e.Data.GetDataPresent("FileNameW", False) Then
                ' Only the first dropped file is attached; any further paths are ignored.
                Dim fn As String = e.Data.GetData("FileNameW")(0)
                If IO.File.Exists(fn) Then
                    allegaFile(IO.Path.GetFileName(fn), fn, idFiltroColName, idFiltro, doc, dati)
                    MsgBox("Aggiunto il file " + IO.Path.GetFileName(fn), MsgBoxStyle.Information, "Attenzione")
                End If

            End If
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub
    ''' <summary>
    ''' Walks the active Outlook selection (1-based) and counts only mail items; other selected
    ''' items are skipped and not counted.
    ''' </summary>
    Private Shared Function allegaEmail(ByVal idFiltroColName As String, ByVal idFiltro As Long, ByVal doc As clsDocGest, ByVal dati As ns.nsDB.clsDati) As Integer
        Dim n As Integer = 0
        Dim outlookApp As New Microsoft.Office.Interop.Outlook.Application()
        Dim numbSelectedItems As Integer = outlookApp.ActiveExplorer.Selection.Count
        For i As Integer = 1 To numbSelectedItems
            Dim currentMail As Object = outlookApp.ActiveExplorer.Selection.Item(i)
            If TypeOf currentMail Is Microsoft.Office.Interop.Outlook.MailItem Then
                Dim mail As Microsoft.Office.Interop.Outlook.MailItem
                mail = DirectCast(currentMail, Microsoft.Office.Interop.Outlook.MailItem)
                ' Colons and invalid file-name characters are removed, so the subject can be used
                ' as a file name.
                Dim name As String = mail.Subject.Replace(":", "")
                For Each c As Char In IO.Path.GetInvalidFileNameChars()
                    name = name.Replace(c.ToString(), "")
                Next
                Dim path As String = IO.Path.GetTempPath()
                ' The timestamp keeps temporary names distinct when several mails share a subject,
                ' while the stored name is the subject plus ".msg".
                Dim fileName As String = IO.Path.Combine(path, name + "_" + Now.ToString("dd_MM_yy_HH_mm_ss") + ".msg")
                mail.SaveAs(fileName, Microsoft.Office.Interop.Outlook.OlSaveAsType.olMSG)

                allegaFile(name + ".msg", fileName, idFiltroColName, idFiltro, doc, dati)
                ' The temporary copy is deleted once published.
                IO.File.Delete(fileName)
                n += 1
            End If
        Next
        Return n
    End Function
    ''' <summary>
    ''' Publishes from a file path rather than bytes, then adds a linked row without resyncing any
    ''' grid.
    ''' </summary>
    Private Shared Sub allegaFile(ByVal name As String, ByVal fullName As String, ByVal idFiltroColName As String, ByVal idFiltro As Long, ByVal doc As clsDocGest, ByVal dati As ns.nsDB.clsDati)
        Dim idDoc As Long = doc.fnPublishDoc(name, False, fullName)
        Dim r As DataRow = dati.newRow(Nothing)
        r.Item("id_Doc") = idDoc
        If idFiltroColName <> "" Then r.Item(idFiltroColName) = idFiltro
    End Sub

    Private Sub frmDocManagerMolti_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragOver
        If Me.CanFocus() Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub
End Class
