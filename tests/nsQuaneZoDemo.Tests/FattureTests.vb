Imports System.Reflection
Imports nsQuaneZoDemo

''' <summary>
''' frmMFatture_Modello's totals and VAT, on an invoice record built as the server gives it (the
''' columns of fatture and its child tables, read from the database), with no payment selected.
''' </summary>
<Collection("db")>
Public Class FattureTests

    Public Sub New(ByVal f As clsDbFixture)
    End Sub

    Friend Shared Function fnCtl(Of T)(ByVal frm As Object, ByVal nome As String) As T
        Return CType(frm.GetType.GetProperty(nome, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic).GetValue(frm), T)
    End Function

    Friend Shared Function fnTabella(ByVal nome As String) As DataTable
        Return nsClient.modAvvio.db.fnExeDT("select * from " & nome & " where 1=0")
    End Function

    ''' <summary>
    ''' Rows rounded to cents one by one: 3 x 10.00 less 15% = 25.50, 3 x 11.11 = 33.33, exempt 2 x 7.25
    ''' = 14.50; rental cost 2 x 20.00 = 40.00; taxable 98.83, VAT 22% 21.74, total 135.07, rounded to 135.00.
    ''' </summary>
    <Fact>
    Public Sub TotaliIvaEArrotondamento()
        Dim art As DataTable = fnTabella("fatture_articoli")
        art.Rows.Add(fnRiga(art, "__A", 3D, 10D, 15D, False))
        art.Rows.Add(fnRiga(art, "__A", 3D, 11.11D, 0D, False))
        art.Rows.Add(fnRiga(art, "__A", 2D, 7.25D, 0D, True))
        Dim costi As DataTable = fnTabella("fatture_costiNoleggio")
        costi.Rows.Add(fnRiga(costi, "__C", 2D, 20D, Nothing, False))
        Dim dati As ns.nsDB.clsDati = fnFattura(art, costi)

        Using frm As New frmMFatture_Modello()
            frm.s.dati = dati
            ' The fields bound to the record by Name, as frmModelloMod.fnAssocia does.
            fnAssocia(frm.Controls, dati)
            GetType(frmMFatture_Modello).GetMethod("fnCalcolaTotali", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, New Object() {False, False})
            Dim v = Function(nome As String) CDec(fnCtl(Of nsControls.ndTextBox)(frm, nome).ndDataValue)
            Assert.Equal(14.5D, v("totaleEsente"))
            Assert.Equal(98.83D, v("totaleImponibile"))
            Assert.Equal(21.74D, v("totaleImposta"))
            Assert.Equal(-0.07D, v("arrotondamento"))
            Assert.Equal(135D, v("totaleFattura"))
        End Using
    End Sub

    ''' <summary>The invoice record with the rows of its child tables (none when not given).</summary>
    Friend Shared Function fnFattura(Optional ByVal art As DataTable = Nothing, Optional ByVal costi As DataTable = Nothing) As ns.nsDB.clsDati
        Dim dt As DataTable = fnTabella("fatture")
        Dim rec As DataRow = dt.NewRow
        rec("id") = 1
        dt.Rows.Add(rec)
        Dim dati As New ns.nsDB.clsDati("fatture", dt)
        Dim tmp As New ns.nsDB.clsDati("fatture_articoli", If(art, fnTabella("fatture_articoli")), dati)
        tmp = New ns.nsDB.clsDati("fatture_costiNoleggio", If(costi, fnTabella("fatture_costiNoleggio")), dati)
        tmp = New ns.nsDB.clsDati("fatture_righe", fnTabella("fatture_righe"), dati)
        Return dati
    End Function

    Friend Shared Sub fnAssocia(ByVal controls As Control.ControlCollection, ByVal dati As ns.nsDB.clsDati)
        For Each c As Control In controls
            If TypeOf c Is nsControls.iCtlAssociatoSingoloCampo Then
                CType(c, nsControls.iCtlAssociato).fnInitialize(dati, New ns.nsDB.clsDatiInfo)
                CType(c, nsControls.iCtlAssociatoSingoloCampo).fnAssocia(dati, dati.nomeTabella)
            Else
                fnAssocia(c.Controls, dati)
            End If
        Next
    End Sub

    Private Shared Function fnRiga(ByVal dt As DataTable, ByVal suffisso As String, ByVal quantita As Decimal, ByVal prezzoU As Decimal, ByVal sconto As Object, ByVal esente As Boolean) As DataRow
        Dim r As DataRow = dt.NewRow
        r("id") = dt.Rows.Count + 1
        r("quantita" & suffisso) = quantita
        r("prezzoU" & suffisso) = prezzoU
        If sconto IsNot Nothing Then r("sconto" & suffisso) = sconto
        r("esente" & suffisso) = esente
        Return r
    End Function
End Class

''' <summary>
''' frmMFatture_Modello's due date when the payment is chosen: the invoice date plus the payment's
''' months, moved to the month's end when fineMese (l.pagamenti, the schema's first rows). Through
''' the program's start (quanezo), which gives l the app whose app.mdb it reads.
''' </summary>
<Collection("quanezo")>
Public Class FattureScadenzaTests
    Private ReadOnly f As clsQuaneZoFixture

    Public Sub New(ByVal fixture As clsQuaneZoFixture)
        f = fixture
    End Sub

    <Fact>
    Public Sub ScadenzaMesiEFineMese()
        f.fnUI(Sub()
                   Using frm As New frmMFatture_Modello()
                       frm.s.dati = FattureTests.fnFattura()
                       FattureTests.fnAssocia(frm.Controls, frm.s.dati)
                       Dim ctl = Function(nome As String) FattureTests.fnCtl(Of Object)(frm, nome)
                       Dim scadenza = Function(data As Date, idPagamenti As Long) As Date
                                          ctl("data").setDataValue(data)
                                          ctl("id_Pagamenti").setDataValue(idPagamenti)
                                          Return ctl("scadenza").ndDataValue
                                      End Function
                       ' 3: bonifico 30 gg F.M. (1 month, then the month's end), 4: 60 gg F.M., 1: contanti (no months)
                       Assert.Equal(New Date(2024, 2, 29), scadenza(New Date(2024, 1, 15), 3))
                       Assert.Equal(New Date(2025, 2, 28), scadenza(New Date(2024, 12, 31), 4))
                       Assert.Equal(New Date(2025, 5, 10), scadenza(New Date(2025, 5, 10), 1))
                   End Using
               End Sub)
    End Sub
End Class
