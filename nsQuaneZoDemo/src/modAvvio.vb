' Extends the nsClient base classes with this program's user, application and document types, with
' shared globals in modAvvio. clsApp shadows user and doc, casting the base values to clsUserInfo
' and clsDocGest. clsDocGest shows stored Word documents read-only, fills templates from the
' modelli folder through IPrintPublishViewWordDoc, prints to a printer named PDFCreator and
' publishes the saved files. In fnPrintPublishViewWordDoc the callbacks run as fnFillTemplate,
' fnFirstPublish, fnBeforeView, and the default close handler calls fnSecondPublish only for a
' modified document.
Imports nsClient
Imports ZENLEVIO
Imports ns.nsDB

Module modAvvio
    Public ROFP As clsFP
    Public app As clsApp
    Public dbLocal As nsClient.clsSqlDb_Client
    Public Const scortaAvviso As Integer = 1

End Module

Public Class clsUserInfo
    Inherits nsClient.clsUserInfo

    Public flgNoleggio As Boolean
    Public flgNoNoleggio As Boolean

    ''' <summary>
    ''' Loads this user's _users row by concatenating Me.id into the query, using db cast to
    ''' clsSqlDb, and stores the result on the base class dr.
    ''' </summary>
    Public Overrides Sub ndCaricaDr()
        Dim dr = CType(db, clsSqlDb).fnExeDR("select * from _users where id=" & Me.id)
        MyBase.dr = dr
    End Sub
End Class

Public Class clsApp
    Inherits nsClient.clsApp

    ''' <summary>
    ''' The getter casts with CType, so a base value of another type throws InvalidCastException;
    ''' the setter writes to the base so base-class code sees the same object.
    ''' </summary>
    Public Shadows Property user As clsUserInfo
        Get
            Return CType(MyBase.user, clsUserInfo)
        End Get
        Set(value As clsUserInfo)
            MyBase.user = value
        End Set
    End Property

    Public Shadows Property doc As clsDocGest
        Get
            Return CType(MyBase.doc, clsDocGest)
        End Get
        Set(value As clsDocGest)
            MyBase.doc = value
        End Set
    End Property

End Class

Public Class clsDocGest
    Inherits nsClient.clsDocGest

    ''' <summary>
    ''' Opens a read-only temp copy of the stored document with comments-only protection; ndSaved is
    ''' set after protecting so Word treats the protected copy as unchanged.
    ''' </summary>
    Public Sub fnViewWordDoc(threadControl As Control, idDoc As Long)
        Dim tempName As String
        Dim doc = modAvvio.app.doc.fnRetrieveDoc(idDoc)

        tempName = modAvvio.app.doc.fnCreateTempDoc(doc.name, doc.extension, doc.data)
        IO.File.SetAttributes(tempName, IO.FileAttributes.ReadOnly)
        Dim _openDoc = modAvvio.app.doc.fnOpenWordDoc(threadControl, tempName)
        _openDoc.ndWordDoc.fnProtect(Word.WdProtectionType.wdAllowOnlyComments, False, "")
        _openDoc.ndWordDoc.ndSaved = True
        _openDoc.ndWordDoc.ndVisibleApp = True
    End Sub

    Public Sub fnViewWordDoc(threadControl As Control, tipoDocumento As String, nameForeignKey As String, id As Long)
        Dim idDoc As Long
        Dim dt As DataTable
        ' tipoDocumento has its apostrophes doubled before quoting; nameForeignKey is used as the
        ' column compared with id, and rows whose cancel is not 0 are excluded.
        dt = db.fnExeDT("Select * from documenti where cancel=0 and tipo='" & Replace(tipoDocumento, "'", "''") & "' and " & nameForeignKey & "=" & id)
        If dt.Rows.Count = 0 Then
            MsgBox("Documento non trovato.", MsgBoxStyle.Information, "Attenzione")
            Exit Sub
        End If
        ' With several matches, the first row returned supplies id_doc.
        idDoc = CLng(dt.Rows(0)("id_doc"))
        fnViewWordDoc(threadControl, idDoc)
    End Sub

    Public Sub fnPrintViewWordDoc(threadControl As Control, templateName As String, par As IPrintPublishViewWordDoc)
        Dim tempName, templateFileName As String
        Dim app As ns.nsOffice.clsWordApp
        Dim doc As ns.nsOffice.clsWordDoc

        ' Templates live in the modelli subfolder of app.path; all later work is done on the temp
        ' file returned by fnCreateTempDoc.
        templateFileName = IO.Path.Combine(modAvvio.app.path, "modelli\" & templateName)

        tempName = modAvvio.app.doc.fnCreateTempDoc(templateFileName, False)

        app = New ns.nsOffice.clsWordApp(False)
        doc = app.fnOpenDoc(tempName, False)
        par.fnFillTemplate(doc)
        doc.fnSave()
        doc.ndVisibleApp = True
    End Sub

    Public Sub fnViewWordDocInPDF(threadControl As Control, idDoc As Long)
        Dim tempName As String
        Dim doc = modAvvio.app.doc.fnRetrieveDoc(idDoc)
        Dim default_printer As String


        tempName = modAvvio.app.doc.fnCreateTempDoc(doc.name, doc.extension, doc.data)
        IO.File.SetAttributes(tempName, IO.FileAttributes.ReadOnly)

        Dim wordApp As New ns.nsOffice.clsWordApp(False)
        Dim wordDoc As ns.nsOffice.clsWordDoc
        wordDoc = wordApp.fnOpenDoc(tempName, False)
        wordDoc.ndBase.Activate()
        ' The current printer is saved and restored after PrintOut, so the switch to PDFCreator
        ' lasts only for this job.
        default_printer = wordDoc.ndBase.Application.ActivePrinter
        wordDoc.ndBase.Application.ActivePrinter = "PDFCreator"

        wordDoc.ndBase.PrintOut()

        wordDoc.ndBase.Application.ActivePrinter = default_printer
        ' Waits 5 s before closing the document and quitting Word, so shutdown does not follow
        ' PrintOut immediately.
        Threading.Thread.Sleep(5000)
        wordDoc.fnClose()
        wordApp.fnQuit()
    End Sub

    Public Sub fnPublishPrintPDF(threadControl As Control, templateName As String, par As IPrintPublishViewWordDoc)
        Dim tempName, templateFileName As String
        Dim app As ns.nsOffice.clsWordApp
        Dim doc As ns.nsOffice.clsWordDoc

        templateFileName = IO.Path.Combine(modAvvio.app.path, "modelli\" & templateName)

        tempName = modAvvio.app.doc.fnCreateTempDoc(templateFileName, False)
        Dim idDoc As Long
        Dim default_printer As String 'salvare la stampante di default (per ripristinarla successivamente)
        app = New ns.nsOffice.clsWordApp(False)
        doc = app.fnOpenDoc(tempName, False)
        par.fnFillTemplate(doc)
        doc.fnSave()

        default_printer = doc.ndBase.Application.ActivePrinter
        doc.ndBase.Application.ActivePrinter = "PDFCreator"

        doc.ndBase.PrintOut()

        doc.ndBase.Application.ActivePrinter = default_printer
        Threading.Thread.Sleep(5000)

        doc.fnClose()
        app.fnQuit()


        ' Publishing runs after Word has quit, using the filled temp document's name and path; the
        ' returned id goes to fnFirstPublish.
        idDoc = modAvvio.app.doc.fnPublishDoc(IO.Path.GetFileName(tempName), True, tempName)
        par.fnFirstPublish(idDoc)

    End Sub

    ''' <summary>
    ''' Unlike fnPublishPrintPDF, Word is closed right after filling, the file is published, and it
    ''' is then reopened through fnOpenWordDoc, whose evClosed event is hooked at the end.
    ''' </summary>
    Public Sub fnPrintPublishViewWordDoc(threadControl As Control, templateName As String, par As IPrintPublishViewWordDoc, evClosed As nsControls.clsDocGest.clsDocOpen.evClosedEventHandler)
        Dim tempName, templateFileName As String
        Dim app As ns.nsOffice.clsWordApp
        Dim doc As ns.nsOffice.clsWordDoc

        templateFileName = IO.Path.Combine(modAvvio.app.path, "modelli\" & templateName)

        tempName = modAvvio.app.doc.fnCreateTempDoc(templateFileName, False)

        app = New ns.nsOffice.clsWordApp(False)
        doc = app.fnOpenDoc(tempName, False)
        par.fnFillTemplate(doc)
        doc.fnSave()
        doc.fnClose()
        app.fnQuit()

        Dim idDoc As Long
        idDoc = modAvvio.app.doc.fnPublishDoc(IO.Path.GetFileName(tempName), True, tempName)
        par.fnFirstPublish(idDoc)

        Dim lstPar As Dictionary(Of String, Object)
        ' lstPar carries par under the key IPrintPublishViewWordDoc, which openDoc_evClosed reads
        ' back, plus the first published id_doc.
        lstPar = ns._string.ndToDictionary("IPrintPublishViewWordDoc", par)
        lstPar.Add("id_doc", idDoc)

        Dim _openDoc = modAvvio.app.doc.fnOpenWordDoc(threadControl, tempName, lstPar)
        _openDoc.ndWordDoc.ndSaved = True
        par.fnBeforeView(_openDoc.ndWordDoc)
        _openDoc.ndWordDoc.ndVisibleApp = True

        ' A caller-supplied evClosed replaces the default handler, so fnSecondPublish is then left
        ' to that caller.
        If evClosed Is Nothing Then
            AddHandler _openDoc.evClosed, AddressOf openDoc_evClosed
        Else
            AddHandler _openDoc.evClosed, evClosed
        End If
    End Sub

    Private Sub openDoc_evClosed(sender As Object, e As nsControls.clsDocGest.clsDocOpen.clsClosedPar)
        Dim par As IPrintPublishViewWordDoc
        ' Only a modified document is published again from e.fileName; its new id goes to
        ' fnSecondPublish, while an unmodified close does nothing.
        If e.isModified Then
            Dim idDoc As Long
            idDoc = modAvvio.app.doc.fnPublishDoc(IO.Path.GetFileName(e.fileName), True, e.fileName)
            par = CType(CType(e.lstPar, Dictionary(Of String, Object))("IPrintPublishViewWordDoc"), IPrintPublishViewWordDoc)
            par.fnSecondPublish(idDoc)
        End If
    End Sub

    Public Interface IPrintPublishViewWordDoc
        Sub fnFillTemplate(doc As ns.nsOffice.clsWordDoc)
        Sub fnFirstPublish(idDoc As Long)
        Sub fnBeforeView(doc As ns.nsOffice.clsWordDoc)
        Sub fnSecondPublish(idDoc As Long)
    End Interface
End Class
