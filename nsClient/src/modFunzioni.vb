Imports System.Data.SqlClient

''' <summary>
''' Helpers of the edit screens: the customer's and the vehicle's data copied into a record (the
''' columns named as in clienti/veicoli plus a suffix, e.g. marcaC) and shown in a text box.
''' </summary>
Public Module modFunzioni

    Private ReadOnly campiCliente() As String = {"nome", "indirizzo", "cap", "comune", "provincia", "codiceFiscale", "partitaIva"}
    Private ReadOnly campiVeicolo() As String = {"targa", "marca", "modello", "telaio"}

    ''' <summary>idOrRow is a clienti row or its id (DBNull or Nothing clears the columns).</summary>
    Public Sub fnCaricaDatiCliente(ByVal idOrRow As Object, ByVal dati As ns.nsDB.clsDati, Optional ByVal suffisso As String = "")
        fnCopiaCampi(fnLeggiRiga("clienti", idOrRow), dati, campiCliente, suffisso)
    End Sub

    Public Sub fnCaricaDatiVeicolo(ByVal idOrRow As Object, ByVal dati As ns.nsDB.clsDati, Optional ByVal suffisso As String = "")
        fnCopiaCampi(fnLeggiRiga("veicoli", idOrRow), dati, campiVeicolo, suffisso)
    End Sub

    ''' <summary>Name, address, "cap comune (provincia)" and the tax codes, one per line.</summary>
    Public Sub fnVisualizzaDatiCliente(ByVal dati As ns.nsDB.clsDati, ByVal txt As TextBox, Optional ByVal suffisso As String = "")
        Dim r As DataRow = dati.record(0)
        Dim v = Function(c As String) If(r.Table.Columns.Contains(c & suffisso), CStr(ns._object.nvl(r(c & suffisso), "")).Trim, "")
        Dim righe As New List(Of String) From {v("nome"), v("indirizzo"), (v("cap") & " " & v("comune") & If(v("provincia") = "", "", " (" & v("provincia") & ")")).Trim}
        If v("codiceFiscale") <> "" Then righe.Add("C.F. " & v("codiceFiscale"))
        If v("partitaIva") <> "" Then righe.Add("P.IVA " & v("partitaIva"))
        txt.Text = String.Join(ControlChars.CrLf, righe.Where(Function(s) s <> ""))
    End Sub

    Public Sub fnVisualizzaDatiVeicolo(ByVal dati As ns.nsDB.clsDati, ByVal txt As TextBox, Optional ByVal suffisso As String = "")
        Dim r As DataRow = dati.record(0)
        Dim v = Function(c As String) If(r.Table.Columns.Contains(c & suffisso), CStr(ns._object.nvl(r(c & suffisso), "")).Trim, "")
        Dim righe As New List(Of String) From {v("targa"), (v("marca") & " " & v("modello")).Trim}
        If v("telaio") <> "" Then righe.Add("Telaio " & v("telaio"))
        txt.Text = String.Join(ControlChars.CrLf, righe.Where(Function(s) s <> ""))
    End Sub

    ''' <summary>True when the unit of measure um is labour (unitaMisura.manodopera).</summary>
    Public Function isManodopera(ByVal um As String) As Boolean
        Dim cmd As New SqlCommand("select count(*) from unitaMisura where manodopera=1 and um=@um")
        cmd.Parameters.AddWithValue("@um", um)
        Return CInt(db.fnExeScalar(cmd)) > 0
    End Function

    ''' <summary>
    ''' Warns once per customer chosen in ctl when the customer has invoices not fully paid
    ''' (vFatture.rimanente). dr is the customer's row when the caller has it.
    ''' </summary>
    Public Sub fnAvvisoCliente(ByVal ctl As nsControls.ndTextBox, Optional ByVal dr As DataRow = Nothing)
        Dim id As Object = If(dr Is Nothing, ctl.ndDataValue, dr("id"))
        If IsDBNull(id) OrElse Equals(ctl.Tag, id) Then Exit Sub
        ctl.Tag = id
        Dim cmd As New SqlCommand("select count(*) as n, sum(rimanente) as tot from vFatture where id_Clienti=@id and rimanente>0")
        cmd.Parameters.AddWithValue("@id", CLng(id))
        Dim r As DataRow = db.fnExeDR(cmd)
        If CInt(r("n")) > 0 Then
            app.msgBox("Il cliente ha " & r("n") & " fatture non saldate per un totale di " & CDec(r("tot")).ToString("#,0.00") & " €.", enMsgType.attenzione)
        End If
    End Sub

    ''' <summary>The separator of hours and minutes of the current culture.</summary>
    Public Function ndGetTimeSeparator() As String
        Return Globalization.CultureInfo.CurrentCulture.DateTimeFormat.TimeSeparator
    End Function

    Private Function fnLeggiRiga(ByVal tabella As String, ByVal idOrRow As Object) As DataRow
        If TypeOf idOrRow Is DataRow Then Return idOrRow
        If idOrRow Is Nothing OrElse IsDBNull(idOrRow) Then Return Nothing
        Dim cmd As New SqlCommand("select * from " & tabella & " where id=@id")
        cmd.Parameters.AddWithValue("@id", CLng(idOrRow))
        Return db.fnExeDR(cmd)
    End Function

    ''' <summary>Only the columns the record has are written; a missing source row clears them ('' for text).</summary>
    Private Sub fnCopiaCampi(ByVal drSorgente As DataRow, ByVal dati As ns.nsDB.clsDati, ByVal campi() As String, ByVal suffisso As String)
        Dim r As DataRow = dati.record(0)
        For Each c As String In campi
            If r.Table.Columns.Contains(c & suffisso) Then
                If drSorgente Is Nothing OrElse Not drSorgente.Table.Columns.Contains(c) Then
                    r(c & suffisso) = If(r.Table.Columns(c & suffisso).DataType Is GetType(String), CObj(""), DBNull.Value)
                Else
                    r(c & suffisso) = drSorgente(c)
                End If
            End If
        Next
    End Sub
End Module
