Imports System.Data.SqlClient

''' <summary>
''' A condition on the rows of a table: as a DataView/DataTable.Select expression and as T-SQL
''' with its parameters. An empty condition gives "" in both forms.
''' </summary>
Public Interface iFilter
    Function ndToDT() As String
    Function ndToSQL() As clsFilterSQL
End Interface

''' <summary>
''' The T-SQL text of a filter (the part after WHERE) and the SqlParameters it names. Parameter
''' names are unique in the whole program, so two results can go into one command.
''' </summary>
Public Class clsFilterSQL
    Public ndStrSql As String = ""
    Public ndParameters As New List(Of SqlParameter)
End Class
