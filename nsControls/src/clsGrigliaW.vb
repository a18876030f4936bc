' Keeps a pending copy of the row being edited in a grid so typed values can be checked before
' they reach the data source. Each change goes through setEditRowValue into s.editRow, where every
' column holds a converted value and a valid flag. fnRowValidating blocks the commit while any
' cell is invalid; otherwise it saves through iDataSourceW with insertRow or updateValues, and
' fnRowValidated then drops the buffer. While a row is in edit state, getValue and
' fnCellFormatting read this buffer instead of the data source. So the grid shows pending values
' and marks bad cells.
Imports System.Windows.Forms
Imports Microsoft.Practices.Unity
Imports ndCore.ndGridView
Imports ndCore.ndCoreClass
Imports ndCore.ndApplication
Imports ndSys.ndCoreClass
Imports ndSys.ndApplication
Imports ns.ndGen


Public Class clsGrigliaW
    Inherits clsGriglia

    Public Class clsStatoW
        Inherits clsGriglia.clsStato

        Public Class clsEditRow

            ''' <summary>
            ''' One buffered column value; valid is False when conversion failed and value then
            ''' holds the raw input.
            ''' </summary>
            Public Class clsCell
                Public value As Object
                Public valid As Boolean
                Public Sub New(ByVal value As Object, ByVal valid As Boolean)
                    Me.value = value
                    Me.valid = valid
                End Sub
            End Class

            Private myLstCell As Dictionary(Of String, clsCell)
            Public blnNewRow As Boolean
            Public Sub New(ByVal newRow As Boolean)
                blnNewRow = newRow
                myLstCell = New Dictionary(Of String, clsCell)(New clsCaseInsensitiveEqualityComparer)
            End Sub
            ''' <summary>
            ''' Adding the same column name twice throws from Dictionary.Add, so each column is
            ''' added once when the buffer is built.
            ''' </summary>
            Public Sub add(ByVal colName As String, ByVal value As Object, ByVal isValid As Boolean)
                myLstCell.Add(colName, New clsCell(value, isValid))
            End Sub
            ''' <summary>
            ''' Reading a column that was never added throws KeyNotFoundException; the buffer is
            ''' always filled with every grid column first.
            ''' </summary>
            Default Public Property item(ByVal colName As String) As clsCell
                Get
                    Return myLstCell(colName)
                End Get
                Set(ByVal value As clsCell)
                    myLstCell(colName) = value
                End Set
            End Property
            Public ReadOnly Property lstCell As Dictionary(Of String, clsCell)
                Get
                    Return myLstCell
                End Get
            End Property
            ''' <summary>
            ''' Copies only the values into a new dictionary and drops the valid flags; this is what
            ''' insertRow and updateValues receive.
            ''' </summary>
            Public Function getLstValue() As Dictionary(Of String, Object)
                Dim lstValue As New Dictionary(Of String, Object)(New clsCaseInsensitiveEqualityComparer)
                For Each de As KeyValuePair(Of String, clsCell) In myLstCell
                    lstValue.Add(de.Key, de.Value.value)
                Next
                Return lstValue
            End Function
            ''' <summary>
            ''' Example: cells A valid and B invalid give False here, which makes fnRowValidating
            ''' cancel.
            ''' </summary>
            Public Function isValid() As Boolean
                For Each de As KeyValuePair(Of String, clsCell) In myLstCell
                    If Not de.Value.valid Then Return False
                Next
                Return True
            End Function
        End Class

        Public editRow As clsEditRow

    End Class

    ''' <summary>
    ''' Casts the base state to clsStatoW; this only works after initialize has replaced _s.
    ''' </summary>
    Public Shadows ReadOnly Property s As clsStatoW
        Get
            Return DirectCast(Me._S, clsStatoW)
        End Get
    End Property

    ''' <summary>
    ''' Unity calls an InjectionMethod after building the object through the container.
    ''' </summary>
    <InjectionMethod> Public Overrides Sub initialize()
        _s = New clsStatoW
    End Sub

#Region "Editing"
    Friend Sub setEditRowValue(ByVal colName As String, ByVal rowIndex As Integer, ByVal value As Object)
        ' On the first edit of an existing row, every column is copied from the data source, with
        ' Nothing turned into DBNull and marked valid. A later update then sends the full row.
        If s.editRow Is Nothing Then
            s.editRow = New clsStatoW.clsEditRow(False) 'Riga in editing su riga già esistente
            For Each dc As DataGridViewColumn In _view.columns
                s.editRow.add(dc.Name, ns._object.nvl(ndDataSource.getValue(rowIndex, dc.Name), DBNull.Value), True)
            Next dc
        End If
        Try
            s.editRow(colName).value = fnConvert(colName, value)
            s.editRow(colName).valid = True
        Catch ex As InvalidCastException
            s.editRow(colName).value = value
            s.editRow(colName).valid = False
        Catch ex As OverflowException
            s.editRow(colName).value = value
            s.editRow(colName).valid = False
        End Try
    End Sub
    Friend Sub fnRowValidating(ByRef cancel As Boolean, ByVal rowIndex As Integer)
        If Not IsNothing(s.editRow) AndAlso Not s.editRow.isValid() Then
            cancel = True
        Else
            ' The commit is skipped while the row state is newRow; the buffer is kept.
            If Not IsNothing(s.editRow) AndAlso _view.getRowState(rowIndex) <> enRowState.newRow Then
                Dim ds As iDataSourceW = CType(ndDataSource, iDataSourceW)
                Dim esito As clsEsitoQry
                If s.editRow.blnNewRow Then
                    esito = ds.insertRow(s.editRow.getLstValue)
                Else
                    esito = ds.updateValues(rowIndex, s.editRow.getLstValue)
                End If
                ' A query error cancels validation so the row stays in edit, with its buffer, for
                ' another try.
                If esito.esito = enEsito.erroreQuery Then
                    MsgBox("Errore nel salvataggio: " & esito.msg, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Errore")
                    cancel = True
                End If
                _view.fnInvalidate(rowIndex)
            End If
        End If
    End Sub
    Friend Sub fnRowValidated()
        s.editRow = Nothing
    End Sub
    Friend Sub fnNewRowNeeded()
        s.editRow = New clsStatoW.clsEditRow(True)
        For Each dc As DataGridViewColumn In _view.columns
            s.editRow.add(dc.Name, DBNull.Value, True)
        Next dc
    End Sub
    ''' <summary>
    ''' Only edits of existing rows are dropped; a new-row buffer stays.
    ''' </summary>
    Friend Sub fnCancelRowEdit()
        If Not IsNothing(s.editRow) Then
            If Not s.editRow.blnNewRow Then
                s.editRow = Nothing
            End If
        End If

    End Sub
    Friend Sub fnUserDeletingRow(ByVal rowIndex As Integer, ByRef cancel As Boolean)
        Dim esito As New clsEsitoQry(enEsito.ok, "")
        If Not IsNothing(s.editRow) Then
            ' A new row not yet inserted has nothing to delete in the data source, so only the
            ' buffer is cleared.
            If Not s.editRow.blnNewRow Then
                esito = CType(ndDataSource, iDataSourceW).deleteRow(rowIndex)
            End If
            s.editRow = Nothing
        Else
            esito = CType(ndDataSource, iDataSourceW).deleteRow(rowIndex)
        End If
        If esito.esito = enEsito.erroreQuery Then
            MsgBox("Errore nell'eliminazione: " & esito.msg, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Errore")
            cancel = True
        End If
    End Sub

#End Region

    Public Overrides Function getValue(rowIndex As Integer, colName As String) As Object
        If Not IsNothing(s.editRow) AndAlso _view.getRowState(rowIndex) = enRowState.editRow Then
            Return s.editRow(colName).value
        Else
            Return MyBase.getValue(rowIndex, colName)
        End If
    End Function

    Protected Friend Overrides Sub setOrderBy(colName As String, blnAddOrderBy As Boolean)
        If _view.getRowState(_view.getSelectedRowIndex) = enRowState.editRow Then
            MsgBox("Attenzione: per eseguire l'operazione terminare la modifica della riga (premere il tasto 'Invio')", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Attenzione")
        Else
            MyBase.setOrderBy(colName, blnAddOrderBy)
        End If
    End Sub

    Friend Overrides Sub fnCellFormatting(e As clsCellFormattingEventArgs)
        ' Cells of the edited row get only the error mark and skip base formatting, valid cells
        ' included.
        If Not IsNothing(s.editRow) AndAlso _view.getRowState(e.rowIndex) = enRowState.editRow Then
            If Not s.editRow(e.colName).valid Then
                e.isError = True
            End If
        Else
            MyBase.fnCellFormatting(e)
        End If
    End Sub


End Class
