Imports System.Data.SqlClient

''' <summary>Numbering and helpers that the rules of ZENLEVIO call.</summary>
Public Module modFunzioni

    ''' <summary>The next number of tabella for the year anno of campoData; filtro is extra SQL for the where.</summary>
    Public Function getNumero(tabella As String, anno As Integer, campoData As String, Optional filtro As String = "") As Integer
        Dim cmd As New SqlCommand("select isnull(max(numero),0) from " & tabella & " where year(" & campoData & ")=@anno" & If(filtro = "", "", " and " & filtro))
        cmd.Parameters.AddWithValue("@anno", anno)
        Return CInt(db.fnExeScalar(cmd)) + 1
    End Function

    ''' <summary>True when another record of tabella has the same numero in the same year (and filtro).</summary>
    Public Function fnExistNumero(tabella As String, id As Long, numero As Object, anno As Integer, campoData As String, Optional filtro As String = "") As Boolean
        Dim cmd As New SqlCommand("select count(*) from " & tabella & " where id<>@id and numero=@numero and year(" & campoData & ")=@anno" & If(filtro = "", "", " and " & filtro))
        cmd.Parameters.AddWithValue("@id", id)
        cmd.Parameters.AddWithValue("@numero", numero)
        cmd.Parameters.AddWithValue("@anno", anno)
        Return CInt(db.fnExeScalar(cmd)) > 0
    End Function

    ''' <summary>True when the unit of measure um is labour (unitaMisura.manodopera).</summary>
    Public Function isManodopera(um As String) As Boolean
        Dim cmd As New SqlCommand("select count(*) from unitaMisura where manodopera=1 and um=@um")
        cmd.Parameters.AddWithValue("@um", um)
        Return CInt(db.fnExeScalar(cmd)) > 0
    End Function

End Module
