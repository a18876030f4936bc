' Configures the invoice-lines grid, flags the bound record as generica, and recomputes totals
' whenever a line cell is pushed or a line is deleted. The Prezzo column has no stored field and
' is filled at display time from the line's quantity and unit price. Picking an invoice type
' updates a suffix label next to it.
Imports ns
Imports ns.nsDB
Imports nsControls
Imports nsClient

Public Class frmMFattureGeneriche_Modello


    Protected Overrides Sub fnInitialize()
        MyBase.fnInitialize()
        fatture_righe.fnAddColumn("descrizione__R", "Descrizione")
        fatture_righe.fnAddColumn("quantita__R", "Q.ta")
        fatture_righe.fnAddColumnCombo("um__R", l.um, False, "um", "UM", Nothing, "", False)
        fatture_righe.fnAddColumn("prezzoU__R", "Prezzo U.")
        ' Prezzo is unbound; its shown value comes from the cell-formatting handler below.
        fatture_righe.fnAddColumnEmpty("prezzo", enTypeCategory.decimal, "Prezzo")
        fatture_righe.fnAddColumn("esente__R", "E")
    End Sub

    Protected Overrides Sub fnAssocia()
        MyBase.fnAssocia()

        ' Set on every association, so any record handled here is saved as generica.
        dati.record("generica") = True
    End Sub

    Protected Overrides Sub fnAssociaEnd()
        MyBase.fnAssociaEnd()

    End Sub

    Public Overloads Overrides Function fnSalva() As frmModelloMod.clsSalvaRis
        Dim ris = MyBase.fnSalva()

        Return ris
    End Function

    Protected Overloads Overrides Sub onIdClientiDataValueChanged()
        MyBase.onIdClientiDataValueChanged()

    End Sub

    Private Sub fatture_righe_evCellValuePushed(e As clsCellValuePushedEventArgs) Handles fatture_righe.evCellValuePushed
        fnCalcolaTotali(False, True)
    End Sub

    Private Sub fatture_righe_evCellFormatting(e As clsCellFormattingEventArgs) Handles fatture_righe.evCellFormatting

        ' The new-row placeholder is skipped; only existing rows are looked up by id.
        If e.isNewRow = False Then
            If e.colName.Equals("prezzo", StringComparison.OrdinalIgnoreCase) Then
                Dim idFatturaRiga As Long = fatture_righe.getValue(e.rowIndex, "id")
                Dim drFatturaRiga = dati.lstTabelleMolti("fatture_righe").fnFindDataRow("id", idFatturaRiga, False)
                ' Null quantity or unit price counts as 0, so a line missing either shows 0. For
                ' example, quantity 2 at unit price 4.333 gives 8.666, shown as 8.67.
                e.value = Math.Round(
                    nvl(drFatturaRiga("quantita__R"), 0) * nvl(drFatturaRiga("prezzoU__R"), 0),
                    2)
            End If
        End If
    End Sub

    Private Sub fatture_righe_evDeletedRow(e As nsControls.clsDeletedRowEventArgs) Handles fatture_righe.evDeletedRow

        fnCalcolaTotali(False, True)
    End Sub

    Private Sub tipoFattura_evDataValueChanged(sender As Object, e As System.EventArgs) Handles tipoFattura.evDataValueChanged
        ' The label changes only when a type is selected and the control reports no empty error;
        ' otherwise it keeps its previous text.
        If Not IsDBNull(tipoFattura.ndDataValue) AndAlso Not tipoFattura.getErr.tipo = enTipoErrore.Vuoto Then
            ' The series number becomes a letter from A, using its absolute value: 1 or -1 gives
            ' "/ A", 2 gives "/ B".
            lblTipoFattura.Text = "/ " & Chr(65 + Math.Abs(dati.record("tipoFattura")) - 1)
        End If

    End Sub
End Class
