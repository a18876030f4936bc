''' <summary>
''' Describes one column of the data source: name, type, nullability, the filters it allows and its
''' position in each record.
''' </summary>
Public Class clsColInfo


    ''' <summary>
    ''' serve affinche questo nome possa essere salvato in un eventuale virtualKeyList
    ''' </summary>
    Public name As String

    ''' <summary>
    ''' tipo reale della colonna
    ''' </summary>
    Public type As ns.enType

    Public typeCategory As ns.enTypeCategory

    ''' <summary>
    ''' vero se la colonna accetta DBNull
    ''' </summary>
    Public nullable As Boolean


    ''' <summary>
    ''' lista dei filtri possibili da utilizzare.
    ''' una colonna stringa può ad esempio utilizzare '=' 'like' o '<' '>' ecc.
    ''' Rispetto al formato std del filtro la prima parte é sempre uguale al name della col
    ''' (per le colonne virtuali può contenere una qualsiasi formula con un dot '.' )
    ''' I tipi enFilterTyp individuano la seconda parte della stringa filtro.
    ''' consiglio di fare programmazione modulare per le funzioni di sworting creando
    ''' delle routine che gestiscano solo uno specifico tipo di colonna.
    ''' In questo caso sarà automatico anche gestire solo gli fnFilterTyp 
    ''' pertinenti alla colonna
    ''' </summary>
    Public lstFiltriDisponibili As New List(Of ns.ndEnum.enFilterType)

    ''' <summary>
    ''' indica l'indice di questa colonna nella vettore dei dati
    ''' </summary>
    Public idx As Integer

    Sub New(ByVal name As String, ByVal type As ns.enType, ByVal typeCategory As ns.enTypeCategory, ByVal nullable As Boolean, ByVal lstFiltriDisponibili As List(Of ns.ndEnum.enFilterType), ByVal idx As Integer)
        Me.name = name
        Me.type = type
        Me.typeCategory = typeCategory
        Me.nullable = nullable
        ' The list is stored as given, not copied, so later changes by the caller show up here.
        Me.lstFiltriDisponibili = lstFiltriDisponibili
        ' Index into each record's Object() array, e.g. deleteRow reads
        ' _records(row)(lstColInfo("id").idx).
        Me.idx = idx
    End Sub


End Class
