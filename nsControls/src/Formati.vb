' Keeps a registry of value formatters keyed by integer id, each tagged with a category and a
' description, and dispatches formatting requests to the formatter stored under a given id. The
' constructor registers the built-in formatters, and callers can register more through addFormatP.
' lstFormat lets a caller list the formatters of one category, for example to offer them as
' choices. A grid cell is formatted by passing its id to fnFormatCell, which hands the event args
' to the formatter; the formatter overwrites e.value with the formatted result and may also change
' the cell style.
Imports ns

Public Class clsFormatGest
    ''' <summary>
    ''' Sorted by id, so enumeration always runs in ascending id order; ids must be unique because
    ''' SortedList.Add throws on a duplicate key.
    ''' </summary>
    Dim myLstFormat As New SortedList(Of Integer, iFormat)
    ''' <summary>
    ''' Built-in ids are grouped by category: 1–2 text, 1001–1003 integer, 2001–2021 decimal,
    ''' 3001–3003 date/time.
    ''' </summary>
    Sub New()
        addFormat(1, New txtLower, enTypeCategory.testo, "Tutto minuscolo")
        addFormat(2, New txtUpper, enTypeCategory.testo, "Tutto maiuscolo")
        addFormat(1001, New intSepMigliaia, enTypeCategory.numero, "Separatore migliaia")
        addFormat(1002, New intNoSepMigliaia, enTypeCategory.numero, "No separatore migliaia")
        addFormat(1003, New intKBsenzaDecimali, enTypeCategory.numero, "in KB senza decimali")
        addFormat(2001, New decValutaSenzaEuro, enTypeCategory.decimale, "Valuta senza €")
        addFormat(2002, New decNumeroDecimale, enTypeCategory.decimale, "Numero decimale")
        addFormat(2003, New decNumeroDecimaleConSepMigl, enTypeCategory.decimale, "Numero decimale con separatore migliaia")
        addFormat(2004, New decValutaSenzaEuroRossoNeg, enTypeCategory.decimale, "Valuta senza € (rosso se neg.)")
        addFormat(2005, New decValutaSenzaEuroSenzaZero, enTypeCategory.decimale, "Valuta senza € (non visualizza lo 0)")
        addFormat(2011, New decPercentuale, enTypeCategory.decimale, "Percentuale: 10%")
        addFormat(2012, New decPercentuale00, enTypeCategory.decimale, "Percentuale: 10.00%")
        addFormat(2021, New dec2DecimalioPiu, enTypeCategory.decimale, "2 decimali o più: 0,00 1,20 1,234 1,2345")
        addFormat(3001, New datOreMinuti, enTypeCategory.datatime, "Data Ore.Minuti (d/MM/yyyy HH.mm)")
        addFormat(3002, New oreMinutiHHmm, enTypeCategory.datatime, "Ore.Minuti (HH.mm)")
        addFormat(3003, New oreMinutiHmm, enTypeCategory.datatime, "Ore.Minuti (H.mm)")
    End Sub
    ''' <summary>
    ''' Copies id, category and description onto the formatter before storing it, so the object
    ''' carries its own key and metadata.
    ''' </summary>
    Private Sub addFormat(id As Integer, format As iFormat, tipo As enTypeCategory, descr As String)
        format.id = id
        format.tipo = tipo
        format.descr = descr
        myLstFormat.Add(id, format)
    End Sub
    ''' <summary>
    ''' Stores the formatter under id + 1000000, keeping caller ids clear of the built-in range;
    ''' passing id 5 stores it under 1000005, which is the id later calls to fnFormatCell or
    ''' fnFormatValue must use.
    ''' </summary>
    Public Sub addFormatP(id As Integer, format As iFormat, tipo As enTypeCategory, descr As String)
        format.id = id + 1000000
        format.tipo = tipo
        format.descr = descr
        myLstFormat.Add(format.id, format)
    End Sub
    ''' <summary>
    ''' Builds a new list on each read, filtered by category and ordered by id because it walks the
    ''' SortedList values.
    ''' </summary>
    Public ReadOnly Property lstFormat(tipo As enTypeCategory) As List(Of iFormat)
        Get
            Dim lst As New List(Of iFormat)
            Dim v As iFormat
            For Each v In myLstFormat.Values
                If v.tipo = tipo Then lst.Add(v)
            Next
            Return lst
        End Get
    End Property
    ''' <summary>
    ''' Looks up by exact key, so an id that was never registered raises KeyNotFoundException from
    ''' the SortedList indexer.
    ''' </summary>
    Public Sub fnFormatCell(id As Integer, dgv As DataGridView, e As clsCellFormattingEventArgs)
        myLstFormat.Item(id).formatCell(dgv, e)
    End Sub
    ''' <summary>
    ''' Same lookup as fnFormatCell but returns the formatted value instead of writing it into event
    ''' args.
    ''' </summary>
    Public Function fnFormatValue(id As Integer, value As Object) As Object
        Return myLstFormat.Item(id).formatValue(value)
    End Function
    ''' <summary>
    ''' Each nested formatter follows one pattern: formatCell replaces e.value with
    ''' formatValue(e.value), and formatValue turns Nothing or DBNull into an empty string.
    ''' </summary>
    Private Class txtLower
        Inherits clsFormat
        Public Overrides Sub formatCell(dgv As DataGridView, e As clsCellFormattingEventArgs)
            e.value = formatValue(e.value)
        End Sub
        Public Overrides Function formatValue(value As Object) As Object
            ' The empty Then branch lets non-null values fall through to the formatting line; only
            ' Nothing or DBNull returns early.
            If Not IsNothing(value) AndAlso Not IsDBNull(value) Then
            Else
                Return ""
            End If
            ' The value is cast straight to String, so this formatter expects text cells.
            Return DirectCast(value, String).ToLower
        End Function
    End Class
    Private Class txtUpper
        Inherits clsFormat
        Public Overrides Sub formatCell(dgv As DataGridView, e As clsCellFormattingEventArgs)
            e.value = formatValue(e.value)
        End Sub
        Public Overrides Function formatValue(value As Object) As Object
            If Not IsNothing(value) AndAlso Not IsDBNull(value) Then
            Else
                Return ""
            End If
            Return DirectCast(value, String).ToUpper
        End Function
    End Class
    Private Class intSepMigliaia
        Inherits clsFormat
        Public Overrides Sub formatCell(dgv As DataGridView, e As clsCellFormattingEventArgs)
            e.value = formatValue(e.value)
        End Sub
        Public Overrides Function formatValue(value As Object) As Object
            If Not IsNothing(value) AndAlso Not IsDBNull(value) Then
            Else
                Return ""
            End If
            ' Grouping with at least one digit; with comma grouping, 1234567 becomes "1,234,567"
            ' and 0 becomes "0". Separators follow the current culture.
            Return String.Format("{0:#,0}", value)
        End Function
    End Class
    Private Class intNoSepMigliaia
        Inherits clsFormat
        Public Overrides Sub formatCell(dgv As DataGridView, e As clsCellFormattingEventArgs)
            e.value = formatValue(e.value)
        End Sub
        Public Overrides Function formatValue(value As Object) As Object
            If Not IsNothing(value) AndAlso Not IsDBNull(value) Then
            Else
                Return ""
            End If
            ' With no required digit, 1234 becomes "1234" but 0 becomes an empty string.
            Return String.Format("{0:#}", value)
        End Function
    End Class
    Private Class intKBsenzaDecimali
        Inherits clsFormat
        Public Overrides Sub formatCell(dgv As DataGridView, e As clsCellFormattingEventArgs)
            e.value = formatValue(e.value)
        End Sub
        Public Overrides Function formatValue(value As Object) As Object
            If Not IsNothing(value) AndAlso Not IsDBNull(value) Then
            Else
                Return ""
            End If
            ' The late-bound division yields a fractional result that the format rounds; 1048576
            ' bytes gives 1024 and prints "1,024 KB".
            Return String.Format("{0:#,0 KB}", value / 1024)
        End Function
    End Class
    Private Class decValutaSenzaEuro
        Inherits clsFormat
        Public Overrides Sub formatCell(dgv As DataGridView, e As clsCellFormattingEventArgs)
            e.value = formatValue(e.value)
        End Sub
        Public Overrides Function formatValue(value As Object) As Object
            If Not IsNothing(value) AndAlso Not IsDBNull(value) Then
            Else
                Return ""
            End If
            ' Always two decimals with grouping: 1234.5 becomes "1,234.50".
            Return String.Format("{0:#,0.00}", value)
        End Function
    End Class
    Private Class decNumeroDecimale
        Inherits clsFormat
        Public Overrides Sub formatCell(dgv As DataGridView, e As clsCellFormattingEventArgs)
            e.value = formatValue(e.value)
        End Sub
        Public Overrides Function formatValue(value As Object) As Object
            If Not IsNothing(value) AndAlso Not IsDBNull(value) Then
            Else
                Return ""
            End If
            ' Up to eleven optional decimals and no required integer digit, so 1.5 becomes "1.5",
            ' 0.5 becomes ".5" and 0 becomes an empty string.
            Return String.Format("{0:#.###########}", value)
        End Function
    End Class
    Private Class decNumeroDecimaleConSepMigl
        Inherits clsFormat
        Public Overrides Sub formatCell(dgv As DataGridView, e As clsCellFormattingEventArgs)
            e.value = formatValue(e.value)
        End Sub
        Public Overrides Function formatValue(value As Object) As Object
            If Not IsNothing(value) AndAlso Not IsDBNull(value) Then
            Else
                Return ""
            End If
            ' Same as the plain decimal format but with grouping; 1234.5 becomes "1,234.5".
            Return String.Format("{0:#,#.###########}", value)
        End Function
    End Class
    Private Class decValutaSenzaEuroRossoNeg
        Inherits clsFormat
        Public Overrides Sub formatCell(dgv As DataGridView, e As clsCellFormattingEventArgs)
            ' The sign test reads the raw value, so it must run before e.value is overwritten by
            ' the formatted string; only the fore colour is changed, and the text uses the same
            ' pattern as the other currency format.
            If _object.nvl(e.value, 0) < 0 Then
                e.cellStyle.ForeColor = Color.Red
            End If
            e.value = formatValue(e.value)
        End Sub
        Public Overrides Function formatValue(value As Object) As Object
            If Not IsNothing(value) AndAlso Not IsDBNull(value) Then
            Else
                Return ""
            End If
            Return String.Format("{0:#,0.00}", value)
        End Function
    End Class
    Private Class decValutaSenzaEuroSenzaZero
        Inherits clsFormat
        Public Overrides Sub formatCell(dgv As DataGridView, e As clsCellFormattingEventArgs)
            e.value = formatValue(e.value)
        End Sub
        Public Overrides Function formatValue(value As Object) As Object
            ' OrElse short-circuits, so CDec is reached only for a non-null value; a zero amount
            ' is shown blank instead of "0.00".
            If IsNothing(value) OrElse IsDBNull(value) OrElse CDec(value) = 0 Then
                Return ""
            End If
            Return String.Format("{0:#,0.00}", value)
        End Function
    End Class
    Private Class decPercentuale
        Inherits clsFormat
        Public Overrides Sub formatCell(dgv As DataGridView, e As clsCellFormattingEventArgs)
            e.value = formatValue(e.value)
        End Sub
        Public Overrides Function formatValue(value As Object) As Object
            If Not IsNothing(value) AndAlso Not IsDBNull(value) Then
            Else
                Return ""
            End If
            ' The percent specifier multiplies by 100, so 0.1 becomes "10%" and 0.125 rounds to
            ' "13%".
            Return String.Format("{0:0%}", value)
        End Function
    End Class
    Private Class decPercentuale00
        Inherits clsFormat
        Public Overrides Sub formatCell(dgv As DataGridView, e As clsCellFormattingEventArgs)
            e.value = formatValue(e.value)
        End Sub
        Public Overrides Function formatValue(value As Object) As Object
            If Not IsNothing(value) AndAlso Not IsDBNull(value) Then
            Else
                Return ""
            End If
            ' Also multiplied by 100, keeping two decimals: 0.1234 becomes "12.34%".
            Return String.Format("{0:0.00%}", value)
        End Function
    End Class
    Private Class dec2DecimalioPiu
        Inherits clsFormat
        Public Overrides Sub formatCell(dgv As DataGridView, e As clsCellFormattingEventArgs)
            e.value = formatValue(e.value)
        End Sub
        Public Overrides Function formatValue(value As Object) As Object
            If Not IsNothing(value) AndAlso Not IsDBNull(value) Then
            Else
                Return ""
            End If
            ' Two decimals are always shown and up to seven more only when present: 1.2 gives
            ' "1.20", 1.2345 gives "1.2345".
            Return String.Format("{0:#,0.00#######}", value)
        End Function
    End Class
    Private Class datOreMinuti
        Inherits clsFormat
        Public Overrides Sub formatCell(dgv As DataGridView, e As clsCellFormattingEventArgs)
            e.value = formatValue(e.value)
        End Sub
        Public Overrides Function formatValue(value As Object) As Object
            If Not IsNothing(value) AndAlso Not IsDBNull(value) Then
            Else
                Return ""
            End If
            ' In a custom date format the dot is a literal, so a date of 5 March at 14:07 prints
            ' "5/03/yyyy 14.07" with the year filled in.
            Return String.Format("{0:d/MM/yyyy HH.mm}", value)
        End Function
    End Class
    Private Class oreMinutiHHmm
        Inherits clsFormat
        Public Overrides Sub formatCell(dgv As DataGridView, e As clsCellFormattingEventArgs)
            e.value = formatValue(e.value)
        End Sub
        Public Overrides Function formatValue(value As Object) As Object
            If Not IsNothing(value) AndAlso Not IsDBNull(value) Then
            Else
                Return ""
            End If
            ' A TimeSpan does not accept the HH and mm date specifiers, so its ticks are turned
            ' into a DateTime on day one; a span of 9 hours 5 minutes then prints "09.05".
            If TypeOf value Is TimeSpan Then
                Dim ts As TimeSpan = DirectCast(value, TimeSpan)
                Dim dt As New DateTime(ts.Ticks)
                value = dt
            End If
            Return String.Format("{0:HH.mm}", value)
        End Function
    End Class
    Private Class oreMinutiHmm
        Inherits clsFormat
        Public Overrides Sub formatCell(dgv As DataGridView, e As clsCellFormattingEventArgs)
            e.value = formatValue(e.value)
        End Sub
        Public Overrides Function formatValue(value As Object) As Object
            If Not IsNothing(value) AndAlso Not IsDBNull(value) Then
            Else
                Return ""
            End If
            ' Same TimeSpan conversion as the HH.mm formatter; with H the hour has no leading
            ' zero, so 9 hours 5 minutes prints "9.05".
            If TypeOf value Is TimeSpan Then
                Dim ts As TimeSpan = DirectCast(value, TimeSpan)
                Dim dt As New DateTime(ts.Ticks)
                value = dt
            End If
            Return String.Format("{0:H.mm}", value)
        End Function
    End Class
End Class
Public MustInherit Class clsFormat
    Implements iFormat
    Private myId As Integer
    Private myTipo As enTypeCategory
    Private myDescr As String
    Public MustOverride Sub formatCell(dgv As System.Windows.Forms.DataGridView, e As clsCellFormattingEventArgs) Implements iFormat.formatCell
    Public MustOverride Function formatValue(value As Object) As Object Implements iFormat.formatValue
    Property descr As String Implements iFormat.descr
        Get
            Return myDescr
        End Get
        Set(value As String)
            myDescr = value
        End Set
    End Property
    Property id As Integer Implements iFormat.id
        Get
            Return myId
        End Get
        Set(value As Integer)
            myId = value
        End Set
    End Property
    Property tipo As enTypeCategory Implements iFormat.tipo
        Get
            Return myTipo
        End Get
        Set(value As enTypeCategory)
            myTipo = value
        End Set
    End Property
End Class
