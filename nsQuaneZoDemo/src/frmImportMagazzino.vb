' Imports warehouse articles from a Jet database file into the articoli table. The browse button
' fills txtFile. The import loads every row of tab_magazzino into memory, then writes each row to
' SQL Server within one transaction, inserting new articles or updating existing ones.
' inserisciDati sets the same columns on both paths.
Imports ns
Imports ns.nsDB
Imports nsClient

Public Class frmImportMagazzino

    ''' <summary>
    ''' Blocks a second click during the import, which Application.DoEvents would otherwise let
    ''' through, and is reset in Finally even on failure.
    ''' </summary>
    Private mImportInCorso As Boolean

    Private Sub btnSfoglia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSfoglia.Click
        If ofd.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub
        txtFile.Text = ofd.FileName
    End Sub

    Private Sub btnImporta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImporta.Click
        If mImportInCorso Then Exit Sub
        mImportInCorso = True
        Try
        'importo gli articoli
        Dim ConnectionString As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & txtFile.Text
        Dim dt As DataTable
        Using cn As New OleDb.OleDbConnection(ConnectionString)
            cn.Open()
            ' The whole table is loaded before the target connection opens, so the source file is
            ' held open only briefly.
            dt = ns._DbConnection.ndExeDT(cn, "Select * from tab_magazzino")
        End Using

        Using cnW As SqlClient.SqlConnection = db.fnOpenCn
            Dim tr As SqlClient.SqlTransaction = cnW.BeginTransaction
            Dim Riga As Integer = 0
            For Each dr As DataRow In dt.Rows
                Riga = Riga + 1
                ' Shows progress in the title, e.g. "3 di 120".
                Me.Text = Riga & " di " & dt.Rows.Count
                Application.DoEvents()
                If Trim(ns._object.nvl(dr("codice"), "")) = "" AndAlso Trim(ns._object.nvl(dr("descrizione"), "")) = "" Then
                Else

                    Dim cmd As New SqlClient.SqlCommand("", cnW, tr)
                    cmd.CommandText = "select id from articoli where old_id_magazzino=@old_id_magazzino"
                    cmd.Parameters.AddWithValue("@old_id_magazzino", dr("idmagazzino"))
                    ' The old warehouse id links a source row to its article; 0 selects insert,
                    ' any other id updates that article.
                    Dim id = ns._object.nvl(db.fnExeScalar(cmd), 0)
                    If id = 0 Then 'inserisco
                        Dim Ins As New clsSqlRowInsert(Of Long)(db, tr, "articoli", "id")
                        Ins.set_par("old_id_magazzino", dr("idmagazzino"))
                        Me.inserisciDati(Ins, dr)
                        Ins.fnEsegui(ro.fnNewId)
                    Else 'modifico
                        Dim Upd As New clsSqlRowUpdate(Of Long)(db, tr, "articoli", "id")
                        Me.inserisciDati(Upd, dr)
                        Upd.fnEsegui(id)
                    End If
                End If
            Next
            ' Reached only after every row, so an exception leaves nothing committed.
            tr.Commit()
        End Using

        MsgBox("Importazione eseguita")
        Finally
            mImportInCorso = False
        End Try
    End Sub

    ''' <summary>
    ''' Takes either builder through IRowUpsert; text columns are trimmed and a missing price
    ''' becomes 0.
    ''' </summary>
    Private Sub inserisciDati(ByVal upsert As IRowUpsert(Of Long), ByVal dr As DataRow)
        upsert.set_par("codice", Trim(_object.nvl(dr("codice"), "")))
        upsert.set_par("articolo", Trim(_object.nvl(dr("descrizione"), "")))
        upsert.set_par("um", Trim(_object.nvl(dr("um"), "")))
        upsert.set_par("prezzo", _object.nvl(dr("prezzo"), 0))
        upsert.set_par("id_users__modify", 1)
        upsert.set_par("dataModify", dr("dataum"))

    End Sub

End Class
