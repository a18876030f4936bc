'ATTENZIONE! Questa classe FUNZIONA se sono in modalità connessa. Se sono in modalità disconnessa occorre gestirsi altro.
Public Class clsEventArgs
    ''' <summary>
    ''' Holds the ndGrigliaMolti passed to the constructor and exposes it read-only through [me];
    ''' each subclass below passes it up through MyBase.New, so every argument object built on this
    ''' class carries it alongside its own fields.
    ''' </summary>
    Private _me As ndGrigliaMolti
    Public ReadOnly Property [me]() As ndGrigliaMolti
        Get
            Return _me
        End Get
    End Property

    ''' <summary>
    ''' The brackets let the keyword Me serve as the parameter and property name.
    ''' </summary>
    Public Sub New(ByVal [me] As ndGrigliaMolti)
        _me = [me]
    End Sub
End Class

''' <summary>
''' Like the other argument classes here, this one copies its constructor values into public
''' writable fields without validating them, so a handler can read them and can also overwrite them.
''' </summary>
Public Class clsCellIcoSfogliaClickEventArgs
    Inherits clsEventArgs
    Public rowIndex As Integer
    Public colName As String
    Public blnNewRow As Boolean
    Public Sub New(ByVal colName As String, ByVal rowIndex As Integer, ByVal blnNewRow As Boolean, ByVal [me] As ndGrigliaMolti)
        MyBase.New([me])
        Me.colName = colName
        Me.rowIndex = rowIndex
        Me.blnNewRow = blnNewRow
    End Sub
End Class
Public Class clsCellValuePushedEventArgs
    Inherits clsEventArgs
    Public rowIndex As Integer
    Public colName As String
    Public value As Object
    Public Sub New(ByVal colName As String, ByVal rowIndex As Integer, ByVal value As Object, ByVal [me] As ndGrigliaMolti)
        MyBase.New([me])
        Me.colName = colName
        Me.rowIndex = rowIndex
        Me.value = value
    End Sub
End Class

''' <summary>
''' Unlike most classes here, the constructor takes [me] before the MouseEventArgs e rather than
''' last, so positional calls must follow that order; clsMouseUpEventArgs has the same shape.
''' </summary>
Public Class clsMouseDownEventArgs
    Inherits clsEventArgs
    Public rowIndex As Integer
    Public colName As String
    Public e As System.Windows.Forms.MouseEventArgs
    Public Sub New(ByVal colName As String, ByVal rowIndex As Integer, ByVal [me] As ndGrigliaMolti, ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.New([me])
        Me.colName = colName
        Me.rowIndex = rowIndex
        Me.e = e
    End Sub
End Class
Public Class clsMouseUpEventArgs
    Inherits clsEventArgs
    Public rowIndex As Integer
    Public colName As String
    Public e As System.Windows.Forms.MouseEventArgs
    Public Sub New(ByVal colName As String, ByVal rowIndex As Integer, ByVal [me] As ndGrigliaMolti, ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.New([me])
        Me.colName = colName
        Me.rowIndex = rowIndex
        Me.e = e
    End Sub
End Class

''' <summary>
''' Both value and newValue are stored as Object, and both stay writable after construction.
''' </summary>
Public Class clsCellParsingEventArgs
    Inherits clsEventArgs
    Public rowIndex As Integer
    Public colName As String
    Public value As Object
    Public newValue As Object
    Public Sub New(ByVal colName As String, ByVal rowIndex As Integer, ByVal value As Object, ByVal newValue As Object, ByVal [me] As ndGrigliaMolti)
        MyBase.New([me])
        Me.colName = colName
        Me.rowIndex = rowIndex
        Me.value = value
        Me.newValue = newValue
    End Sub
End Class

Public Class clsRowEnterEventArgs
    Inherits clsEventArgs
    Public rowIndex As Integer
    Public isNewRow As Boolean
    Public Sub New(ByVal rowIndex As Integer, ByVal isNewRow As Boolean, ByVal [me] As ndGrigliaMolti)
        MyBase.New([me])
        Me.rowIndex = rowIndex
        Me.isNewRow = isNewRow
    End Sub
End Class

''' <summary>
''' The constructor takes colIndex before rowIndex, which reverses the field order, so swapping the
''' two integers still compiles without error.
''' </summary>
Public Class clsEditingControlShowingEventArgs
    Inherits clsEventArgs
    Public rowIndex As Integer
    Public colIndex As Integer
    Public colName As String
    Public cellStyle As DataGridViewCellStyle
    Public control As Control
    Public Sub New(ByVal colIndex As Integer, ByVal rowIndex As Integer, ByVal colName As String, ByVal cellStyle As DataGridViewCellStyle, ByVal control As Control, ByVal [me] As ndGrigliaMolti)
        MyBase.New([me])
        Me.colIndex = colIndex
        Me.rowIndex = rowIndex
        Me.colName = colName
        Me.cellStyle = cellStyle
        Me.control = control
    End Sub
End Class



''' <summary>
''' Stores the Long id and the DataRow exactly as given; nothing here ties one to the other.
''' </summary>
Public Class clsDeletedRowEventArgs
    Inherits clsEventArgs
    Public id As Long
    Public dr As DataRow
    Public Sub New(ByVal id As Long, ByVal dr As DataRow, ByVal [me] As ndGrigliaMolti)
        MyBase.New([me])
        Me.id = id
        Me.dr = dr
    End Sub
End Class

Public Class clsUserAddedRowEventArgs
    Inherits clsEventArgs
    Public dr As DataRow
    Public Sub New(ByVal dr As DataRow, ByVal [me] As ndGrigliaMolti)
        MyBase.New([me])
        Me.dr = dr
    End Sub
End Class

''' <summary>
''' value starts as the constructor argument and, being a public field, can be replaced by a
''' handler.
''' </summary>
Public Class clsDefaultValueNeededEventArgs
    Inherits clsEventArgs
    Public colName As String
    Public value As Object
    Public Sub New(ByVal colName As String, ByVal value As Object, ByVal [me] As ndGrigliaMolti)
        MyBase.New([me])
        Me.colName = colName
        Me.value = value
    End Sub
End Class

''' <summary>
''' The constructor order differs from the field order: dr comes first, then colName, value and
''' [me].
''' </summary>
Public Class clsCellEmptyValueNeededEventArgs
    Inherits clsEventArgs
    Public colName As String
    Public dr As DataRow
    Public value As Object

    Public Sub New(ByVal dr As DataRow, ByVal colName As String, ByVal value As Object, ByVal [me] As ndGrigliaMolti)
        MyBase.New([me])
        Me.dr = dr
        Me.colName = colName
        Me.value = value
    End Sub
End Class

''' <summary>
''' VB allows only one base class, so this type inherits clsCellFormattingEventArgs and repeats the
''' private _me field and read-only [me] property of clsEventArgs itself; every other constructor
''' argument goes to the base.
''' </summary>
Public Class clsCellFormattingGMEventArgs
    Inherits clsCellFormattingEventArgs
    Private _me As ndGrigliaMolti
    Public ReadOnly Property [me]() As ndGrigliaMolti
        Get
            Return _me
        End Get
    End Property
    Public Sub New(ByVal cellStyle As DataGridViewCellStyle, ByVal colName As String, ByVal desideredType As Type, ByVal formattingApplied As Boolean, ByVal rowIndex As Integer, ByVal value As Object, ByVal isNewRow As Boolean, ByVal [me] As ndGrigliaMolti)
        MyBase.New(cellStyle, colName, desideredType, formattingApplied, rowIndex, value, isNewRow)
        Me._me = [me]
    End Sub

End Class

Public Class clsOrderByCompareEventArgs
    Inherits clsEventArgs
    ''' <summary>
    ''' The three comparison outcomes use -1, 0 and 1, while notImplement is -2, outside that range.
    ''' </summary>
    Public Enum enOrderByCompareRis
        dr1MinDr2 = -1
        dr1EqDr2 = 0
        dr1MagDr2 = 1
        notImplement = -2
    End Enum
    Public dr1 As DataRow = Nothing
    Public dr2 As DataRow = Nothing
    Public colName As String
    ''' <summary>
    ''' ris starts at notImplement and keeps that value unless a handler assigns it, so a reader can
    ''' tell an unanswered comparison from a real result.
    ''' </summary>
    Public ris As enOrderByCompareRis = enOrderByCompareRis.notImplement


    Public Sub New(ByVal dr1 As DataRow, ByVal dr2 As DataRow, ByVal colName As String, ByVal [me] As ndGrigliaMolti)
        MyBase.New([me])
        Me.dr1 = dr1
        Me.dr2 = dr2
        Me.colName = colName
    End Sub
End Class

''' <summary>
''' Bundles the ContextMenuStrip with the admin flag and the row and column it concerns; note that
''' the constructor places isNewRow before cms.
''' </summary>
Public Class clsCmsOpeningArgs
    Inherits clsEventArgs
    Public admin As Boolean
    Public rowIndex As Integer
    Public colName As String
    Public cms As ContextMenuStrip
    Public isNewRow As Boolean

    Public Sub New(ByVal admin As Boolean, ByVal rowIndex As Integer, ByVal colName As String, ByVal isNewRow As Boolean, ByVal cms As ContextMenuStrip, ByVal [me] As ndGrigliaMolti)
        MyBase.New([me])
        Me.admin = admin
        Me.isNewRow = isNewRow
        Me.cms = cms
        Me.rowIndex = rowIndex
        Me.colName = colName
    End Sub

End Class

''' <summary>
''' A bare holder for a Long id, with no constructor or behaviour.
''' </summary>
Public Class clsRow
    Public id As Long
End Class

''' <summary>
''' A plain row, column and new-row triple; unlike the argument classes above, it has no base class
''' and carries no ndGrigliaMolti.
''' </summary>
Public Class clsContextMenuInfoRis
    Public rowIndex As Integer
    Public colName As String
    Public isNewRow As Boolean

    Public Sub New(ByVal rowIndex As Integer, ByVal colName As String, ByVal isNewRow As Boolean)
        Me.rowIndex = rowIndex
        Me.colName = colName
        Me.isNewRow = isNewRow
    End Sub
End Class
