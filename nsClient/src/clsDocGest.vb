''' <summary>
''' Documents are kept by the server in _doc: published with RO.fnNewDoc, read back with
''' RO.fnReadDoc.
''' </summary>
Public Class clsDocGest
    Inherits nsControls.clsDocGest

    Public Overrides Function fnPublishDoc(name As String, compress As Boolean, fullName As String) As Long
        Return fnPublishDoc(name, compress, IO.File.ReadAllBytes(fullName))
    End Function

    ''' <summary>The id of the new _doc row.</summary>
    Public Overrides Function fnPublishDoc(name As String, compress As Boolean, data() As Byte) As Long
        Return RO.fnNewDoc(name, compress, data).id
    End Function

    ''' <summary>name is given without its extension, which comes separately with the leading dot.</summary>
    Public Overrides Function fnRetrieveDoc(id As Long) As clsRetrieveDocRis
        Dim r As nsServer.clsRemObjectB.clsReadDocRis = RO.fnReadDoc(id)
        Return New clsRetrieveDocRis(IO.Path.GetFileNameWithoutExtension(r.name), IO.Path.GetExtension(r.name), r.data)
    End Function
End Class
