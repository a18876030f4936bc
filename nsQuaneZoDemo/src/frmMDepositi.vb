Imports nsControls
Imports ns
Imports ns.ndEnum

''' <summary>
''' Edits a depositi record with two cost grids, storage periods and recovery costs, and copies
''' owner and vehicle data from their records into editable fields.
''' </summary>
Public Class frmMDepositi
    Inherits frmModelloMod

    Protected Overrides Sub fnInitialize()
        MyBase.fnInitialize()

        ' Storage cost rows: the period is chosen from the fixed list periodiCostiDeposito, while
        ' days, unit price and the exemption flag E are typed.
        depositi_costiDeposito.fnAddColumnCombo("periodo__C", ls.periodiCostiDeposito, False, "value", "Periodo")
        depositi_costiDeposito.fnAddColumn("giorni__C", "Giorni")
        depositi_costiDeposito.fnAddColumn("prezzoU__C", "Prezzo U.")
        depositi_costiDeposito.fnAddColumn("esente__C", "E")

        ' Recovery cost rows: the item is stored as its id, while the description is stored as the
        ' detail's nome, which is why the amount lookup below matches by name within the row's
        ' item.
        depositi_costiSoccorso.fnAddColumnCombo("id_costiVociSoccorso__CS", l.costiVociSoccorso, True, "nome", "Voce di soccorso")
        depositi_costiSoccorso.fnAddColumnCombo("descrizione__CS", l.costiDettaglioVociSoccorso, False, "nome", "Descrizione")
        depositi_costiSoccorso.fnAddColumn("importo__CS", "Importo")
        depositi_costiSoccorso.fnAddColumn("esente__CS", "E")

        ' Vehicles are listed by plate; choosing one copies its data in
        ' id_Veicoli_evDataValueChanged.
        id_Veicoli.setList(l.veicoli, True, "targa", Nothing, Nothing, False)
        marca.setList(ls.marche, False)
        tipoVeicolo.setList(ls.tipoVeicolo, True, "value", Nothing, Nothing, "", False, False)
        ' Customers are listed by name; choosing the owner copies name and address in
        ' id_Clienti__Prop_evDataValueChanged.
        id_Clienti__Prop.setList(l.clienti, True, "nome", Nothing, Nothing, False)
        propComune.setList(l.comuni, False, "comune")
        prelievoComune.setList(l.comuni, False, "comune")
        id_motiviDeposito.setList(l.motiviDeposito, True, "motivo", Nothing, Nothing, "", False, False)
        id_ordinantiDeposito.setList(l.ordinantiDeposito, True, "ordinante", Nothing, Nothing, "", False, False)
        tipoDeposito.setList(ls.tipoDeposito, True, "value", Nothing, Nothing, "", False, False)
        id_luoghiDeposito.setList(l.luoghiDeposito, True, "luogo", Nothing, Nothing, "", False, False)
        tipoInterventoPrelievo.setList(ls.tipoInterventoPrelievo, True, "value", Nothing, Nothing, "", False, False)
        id_mezziPrelievo.setList(l.mezziPrelievo, True, "mezzo", Nothing, Nothing, "", False, False)
        id_carristi.setList(l.carristi, True, "nome", Nothing, Nothing, "", False, False)
    End Sub

    Public Overrides Sub fnDataSync()
        ' Clears the cached depositi list before the base sync, so lists that show storage records
        ' read it again.
        l.depositi.fnClear()
        MyBase.fnDataSync()
    End Sub

    ''' <summary>
    ''' The owner's name and address are copied into the prop columns, which the quote and the
    ''' invoice print; they stay editable afterwards.
    ''' </summary>
    Private Sub id_Clienti__Prop_evDataValueChanged(sender As Object, e As EventArgs) Handles id_Clienti__Prop.evDataValueChanged
        ' Clearing the owner leaves the copied name and address in place.
        If IsDBNull(id_Clienti__Prop.ndDataValue) Then Exit Sub
        Dim cmd As New SqlClient.SqlCommand("select * from clienti where id=@id")
        cmd.Parameters.AddWithValue("@id", CLng(id_Clienti__Prop.ndDataValue))
        Dim dr As DataRow = db.fnExeDR(cmd)
        ' An id with no customer row copies nothing.
        If IsNothing(dr) Then Exit Sub
        ' Each assignment overwrites whatever was typed in that field.
        propNome.setDataValue(dr("nome"))
        propIndirizzo.setDataValue(dr("indirizzo"))
        propCap.setDataValue(dr("cap"))
        propComune.setDataValue(dr("comune"))
        propProvincia.setDataValue(dr("provincia"))
    End Sub
    Private Sub id_Clienti__Prop_evIcoSfogliaClick(sender As Object, e As EventArgs) Handles id_Clienti__Prop.evIcoSfogliaClick
        ' Only a positive id is taken; setting it leads to the copy above through
        ' evDataValueChanged.
        Dim id As Long = app.frm.fnApriFormVista_Ricerca(GetType(frmVClienti), Nothing, Me)
        If id > 0 Then id_Clienti__Prop.setDataValue(id)
    End Sub

    ''' <summary>A registered vehicle fills plate, make, model and type, which stay editable.</summary>
    Private Sub id_Veicoli_evDataValueChanged(sender As Object, e As EventArgs) Handles id_Veicoli.evDataValueChanged
        ' Clearing the vehicle leaves plate, make, model and type as they were.
        If IsDBNull(id_Veicoli.ndDataValue) Then Exit Sub
        Dim cmd As New SqlClient.SqlCommand("select * from veicoli where id=@id")
        cmd.Parameters.AddWithValue("@id", CLng(id_Veicoli.ndDataValue))
        Dim dr As DataRow = db.fnExeDR(cmd)
        ' An id with no vehicle row copies nothing.
        If IsNothing(dr) Then Exit Sub
        targa.setDataValue(dr("targa"))
        marca.setDataValue(dr("marca"))
        modello.setDataValue(dr("modello"))
        tipoVeicolo.setDataValue(dr("tipoVeicolo"))
    End Sub
    Private Sub id_Veicoli_evIcoSfogliaClick(sender As Object, e As EventArgs) Handles id_Veicoli.evIcoSfogliaClick
        Dim id As Long = app.frm.fnApriFormVista_Ricerca(GetType(frmVVeicoli), Nothing, Me)
        If id > 0 Then id_Veicoli.setDataValue(id)
    End Sub

    ''' <summary>
    ''' Runs when a cell editor opens; only the description column's combo is narrowed.
    ''' </summary>
    Private Sub depositi_costiSoccorso_evEditingControlShowing(e As clsEditingControlShowingEventArgs) Handles depositi_costiSoccorso.evEditingControlShowing
        If e.colName.Equals("descrizione__CS", StringComparison.OrdinalIgnoreCase) Then
            ' The new row has no item yet, so its description list is left unfiltered.
            If e.rowIndex = e.me.NewRowIndex Then Return
            ' Only the details of this row's item are offered.
            Dim idVoce As Long = nvl(e.me.getValue(e.rowIndex, "id_costiVociSoccorso__CS"), 0)
            ' A row without an item filters on id 0.
            CType(e.control, ndComboEditingControl2).setListFilter(New clsFilter(enFilterType.uguale, "id_costiVociSoccorso", idVoce))
        End If
    End Sub

    ''' <summary>A detail chosen from the list brings its catalogue amount (0 when not found).</summary>
    Private Sub depositi_costiSoccorso_evCellValuePushed(e As clsCellValuePushedEventArgs) Handles depositi_costiSoccorso.evCellValuePushed
        ' Runs on every pushed cell but acts only on a non-empty description; the lookup pairs the
        ' row's item id with the name, so the same name under two items gives each its own amount.
        If e.colName.Equals("descrizione__CS", StringComparison.OrdinalIgnoreCase) AndAlso nvl(e.value, "") <> "" Then
            Dim cmd As New SqlClient.SqlCommand("Select importo from costiDettaglioVociSoccorso where id_costiVociSoccorso=@id and nome=@nome")
            cmd.Parameters.Add("@id", SqlDbType.BigInt).Value = nvl(depositi_costiSoccorso.getValue(e.rowIndex, "id_costiVociSoccorso__CS"), 0)
            cmd.Parameters.Add("@nome", SqlDbType.VarChar).Value = e.value
            ' The amount found overwrites the row's importo, including one typed earlier; e.g. a
            ' detail priced 80 under the row's item sets importo__CS to 80.
            depositi_costiSoccorso.setValue(e.rowIndex, "importo__CS", nvl(db.fnExeScalar(cmd), 0), True)
        End If
    End Sub
End Class
