Imports nsClient.modAvvio
Imports nsControls
Imports nsQuaneZoDemo

''' <summary>
''' The program's start as frmAvvio runs it when shown (frmAvvioQuaneZoProva only records the
''' messages): the login dialog, then a nav item opening its list screen.
''' </summary>
<Collection("quanezo")>
Public Class AvvioTests
    ''' <summary>
    ''' The fixture is shared by the "quanezo" collection, and each test runs its body through
    ''' f.fnUI.
    ''' </summary>
    Private ReadOnly f As clsQuaneZoFixture

    Public Sub New(ByVal fixture As clsQuaneZoFixture)
        f = fixture
    End Sub

    <Fact> Public Sub avvio_passwordSbagliataRifiutata_poiLoginENavAprePagamentiConLeSueRighe()
        f.fnUI(Sub()
                   Dim errore As String = Nothing
                   Dim frm As New frmAvvioQuaneZoProva
                   ' What the user types in the login dialog: a wrong password first, then the right one.
                   Using t As New Timer With {.Interval = 100}
                       ' Each tick looks at the login dialog once. An empty password means the
                       ' first try, so it fills in admin with the wrong password and clicks. When
                       ' the wrong password is still there and lblErrore shows text, it keeps that
                       ' message and clicks again with the right password.
                       AddHandler t.Tick, Sub()
                                              ' This returns early on every tick until a visible
                                              ' login dialog exists.
                                              Dim login = Application.OpenForms.OfType(Of nsClient.frmLogin).FirstOrDefault(Function(x) x.Visible)
                                              If login Is Nothing Then Return
                                              Dim c = Function(nome As String) login.Controls.Find(nome, True).Single
                                              If c("txtPassword").Text = "" Then
                                                  c("txtUtente").Text = "admin"
                                                  c("txtPassword").Text = "sbagliata"
                                              ElseIf c("txtPassword").Text = "sbagliata" AndAlso c("lblErrore").Text <> "" Then
                                                  errore = c("lblErrore").Text
                                                  c("txtPassword").Text = "admin"
                                              Else
                                                  ' Nothing is clicked here, for example while the
                                                  ' error label is still empty after the wrong try or
                                                  ' once the right password is in.
                                                  Return
                                              End If
                                              CType(c("btnOk"), Button).PerformClick()
                                          End Sub
                       t.Start()
                       ' The timer is started before Show because the login dialog appears while
                       ' Show runs.
                       frm.Show()
                   End Using
                   Try
                       ' errore is set only in the second branch, so Nothing here means the wrong
                       ' password never produced the message.
                       Assert.Equal("Nome utente o password non validi.", errore)
                       Assert.Equal("admin", app.user.userName)
                       Dim nav = frm.Controls.Find("nav", True).OfType(Of nsQuaneZoDemo.ndOutlookBar).Single
                       nav.fnSelectMnuButton("Altre tabelle")
                       nav.fnSelectItem("pagamenti")
                       Dim lista = frm.MdiChildren.OfType(Of nsQuaneZoDemo.frmVPagamenti).Single
                       Dim g = lista.Controls.Find("dgvControl", True).OfType(Of ndGriglia).First
                       ' The expected row count is read straight from the database. Asserting n >
                       ' 0 afterwards keeps the wait from passing as an empty 0 = 0.
                       Dim n As Integer = db.fnExeScalar("select count(*) from pagamenti")
                       ' g.p stays Nothing until the list has loaded.
                       clsClientFixture.fnAttendi(Function() g.p IsNot Nothing AndAlso g.p.ndDataSource.getNumRows = n)
                       Assert.True(n > 0)
                   Finally
                       ' frm is closed even when an assertion fails, so it does not stay open for
                       ' later tests in the collection.
                       frm.Close()
                   End Try
               End Sub)
    End Sub

    ''' <summary>
    ''' The edit screens that open as dialogs (a search list's Nuovo, the new button beside a box)
    ''' at their designed size: no field reaches into the Salva bar.
    ''' </summary>
    <Fact> Public Sub schermateInDialogo_campiSopraLaBarraDiSalva()
        f.fnUI(Sub()
                   For Each tipo In {GetType(frmMArticoli), GetType(frmMCaricoMagazzino), GetType(frmMClienti), GetType(frmMContratti), GetType(frmMCostiDettaglioVociNoleggio),
                                     GetType(frmMCostiVociNoleggio), GetType(frmMDepositi), GetType(frmMPrenotazioni), GetType(frmMStazioniNoleggio), GetType(frmMTrasferimenti)}
                       Dim campi As Integer, barra As Integer
                       ' The second lambda opens the edit screen and the first acts on it. barra
                       ' is the top of the Salva bar and campi is the lowest bottom among the
                       ' undocked visible controls. With a field bottom of 420 and a bar top of
                       ' 410, the failure message reads "frmMArticoli: 420 > 410".
                       fnModali(Sub(frm)
                                    barra = frm.Controls("tlsMenu").Top
                                    campi = frm.Controls.Cast(Of Control).Where(Function(c) c.Dock = DockStyle.None AndAlso c.Visible).Max(Function(c) c.Bottom)
                                    frm.fnChiudiForm()
                                End Sub,
                                Sub() app.frm.fnApriFormMod_Nuovo(tipo.Name.Substring("frmM".Length), tipo, Nothing, Nothing, Nothing, True))
                       Assert.True(campi <= barra, tipo.Name & ": " & campi & " > " & barra)
                   Next
               End Sub)
    End Sub
End Class
