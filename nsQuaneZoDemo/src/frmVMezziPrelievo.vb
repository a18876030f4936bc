Imports nsClient.frmModelloVista

Partial Public Class frmVMezziPrelievo

#Region " Dichiarazioni "
#End Region

#Region " Property "

    ''' <summary>
    ''' controllo griglia
    ''' </summary>
    ''' <remarks></remarks>
    Public WithEvents dgv As nsControls.clsGriglia


#End Region

#Region " Procedure "

    ''' <summary>
    ''' The grid, its data source and ndNomeTabella are all set before fnInitializeControls uses
    ''' them. The default order by targa is set before fnRefresh, so the first load is already
    ''' sorted. The source selects every column of mezziPrelievo, and frmModType makes new or
    ''' modified rows open in frmMMezziPrelievo.
    ''' </summary>
    Protected Overrides Sub fnInitialize()

        'oForm usato da fnInitializeControls
        Me.dgv = ns._Modulo.ui.BuildUp(Of nsControls.ndGriglia)(dgvControl).p

        'frmModType usato internamente da frmVista e frmModello x aprire M da V
        Me.frmModType = GetType(frmMMezziPrelievo)

        'fnSelectAll ecc.
        Me.dgv.ndDataSource = New nsControls.clsDataSourceSQL(nsClient.modAvvio.db, "select * from mezziPrelievo", 1000)

        'nome tabella principale x queryString (molte aree vista necessitano di id principale)
        Me.ndNomeTabella = "mezziPrelievo"

        'inizializza i controlli della Win.
        Me.fnInitializeControls(Me.dgv, Me.pnl, Me.mnu)

        'inizializza la griglia
        Me.dgv.fnInitialize(True)

        'opzionale default orderBy
        Me.dgv.setOrderBy(False, "targa")

        'sql dinamico
        Me.dgv.fnRefresh()

    End Sub

    ''' <summary>
    ''' personalizzazioni al comportamento
    ''' default che dipendono da us specifiche
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub fnMnuEliminaClick()

        ' Deletion keeps the frmModelloVista behaviour unchanged, with no extra rule for this
        ' list.
        MyBase.fnMnuEliminaClick()
    End Sub

    ''' <summary>
    ''' dati x sincronizzaz. di altre win aperte del medesimo
    ''' oggetto e magari modificati qui.
    ''' Es apro vista1 del target puntata e vista2 a cui
    ''' punta target.
    ''' Apro ora Doc M su vista1 ed inserisco target in doc.
    ''' Questo target appare in vista1 e non in vista2 causa 
    ''' ottimizzaz. per accessi db minimi (Join non fatta).
    ''' Chiudo ora Doc M che riporta o no reload di vista 2 a 
    ''' seconda del flag riportato di modifica da M a V.
    ''' </summary>
    ''' <param name="id"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub fnDataSync(ByVal id As Long)

        'come sopra ma lista
        l.mezziPrelievo.fnClear()

        'x semplicità se per qualche motivo ci sono stati cambiamenti su questa lista 
        'aggiorno tutto anche se questa win potrebbe non visualizzare gli oggetti cambiati. 
        'Per adesso rinuncio all'ottimizz.

        MyBase.fnDataSync(id)
    End Sub

#End Region

End Class
