' Fills a Word template with one clienti record. The constructor stores the id, and fnFillTemplate
' loads that row and registers it under key C for the bulk replacement. It then writes the
' postcode line and keeps the row in the public dr field for the caller.
Imports ns.nsDB
Imports ns.nsOffice
Imports nsClient

Public Class clsStampaBusta
    Implements clsDocGest.IPrintPublishViewWordDoc

    Private _id As Long
   
    Public dr As DataRow

    Public Sub New(ByVal id As Long)
        _id = id
    End Sub

   
    Public Sub fnFillTemplate(ByVal doc As ns.nsOffice.clsWordDoc) Implements clsDocGest.IPrintPublishViewWordDoc.fnFillTemplate

        Dim dr As DataRow = db.fnExeDR("Select C.* from clienti C where C.id=" & _id)
        ' The local dr shadows the field, so Me is needed here; without it the public field would
        ' stay Nothing after filling.
        Me.dr = dr

        '===COMPILAZIONE TEMPLATE===
        Dim doc_rp As New clsWordDoc.clsReplacePar
        doc_rp.lstDataRow.Add("C", dr)

        doc.fnReplace(doc_rp, False)

        ' $capComune$ becomes cap, a space, comune, then provincia in round brackets.
        doc.fnReplace("$capComune$", _
                      dr("cap") & " " & dr("comune") & " (" & dr("provincia") & ")")
    End Sub


    Public Sub fnFirstPublish(ByVal idDoc As Long) Implements clsDocGest.IPrintPublishViewWordDoc.fnFirstPublish
        Throw New Exception("Non implementata")
    End Sub

    Public Sub fnBeforeView(ByVal doc As ns.nsOffice.clsWordDoc) Implements clsDocGest.IPrintPublishViewWordDoc.fnBeforeView
        Throw New Exception("Non implementata")
    End Sub

    Public Sub fnSecondPublish(ByVal idDoc As Long) Implements clsDocGest.IPrintPublishViewWordDoc.fnSecondPublish
        Throw New Exception("Non implementata")
    End Sub
End Class
