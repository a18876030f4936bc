Imports System.Runtime.CompilerServices
Imports System.Data.Common

Public Module _dictionary
    ''' <summary>Adds the key, or sets its value when it is there already.</summary>
    Public Sub ndAddOrSet(Of K, V)(ByVal d As IDictionary(Of K, V), ByVal key As K, ByVal value As V)
        d(key) = value
    End Sub
End Module

Public Module _IEnumerable
    <Extension()>
    Public Function ndToAutoCompleteStringCollection(ByVal lst As IEnumerable(Of String)) As AutoCompleteStringCollection
        Dim ris As New AutoCompleteStringCollection
        ris.AddRange(lst.ToArray)
        Return ris
    End Function
End Module

Public Module _ienumarable_datarow
    ''' <summary>
    ''' The values of a column as a T-SQL list for IN: "(1,2,3)". DBNull values are written as
    ''' valoreNull, or left out when it is Nothing; apici writes each value as a quoted string. An
    ''' empty list gives "(NULL)", which matches no row.
    ''' </summary>
    Public Function ndToString(ByVal rows As IEnumerable(Of DataRow), ByVal colName As String, ByVal valoreNull As Object, ByVal apici As Boolean) As String
        Dim valori As New List(Of String)
        For Each r As DataRow In rows
            Dim v As Object = r(colName)
            If IsDBNull(v) Then v = valoreNull
            If IsNothing(v) Then Continue For
            If apici Then
                valori.Add("'" & v.ToString.Replace("'", "''") & "'")
            Else
                valori.Add(Convert.ToString(v, Globalization.CultureInfo.InvariantCulture))
            End If
        Next
        If valori.Count = 0 Then Return "(NULL)"
        Return "(" & String.Join(",", valori) & ")"
    End Function
End Module

Public Module _DbConnection
    ''' <summary>Runs a query on the connection (opened here if it is closed) and returns its rows.</summary>
    Public Function ndExeDT(ByVal cn As DbConnection, ByVal sql As String) As DataTable
        Dim apri As Boolean = cn.State <> ConnectionState.Open
        If apri Then cn.Open()
        Try
            Using cmd As DbCommand = cn.CreateCommand
                cmd.CommandText = sql
                Using dr As DbDataReader = cmd.ExecuteReader
                    Dim dt As New DataTable
                    dt.Load(dr)
                    Return dt
                End Using
            End Using
        Finally
            If apri Then cn.Close()
        End Try
    End Function
End Module

Public Module _DbCommand
    ''' <summary>The first row the command returns, or Nothing when it returns none.</summary>
    Public Function ndExeDR(ByVal cmd As DbCommand) As DataRow
        Dim dt As New DataTable
        Using dr As DbDataReader = cmd.ExecuteReader
            dt.Load(dr)
        End Using
        If dt.Rows.Count = 0 Then Return Nothing
        Return dt.Rows(0)
    End Function
End Module

Public Module _file
    Public Function ndReadFile(ByVal path As String) As Byte()
        Return IO.File.ReadAllBytes(path)
    End Function
End Module
