Namespace nsOffice
    Public Class clsDocGest
        ''' <summary>
        ''' A print that fills a Word template: fnFillTemplate, fnFirstPublish once the filled document
        ''' is stored, fnBeforeView before it is shown, fnSecondPublish when the shown copy was modified.
        ''' </summary>
        Public Interface IPrintPublishViewWordDoc
            Sub fnFillTemplate(doc As clsWordDoc)
            Sub fnFirstPublish(idDoc As Long)
            Sub fnBeforeView(doc As clsWordDoc)
            Sub fnSecondPublish(idDoc As Long)
        End Interface
    End Class
End Namespace
