Imports System.Data.Common

Namespace nsPar
    ''' <summary>
    ''' Values kept by key in a table of an Access file: read and write a value column of the row
    ''' whose key column holds the key.
    ''' </summary>
    Public Class clsMdbPar
        Private _db As nsDB.clsMdbDb

        Public Sub New(ByVal fileName As String)
            _db = New nsDB.clsMdbDb(fileName)
        End Sub

        ''' <summary>The value, or Nothing when the key has no row or no value.</summary>
        Public Function read(ByVal colValore As String, ByVal tabella As String, ByVal colChiave As String, ByVal chiave As String) As Object
            Dim v As Object = _db.fnExeScalar(fnCmd("Select " & colValore & " from " & tabella & " where " & colChiave & "=@chiave", chiave))
            If IsDBNull(v) Then Return Nothing
            Return v
        End Function

        ''' <summary>Sets the value of the key's row, adding the row when there is none.</summary>
        Public Sub write(ByVal colValore As String, ByVal tabella As String, ByVal colChiave As String, ByVal chiave As String, ByVal valore As Object)
            ' Jet takes parameters by position, so they go in the order of the text.
            If _db.fnExeNonQuery(fnCmd("Update " & tabella & " set " & colValore & "=@valore where " & colChiave & "=@chiave", valore, chiave)) = 0 Then
                _db.fnExeNonQuery(fnCmd("Insert into " & tabella & " (" & colValore & "," & colChiave & ") Values (@valore,@chiave)", valore, chiave))
            End If
        End Sub

        Private Shared Function fnCmd(ByVal sql As String, ParamArray valori() As Object) As DbCommand
            Dim cmd As DbCommand = nsDB.clsMdbDb.fnFactory().CreateCommand
            cmd.CommandText = sql
            Dim nomi = Text.RegularExpressions.Regex.Matches(sql, "@\w+")
            For i As Integer = 0 To valori.Length - 1
                Dim p As DbParameter = cmd.CreateParameter
                p.ParameterName = nomi(i).Value
                p.Value = If(valori(i), DBNull.Value)
                cmd.Parameters.Add(p)
            Next
            Return cmd
        End Function
    End Class
End Namespace
