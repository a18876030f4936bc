''' <summary>
''' The small button beside an id box (id_Veicoli, id_Clienti__Proprietario...): it opens the edit
''' form of that box's table (frmM + the name between "id_" and "__") on the record in the box, or
''' on a new record when the box is empty; the saved record comes back into the box.
''' </summary>
Public Class ndModNew
    Inherits PictureBox
    Implements iDataSync

    ''' <summary>Raised before a new record is opened, so that the form can add its defaults.</summary>
    Public Event evNewClick(lstPar As Dictionary(Of String, Object))

    Public Property ndTextBox As nsControls.ndTextBox

    Public Sub New()
        Image = My.Resources.nuovo
        SizeMode = PictureBoxSizeMode.Zoom
        Cursor = Cursors.Hand
    End Sub

    Private ReadOnly Property ndNomeTabella As String
        Get
            Dim n As String = ndTextBox.Name.Substring("id_".Length)
            If n.Contains("__") Then n = n.Substring(0, n.IndexOf("__"))
            Return n
        End Get
    End Property

    Protected Overrides Sub OnClick(e As EventArgs)
        MyBase.OnClick(e)
        If ndTextBox Is Nothing Then Exit Sub
        Dim tipo As Type = GetType(ndModNew).Assembly.GetType("nsQuaneZoDemo.frmM" & ndNomeTabella, True, True)
        Dim id As Long = nvl(ndTextBox.ndDataValue, 0)
        If id > 0 Then
            app.frm.fnApriFormMod_Modifica(ndNomeTabella, id, tipo, False, Nothing, Me, FindForm(), True, Nothing)
        Else
            Dim lstPar As New Dictionary(Of String, Object)(New ns.ndGen.clsCaseInsensitiveEqualityComparer)
            ' What was typed and not found in the list becomes the new record's value (frmMVeicoli: the plate).
            If ndTextBox.Text <> "" Then lstPar.Add("nuovoValore", ndTextBox.Text)
            RaiseEvent evNewClick(lstPar)
            app.frm.fnApriFormMod_Nuovo(ndNomeTabella, tipo, lstPar, Me, FindForm(), True, Nothing)
        End If
    End Sub

    ''' <summary>The saved record goes into the box (set again, so that its details are read again); a deleted one empties it.</summary>
    Public Sub fnDataSync(type As enDataSyncType, id As Long) Implements iDataSync.fnDataSync
        ndTextBox.setDataValue(DBNull.Value)
        If type <> enDataSyncType.deleted Then ndTextBox.setDataValue(id)
    End Sub

    Public Sub fnDataSync(type As enDataSyncType, lstId As List(Of Long)) Implements iDataSync.fnDataSync
        For Each id As Long In lstId
            fnDataSync(type, id)
        Next
    End Sub
End Class
