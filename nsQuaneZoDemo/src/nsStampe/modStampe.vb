' Builds, in row order, one object per DataTable row, by calling the given type's single-DataRow
' constructor.
Imports System.Reflection

Namespace nsStampe

Public Module modStampe


    Public Function getList(ByVal dt As DataTable, ByVal tipo As System.Type) As List(Of Object)
        Dim listReturn As New List(Of Object)
        Dim obj As Object
        For Each dr As DataRow In dt.Rows
            obj = Activator.CreateInstance(tipo, New Object() {dr})
            listReturn.Add(obj)
        Next
        Return listReturn
    End Function


End Module

End Namespace
