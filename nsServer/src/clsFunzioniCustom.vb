Imports System.Data.SqlClient

''' <summary>
''' The parameters and results that the server hands to the rules of a table (ZENLEVIO's
''' cls&lt;Table&gt;), and the lookup of those rules.
''' </summary>
Public Class clsFunzioniCustom

    Public Enum enTipoOperazione
        nuovo
        modifica
        Copy
    End Enum

    Public Class clsSalvaPar
        Public t As SqlTransaction
        Public cn As SqlConnection
        Public blnNuovo As Boolean
        Public ticket As Long
        Public lstPar As Dictionary(Of String, Object)
    End Class

    <Serializable()> _
    Public Class clsListaCampiErrori
        Inherits List(Of ns.nsDB.clsCampoErrore)

        ''' <summary>An error of field colName of the record id; bloccante is not kept, since any error refuses the save.</summary>
        Public Overloads Sub Add(id As Long, colName As String, descr As String, Optional bloccante As Boolean = True)
            MyBase.Add(New ns.nsDB.clsCampoErrore With {.id = id, .colName = colName, .descr = descr})
        End Sub
    End Class

    <Serializable()> _
    Public Class clsSalvaRis
        Public lstCampiErrori As New clsListaCampiErrori
        Public esitoSalvataggio As clsRemObjectB.enEsitoSalvataggio
        ''' <summary>Required fields, defaults and locks of the record, for the client to show the errors.</summary>
        Public info As clsInfoTabellaRis
        Public messaggio As String = ""
    End Class

    Public Class clsEliminaPar
        Public t As SqlTransaction
        Public ticket As Long
        Public lstPar As Dictionary(Of String, Object)
    End Class

    <Serializable()> _
    Public Class clsEliminaRis
        Public eliminato As Boolean
        Public messaggio As String = ""
    End Class

    Public Class clsInfoTabellaPar
        Public ticket As Long
        Public lstPar As Dictionary(Of String, Object)
        Public tipoOperazione As enTipoOperazione
        Public blnSalva As Boolean
        Public dati As ns.nsDB.clsDati
    End Class

    <Serializable()> _
    Public Class clsInfoTabellaRis
        Inherits ns.nsDB.clsDatiInfo
        ''' <summary>The info of each child table of the record, by table name.</summary>
        Public lstInfoMolti As New Dictionary(Of String, clsInfoTabellaRis)(StringComparer.OrdinalIgnoreCase)
    End Class

    ''' <summary>The rule class of a table in ZENLEVIO ("cls" &amp; table name, case-insensitive), or Nothing.</summary>
    Public Shared Function fnGetOpCustom(nomeTabella As String) As Object
        Static asm As Reflection.Assembly = Reflection.Assembly.Load("ZENLEVIO")
        Dim t As Type = asm.GetType("ZENLEVIO.cls" & nomeTabella, False, True)
        If IsNothing(t) Then Return Nothing
        Return Activator.CreateInstance(t)
    End Function

End Class
