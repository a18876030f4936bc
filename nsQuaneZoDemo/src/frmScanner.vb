Imports System.Data.SqlClient

''' <summary>
''' Scans a page and stores it as a document of the storage record given to the constructor,
''' listed then with its other documents.
''' </summary>
Public Class frmScanner

    Private _id As Long
    Private _scanner As New Scanner.clsScanner

    Public Sub New(ByVal id As Long)
        InitializeComponent()
        _id = id
    End Sub

    Private Sub btnScansiona_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnScansiona.Click
        pic.Image = _scanner.fnAcquisisci()
    End Sub

    ''' <summary>The page goes to _doc as a JPEG and documenti links it to the storage record.</summary>
    Private Sub btnSalva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalva.Click
        If IsNothing(pic.Image) Then
            app.msgBox("Scansionare prima una pagina")
            Exit Sub
        End If
        Dim fullName As String = IO.Path.Combine(IO.Path.GetTempPath(), "Scansione_" & Now.ToString("yyyyMMdd_HHmmss") & ".jpg")
        pic.Image.Save(fullName, Imaging.ImageFormat.Jpeg)
        Dim idDoc As Long = app.doc.fnPublishDoc(IO.Path.GetFileName(fullName), True, fullName)
        IO.File.Delete(fullName)

        Dim cmd As New SqlCommand("Insert Into documenti (id,id_doc,tipo,cancel,id_Depositi) Values (@id,@id_doc,'allegato',0,@id_Depositi)")
        cmd.Parameters.Add("@id", SqlDbType.BigInt).Value = RO.fnNewId
        cmd.Parameters.Add("@id_doc", SqlDbType.BigInt).Value = idDoc
        cmd.Parameters.Add("@id_Depositi", SqlDbType.BigInt).Value = _id
        db.fnExeNonQuery(cmd)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
End Class
