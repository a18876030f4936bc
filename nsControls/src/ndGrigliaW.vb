' Editable grid that hands row editing to a clsGrigliaW logic object taken from the Unity
' container. Grid event handlers shift row indices down by numRigheFiltro, the filter rows shown
' at the top, before calling the logic object. Filter rows are never passed on as data rows, and
' deleting one is refused. fnInitialize must run before any of these events, because each handler
' calls p.
Imports System.ComponentModel
Imports ndCore.ndMain
Imports Microsoft.Practices.Unity

Public Class ndGrigliaW
    Inherits ndGriglia

#Region "Initialize"

    ''' <summary>
    ''' Unity calls methods with this attribute when it builds the grid. A context menu is set only
    ''' if none was assigned, and the resolved logic object gets _view pointing back at this grid.
    ''' </summary>
    <InjectionMethod()>
    Public Overrides Sub fnInitialize()
        If IsNothing(Me.ContextMenuStrip) Then Me.ContextMenuStrip = cms
        p = ns._Modulo.ui.Resolve(Of clsGrigliaW)()
        p._view = Me

    End Sub

#End Region

#Region "Default + "

    Protected Overrides ReadOnly Property _readOnly() As Boolean
        Get
            Return False
        End Get
    End Property

#End Region

#Region "Properties"
    ''' <summary>
    ''' DefaultValue only changes the designer default; the property simply reads and writes the
    ''' base value.
    ''' </summary>
    <DefaultValue(True)>
    Public Shadows Property AllowUserToAddRows As Boolean
        Get
            Return MyBase.AllowUserToAddRows
        End Get
        Set(value As Boolean)
            MyBase.AllowUserToAddRows = value
        End Set
    End Property

    <DefaultValue(True)>
    Public Shadows Property AllowUserToDeleteRows() As Boolean
        Get
            Return MyBase.AllowUserToDeleteRows
        End Get
        Set(value As Boolean)
            MyBase.AllowUserToDeleteRows = value
        End Set
    End Property


#End Region

#Region "Methods eventi"


    ''' <summary>
    ''' With numRigheFiltro = 2, a value pushed into grid row 5 is stored in logic row 3. Pushes
    ''' into filter rows skip the logic object, but the base handler still runs.
    ''' </summary>
    Protected Overrides Sub OnCellValuePushed(e As System.Windows.Forms.DataGridViewCellValueEventArgs)

        Dim rowIndex As Integer = e.RowIndex
        Dim colName As String = Me.Columns(e.ColumnIndex).Name
        Dim value As Object = e.Value
        If rowIndex >= numRigheFiltro Then
            p.setEditRowValue(colName, e.RowIndex - numRigheFiltro, e.Value)

        End If

        MyBase.OnCellValuePushed(e)
    End Sub

    Protected Overrides Sub OnRowValidating(e As System.Windows.Forms.DataGridViewCellCancelEventArgs)

        ' Only data rows are validated by the logic object, with the same row offset as other
        ' handlers.
        If e.RowIndex >= numRigheFiltro Then p.fnRowValidating(e.Cancel, e.RowIndex - numRigheFiltro)

        MyBase.OnRowValidating(e)

    End Sub

    Protected Overrides Sub OnRowValidated(e As System.Windows.Forms.DataGridViewCellEventArgs)

        If e.RowIndex >= numRigheFiltro Then p.fnRowValidated()

        MyBase.OnRowValidated(e)

    End Sub

    Protected Overrides Sub OnNewRowNeeded(e As DataGridViewRowEventArgs)

        ' Forwarded without any row check, as is cancelling a row edit below.
        p.fnNewRowNeeded()

        MyBase.OnNewRowNeeded(e)

    End Sub


    Protected Overrides Sub OnCancelRowEdit(e As QuestionEventArgs)

        p.fnCancelRowEdit()


        MyBase.OnCancelRowEdit(e)

    End Sub

    Protected Overrides Sub OnUserDeletingRow(e As System.Windows.Forms.DataGridViewRowCancelEventArgs)

        ' Same offset as the other handlers, so grid row 4 is logic row 2.
        ' The filter rows above have no logic row and are not deleted.
        If e.Row.Index < numRigheFiltro Then e.Cancel = True Else p.fnUserDeletingRow(e.Row.Index - numRigheFiltro, e.Cancel)
        MyBase.OnUserDeletingRow(e)
    End Sub

#End Region

#Region "Properties object"


    ''' <summary>
    ''' Reads and writes the shared _p field, so base class code sees the same object; if _p holds
    ''' another type, the cast throws.
    ''' </summary>
    Public Shadows Property p() As clsGrigliaW
        Get
            Return CType(_p, clsGrigliaW)
        End Get
        Set(ByVal value As clsGrigliaW)
            _p = value
        End Set
    End Property

#End Region


End Class
