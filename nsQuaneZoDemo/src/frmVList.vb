Imports ns.nsDB
Imports nsControls
Public Class frmVList
    Inherits frmModelloVista


    Public WithEvents dgv As clsGriglia

    ''' <summary>
    ''' Keys ignore case, so "NAMELIST" and "nameList" are the same entry.
    ''' </summary>
    Private _lstpar As New System.Collections.Generic.Dictionary(Of String, Object)(New ns.ndGen.clsCaseInsensitiveEqualityComparer())

    Protected Overrides Sub fnInitialize()
        MyBase.fnInitialize()

        Me.dgv = ns._Modulo.ui.BuildUp(Of ndGriglia)(Me.dgvControl).p

        'Inserisco parametri specifici
        Me.lstPar.Add("nameList", s.parametro)

        'Identifica la gui del dettaglio
        Me.frmModType = GetType(frmMList)

        'Query
        Dim where As String = ""
        ' Single quotes are doubled so a name like O'Neil stays inside the literal:
        ' nameList='O''Neil'.
        where = " where nameList='" & Convert.ToString(Me.lstPar("nameList")).Replace("'", "''") & "'"

        'Con i parametri compongo la query 
        Me.dgv.ndDataSource = New clsDataSourceSQL(nsClient.modAvvio.db, "select * from _list" & where, -1)

        'Nome della tabella
        Me.ndNomeTabella = "_list"

        MyBase.fnInitializeControls(Me.dgv, Me.pnl, Me.mnu)

        Me.dgv.fnInitialize(True)

        ' This is set before fnRefresh so the first load is already ordered by value.
        Me.dgv.setOrderBy(False, "value")

        'Carica i dati
        Me.dgv.fnRefresh()

    End Sub

    Public Overrides ReadOnly Property lstPar As System.Collections.Generic.Dictionary(Of String, Object)
        Get
            Return _lstpar
        End Get
    End Property

    Protected Overrides Sub fnMnuEliminaClick()
        '********************************
        '* Elimina riga
        '********************************
        MyBase.fnMnuEliminaClick()

    End Sub
    Protected Overrides Sub fnDataSync(ByVal id As Long)
        '********************************
        '* Permette di sincornizzare i dati fra le sue istanze se ce ne sono ()
        '********************************

        'chiarisce la chace
        ls.fnClear()

        MyBase.fnDataSync(id)
    End Sub
End Class
