''' <summary>
''' Edit form whose marca and categoria fields are filled from shared lists when the form
''' initializes. Each field's browse icon opens a frmVList search view on its list and copies back
''' the chosen row's value. Data sync empties l.veicoliNoleggio before running the base sync.
''' </summary>
Public Class frmMVeicoliNoleggio
#Region "inizio codice modificato da designer vb.net"
#End Region
  Protected Overrides Sub fnInitialize()
    MyBase.fnInitialize()
    marca.setList(ls.marche, False)
    categoria.setList(ls.categorieVeicoliNoleggio, False)
  End Sub
  Protected Overrides Sub fnAssocia()
    MyBase.fnAssocia()
  End Sub
  Protected Overrides Sub fnAssociaEnd()
    MyBase.fnAssociaEnd()
  End Sub
  Public Overrides Function fnSalva() As clsSalvaRis
    Dim vRis As clsSalvaRis
    vRis = MyBase.fnSalva
    Return vRis
  End Function
  Public Overrides Sub fnDataSync()
    ' Runs before the base sync, so the sync starts from an emptied veicoliNoleggio list.
    l.veicoliNoleggio.fnClear()
    MyBase.fnDataSync()
  End Sub
#Region "GESTIONE CLICK SFOGLIA DA FORM"
  Private Sub marca_evIcoSfogliaClick(sender As Object, e As System.EventArgs) Handles marca.evIcoSfogliaClick
    Dim res As Long = app.frm.fnApriFormVista_Ricerca(GetType(frmVList), "marche", Me)
    ' A value is set only when the search returns a positive id, and the field gets that _list
    ' row's value, not the id.
    If res > 0 Then marca.setDataValue(db.fnExeScalar("select value from _list where id=" & res))
  End Sub
  Private Sub categoria_evIcoSfogliaClick(sender As Object, e As System.EventArgs) Handles categoria.evIcoSfogliaClick
    Dim res As Long = app.frm.fnApriFormVista_Ricerca(GetType(frmVList), "categorieVeicoliNoleggio", Me)
    ' Same lookup as for marca, on the categorieVeicoliNoleggio list.
    If res > 0 Then categoria.setDataValue(db.fnExeScalar("select value from _list where id=" & res))
  End Sub
#End Region
End Class
