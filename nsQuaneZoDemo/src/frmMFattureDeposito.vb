' An invoice edit form that builds its line items from a deposit record. A deposit is chosen with
' the browse icon or passed in as a parameter when association ends. fnCaricaDatiDeposito then
' sets the client, empties the grid, and refills it from deposit cost rows, rescue cost rows and
' an optional towing row, before recalculating totals. The grid's "prezzo" column is computed at
' display time, and totals are recomputed after cell edits and row deletions. The shared
' fnCreaFattura either opens a new invoice preset for a deposit or offers to open the one already
' linked to it.
Imports nsClient
Imports ns
Imports nsClient.frmModelloMod

Public Class frmMFattureDeposito

  Protected Overrides Sub fnInitialize()
    MyBase.fnInitialize()

    fatture_righe.fnAddColumn("descrizione__R", "Descrizione")
    fatture_righe.fnAddColumn("quantita__R", "Q.ta")
    fatture_righe.fnAddColumnCombo("um__R", l.um, False, "um", "UM", Nothing, "", False)
    fatture_righe.fnAddColumn("prezzoU__R", "Prezzo U.")
    ' "prezzo" has no stored field; its value is filled in by evCellFormatting.
    fatture_righe.fnAddColumnEmpty("prezzo", enTypeCategory.number, "Prezzo")
    fatture_righe.fnAddColumn("esente__R", "E")

    'Carica data sources dei cammpi associati

    id_Depositi.setList(l.depositi, True, "numero", Nothing, Nothing, False)
    tipoFattura.setList(ls.lineeFattDeposito, True, "value", Nothing, Nothing, "", False, False)

  End Sub

  Protected Overrides Sub fnAssocia()
    MyBase.fnAssocia()

  End Sub

  Protected Overrides Sub fnAssociaEnd()
    'Gestione chiamata caricando un form da visualizza deposito
    MyBase.fnAssociaEnd()

    ' lstPar can be Nothing when the form is opened without parameters, so the deposit is loaded
    ' only when the key is present.
    If Not IsNothing(s.lstPar) Then
      If s.lstPar.ContainsKey("id_Depositi") Then
        id_Depositi.setDataValue(s.lstPar.Item("id_Depositi"))
        fnCaricaDatiDeposito()
      End If
    End If

  End Sub

  Public Overrides Function fnSalva() As clsSalvaRis
    Dim ris As clsSalvaRis

    ris = MyBase.fnSalva()

    Return ris

  End Function

  Protected Overrides Sub onIdClientiDataValueChanged()

    MyBase.onIdClientiDataValueChanged()

  End Sub

  Private Sub fatture_righe_evCellValuePushed(ByVal e As nsControls.clsCellValuePushedEventArgs) Handles fatture_righe.evCellValuePushed
    fnCalcolaTotali()

  End Sub

  Private Sub fatture_righe_evCellFormatting(ByVal e As nsControls.clsCellFormattingEventArgs) Handles fatture_righe.evCellFormatting

    ' A new placeholder row has no stored id to look up, so it is left unformatted.
    If e.isNewRow Then Return

    If e.colName.Equals("prezzo", StringComparison.OrdinalIgnoreCase) Then
      Dim id As Long
      Dim dr As DataRow

      id = fatture_righe.getValue(e.rowIndex, "id")
      dr = s.dati.lstTabelleMolti("fatture_righe").fnFindDataRow("id", id, False)
      ' Reads the backing DataRow rather than the grid cell, e.g. quantity 2.5 and unit price
      ' 10.00 display 25.00. Nulls count as 0.
      e.value = Math.Round(nvl(dr("quantita__R"), 0) * nvl(dr("prezzoU__R"), 0), 2)
    End If
  End Sub

  Private Sub fatture_righe_evDeletedRow(ByVal e As nsControls.clsDeletedRowEventArgs) Handles fatture_righe.evDeletedRow
    fnCalcolaTotali()

  End Sub

  Private Sub id_Depositi_evIcoSfogliaClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles id_Depositi.evIcoSfogliaClick
    Dim id As Long
    Dim f As clsFilter

    ' Only deposits with fatturato = 0 are offered; a returned id of 0 or less means nothing was
    ' chosen.
    f = New clsFilter(enFilterType.Equal, "fatturato", 0)
    id = app.frm.fnApriFormVista_Ricerca(GetType(frmVDepositi), f, Me)
    If id > 0 Then
      id_Depositi.setDataValue(id)
      fnCaricaDatiDeposito()
    End If

  End Sub

  Private Sub fnCaricaDatiDeposito()
    Dim dr, rD, rC, rS As DataRow
    Dim dt As DataTable
    Dim idD As Long

    idD = id_Depositi.ndDataValue

    dr = db.fnExeDR("Select D.* from depositi D where D.id=" & idD)
    If Not IsNothing(dr) Then
      Me.id_Clienti.setDataValue(dr("id_Clienti__Prop"))

      ' Clears the current cell before deleting rows so the grid is not left on a removed row.
      fatture_righe.CurrentCell = Nothing
      fatture_righe.ndDati.deleteAllRows()

      dt = db.fnExeDT("Select * from depositi_costiDeposito where id_Padre=" & idD & " order by nRiga")
      For Each rD In dt.Rows
        rC = fatture_righe.ndDati.newRow(s.datiInfo.lstDefault)
        rC("descrizione__R") = rD("periodo__C")
        rC("um__R") = "giorni"
        ' Quantities and prices are stored as formatted text: "#,0.##" drops trailing zeros, so 3
        ' days becomes "3" and 2.5 becomes "2.5" in the current culture.
        rC("quantita__R") = CDec(rD("giorni__C")).ToString("#,0.##")
        rC("prezzoU__R") = CDec(rD("prezzoU__C")).ToString("#,0.00")
        rC("esente__R") = rD("esente__C")
      Next

      dt = db.fnExeDT("Select CS.*,VS.nome as voceSoccorso from depositi_costiSoccorso CS left join costiVociSoccorso VS on VS.id=CS.id_costiVociSoccorso__CS where CS.id_Padre=" & idD & " order by CS.nRiga")
      For Each rD In dt.Rows
        rC = fatture_righe.ndDati.newRow(s.datiInfo.lstDefault)
        ' Inner and outer Trim ensure that a missing item name or description leaves no stray
        ' space.
        rC("descrizione__R") = Trim(Trim(nvl(rD("voceSoccorso"), "")) & " " & Trim(nvl(rD!descrizione__CS, "")))
        rC("um__R") = "unità"
        rC("quantita__R") = 1
        rC("prezzoU__R") = CDec(rD("importo__CS")).ToString("#,0.00")
        rC("esente__R") = rD!esente__CS

      Next

      ' A towing row is added only for a positive distance, and it is never marked exempt.
      If dr!kmSoccorso > 0 Then
        rC = fatture_righe.ndDati.newRow(s.datiInfo.lstDefault)
        rC("descrizione__R") = "Costo traino"
        rC("um__R") = "km"
        rC("quantita__R") = dr("kmSoccorso")
        rC("prezzoU__R") = CDec(dr("EuroPerKm")).ToString("#,0.00")
        rC("esente__R") = 0
      End If

      ' Refreshes the grid after rows were added directly to its data.
      fatture_righe.fnResync()
      fnCalcolaTotali()
    End If

  End Sub

  Public Shared Sub fnCreaFattura(ByVal idDepositi As Long)
    Dim id As Long
    Dim lst As Dictionary(Of String, Object)

    If idDepositi > 0 Then
      ' nvl turns "no linked invoice" into -1, which leads to the create branch.
      id = nvl(db.fnExeScalar("Select id from fatture where id_depositi=" & idDepositi), -1)
      If id <= 0 Then

        ' DefaultButton2 makes No the default answer.
        If MsgBox("Si vuole creare la fattura?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo Or MsgBoxStyle.DefaultButton2, "Attenzione") = vbYes Then

          lst = ndToDictionary("id_depositi", idDepositi)
          lst.Add("tipoFattura", 7)

          app.frm.fnApriFormMod_Nuovo("fatture", GetType(frmMFattureDeposito), lst, Nothing, frmAvvio, True, Nothing)
        End If
      Else
        If MsgBox("Esiste già una fattura legata a questo deposito / soccorso. Aprirla?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Attenzione") = vbYes Then
          app.frm.fnApriFormMod_Modifica("fatture", id, GetType(frmMFattureDeposito), False, Nothing, Nothing, frmAvvio, True, Nothing)
        End If
      End If

    End If
  End Sub

  Private Sub tipoFattura_evDataValueChanged(sender As Object, e As EventArgs) Handles tipoFattura.evDataValueChanged
    If Not IsDBNull(tipoFattura.ndDataValue) AndAlso tipoFattura.getErr.tipo <> nsControls.enTipoErrore.Bloccante Then
      ' Maps the type number to a letter offset from "A", e.g. 1 gives "/ A" and 7 gives "/ G";
      ' negative values use their absolute value.
      lblTipoFattura.Text = "/ " & Chr(AscW("A") + Math.Abs(s.dati.record("tipoFattura")) - 1)
    End If

  End Sub
End Class
