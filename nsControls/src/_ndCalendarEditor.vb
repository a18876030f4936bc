' Provides a date cell for a DataGridView that edits either in the grid's plain text box or in a
' DateTimePicker-based editing control, chosen per click. A mouse click in the rightmost 20 pixels
' of the column switches the cell's EditType to the picker and queues F4 to open its calendar. Any
' other click switches back to the text box, and leaving the cell also resets it to the text box.
' In ndGrigliaW and ndGrigliaMolti grids the cell paints a drop-down glyph in that 20-pixel strip,
' and its right padding is toggled between 20 and 0 to fit around the glyph. The editing flag, set
' in InitializeEditingControl and cleared in DetachEditingControl, tells PositionEditingControl
' when to change that padding.
Option Explicit On
Option Strict On
Imports System
Imports System.Drawing
Imports System.Windows.Forms

Public Class ndCalendarCell
    Inherits System.Windows.Forms.DataGridViewTextBoxCell

    ''' <summary>
    ''' True from InitializeEditingControl until DetachEditingControl; PositionEditingControl
    ''' changes the padding only while it is set.
    ''' </summary>
    Public editing As Boolean = False
    ''' <summary>
    ''' The editing control type the grid creates for the next edit, returned by EditType;
    ''' OnMouseClick sets it from the click position and OnLeave resets it to the text box.
    ''' </summary>
    Public editControlType As Type = GetType(DataGridViewTextBoxEditingControl)

    Public Sub New()
        ' Values are displayed with the "d" short-date format and stored as Date, as ValueType
        ' reports.
        Style.Format = "d"
        Style.Alignment = DataGridViewContentAlignment.MiddleCenter
        ' A newly constructed cell belongs to no grid, so DataGridView is Nothing here and the
        ' zero-padding branch is the one taken; OnDataGridViewChanged sets the right padding once
        ' the cell joins a grid.
        If TypeOf DataGridView Is ndGrigliaW Then
            Dim padding As New Padding(0, 0, 20, 0)
            Style.Padding = padding
        Else
            Dim padding As New Padding(0, 0, 0, 0)
            Style.Padding = padding
        End If
    End Sub

    Protected Overrides Sub OnDataGridViewChanged()
        MyBase.OnDataGridViewChanged()
        ' The same grids as Paint draws the glyph in.
        If TypeOf DataGridView Is ndGrigliaW OrElse TypeOf DataGridView Is ndGrigliaMolti Then
            ' Reserves 20 pixels on the right so the formatted text does not run under the glyph.
            Style.Padding = New Padding(0, 0, 20, 0)
        End If
    End Sub

    Protected Overrides Sub OnLeave(ByVal rowIndex As Integer, ByVal throughMouseClick As Boolean)
        ' The next edit in this cell starts as a text box unless a click on the glyph strip
        ' selects the picker again.
        editControlType = GetType(System.Windows.Forms.DataGridViewTextBoxEditingControl)
        MyBase.OnLeave(rowIndex, throughMouseClick)
    End Sub

    Public Overrides Sub InitializeEditingControl(ByVal rowIndex As Integer, ByVal initialFormattedValue As Object, ByVal dataGridViewCellStyle As DataGridViewCellStyle)
        ' Mono's base puts a text box of its own in the grid in place of the picker (disposing it);
        ' there the grid itself gives the picker its style.
        If editControlType IsNot GetType(ndCalendarEditingControl) OrElse Type.GetType("Mono.Runtime") Is Nothing Then
            MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)
        End If

        ' The text-box path matches the type by name and the picker path by type identity; either
        ' way a DBNull value becomes empty text.
        If editControlType.Name = "DataGridViewTextBoxEditingControl" Then
            Dim textbox As System.Windows.Forms.DataGridViewTextBoxEditingControl = CType(DataGridView.EditingControl, System.Windows.Forms.DataGridViewTextBoxEditingControl)
            If IsDBNull(Me.Value) Then
                textbox.Text = ""
            Else
                ' A non-null value is shown in the same short-date format used for display.
                textbox.Text = Format(Me.Value, "d")
            End If
        ElseIf editControlType Is GetType(ndCalendarEditingControl) Then
            Dim caledit As ndCalendarEditingControl = CType(DataGridView.EditingControl, ndCalendarEditingControl)
            If IsDBNull(Me.Value) Then
                caledit.Text = ""
            Else
                Try
                    ' A value that cannot be converted to Date is ignored, and the picker keeps
                    ' whatever value it already had.
                    caledit.Value = CType(Me.Value, Date)
                Catch ex As Exception
                End Try
            End If
        End If
        ' Marks the edit as active for PositionEditingControl.
        editing = True
    End Sub

    Public Overrides Sub PositionEditingControl(ByVal setLocation As Boolean, ByVal setSize As Boolean, ByVal cellBounds As System.Drawing.Rectangle, ByVal cellClip As System.Drawing.Rectangle, ByVal cellStyle As System.Windows.Forms.DataGridViewCellStyle, ByVal singleVerticalBorderAdded As Boolean, ByVal singleHorizontalBorderAdded As Boolean, ByVal isFirstDisplayedColumn As Boolean, ByVal isFirstDisplayedRow As Boolean)
        ' While editing, the picker case sets zero padding and the text-box case keeps 20 pixels
        ' on the right. The padding goes on the cell's own Style before the base positions the
        ' control.
        If editing = True Then
            If editControlType Is GetType(ndCalendarEditingControl) Then
                Dim padding As New Padding(0, 0, 0, 0)
                Style.Padding = padding
            Else
                Dim padding As New Padding(0, 0, 20, 0)
                Style.Padding = padding
            End If
        End If
        MyBase.PositionEditingControl(setLocation, setSize, cellBounds, cellClip, cellStyle, singleVerticalBorderAdded, singleHorizontalBorderAdded, isFirstDisplayedColumn, isFirstDisplayedRow)
    End Sub

    Public Overrides ReadOnly Property EditType() As Type
        Get
            Return editControlType
        End Get
    End Property
    Public Overrides ReadOnly Property ValueType() As Type
        Get
            ' The base parser converts edited text to this type, so text that is not a date makes
            ' ParseFormattedValue fall back to DBNull.
            Return GetType(Date)
        End Get
    End Property
    Protected Overrides Sub Paint(ByVal graphics As System.Drawing.Graphics, ByVal clipBounds As System.Drawing.Rectangle, ByVal cellBounds As System.Drawing.Rectangle, ByVal rowIndex As Integer, ByVal cellState As DataGridViewElementStates, ByVal value As Object, ByVal formattedValue As Object, ByVal errorText As String, ByVal cellStyle As DataGridViewCellStyle, ByVal advancedBorderStyle As DataGridViewAdvancedBorderStyle, ByVal paintParts As DataGridViewPaintParts)

        MyBase.Paint(graphics, clipBounds, cellBounds, rowIndex, cellState, value, formattedValue, errorText, cellStyle, advancedBorderStyle, paintParts)
        If TypeOf Me.DataGridView Is ndGrigliaW OrElse TypeOf Me.DataGridView Is ndGrigliaMolti Then

            ' The glyph box sits inside the 20-pixel right strip: for a cell spanning x=100 to
            ' 200, the 17x19 box starts at x=180, one pixel below the top.
            Dim glyphBounds As Rectangle = New Rectangle(cellBounds.Right - 20, cellBounds.Top + 1, 17, 19)
            If Application.RenderWithVisualStyles Then
                ComboBoxRenderer.DrawDropDownButton(graphics, glyphBounds, System.Windows.Forms.VisualStyles.ComboBoxState.Normal)
            Else
                ' Without visual styles a triangle is drawn by hand. It runs from pt across 8
                ' pixels, with its tip 4 across and 5 down, and is white on a selected cell and
                ' black otherwise.
                Dim pt As System.Drawing.PointF = New System.Drawing.PointF(glyphBounds.X + 4, glyphBounds.Y + 4)
                If (cellState And DataGridViewElementStates.Selected) > 0 Then
                    graphics.FillPolygon(Brushes.White, New System.Drawing.PointF() {pt, New System.Drawing.PointF(pt.X + 8, pt.Y), New System.Drawing.PointF(pt.X + 4, pt.Y + 5)})
                Else
                    graphics.FillPolygon(Brushes.Black, New System.Drawing.PointF() {pt, New System.Drawing.PointF(pt.X + 8, pt.Y), New System.Drawing.PointF(pt.X + 4, pt.Y + 5)})
                End If
            End If
        End If
    End Sub


    Public Overrides Sub DetachEditingControl()
        MyBase.DetachEditingControl()
        ' Clears the edit flag and restores the 20-pixel right padding whether or not the picker
        ' was used.
        editing = False
        Dim padding As New Padding(0, 0, 20, 0)
        Style.Padding = padding
    End Sub

    Protected Overrides Sub OnMouseClick(ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs)
        MyBase.OnMouseClick(e)
        ' Kept before editControlType changes, so the code can tell whether an open edit is using
        ' the text box.
        Dim old As String = editControlType.Name
        ' e.X is relative to the cell. With a column 100 pixels wide, a click at X=85 exceeds 80
        ' and selects the picker, while a click at X=50 selects the text box.
        If e.X > (Me.DataGridView.Columns(Me.ColumnIndex).Width - 20) Then
            editControlType = GetType(ndCalendarEditingControl)
            If editing = True Then
                ' An open text-box edit must be ended and restarted so the grid builds the picker
                ' from the new EditType. SendKeys.Send does not wait for F4 to be handled, so the
                ' picker created by BeginEdit receives it and opens its calendar.
                If old = "DataGridViewTextBoxEditingControl" Then
                    DataGridView.EndEdit()
                    System.Windows.Forms.SendKeys.Send("{F4}")
                    DataGridView.BeginEdit(True)
                Else
                    ' The picker is already the editing control, so only F4 is sent to it.
                    System.Windows.Forms.SendKeys.Send("{F4}")
                End If
            Else
                ' F4 is queued before BeginEdit but is handled afterwards, once the picker exists
                ' to receive it.
                System.Windows.Forms.SendKeys.Send("{F4}")
                DataGridView.BeginEdit(True)
            End If
        Else
            ' A click anywhere else in the cell starts a text-box edit.
            editControlType = GetType(System.Windows.Forms.DataGridViewTextBoxEditingControl)
            DataGridView.BeginEdit(True)
        End If
    End Sub
    ''' <summary>
    ''' The override has an empty body, so a double click does nothing here, not even the base
    ''' handling.
    ''' </summary>
    Protected Overrides Sub OnMouseDoubleClick(ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs)
    End Sub

    Public Overrides Function ParseFormattedValue(ByVal formattedValue As Object, ByVal cellStyle As DataGridViewCellStyle, ByVal formattedValueTypeConverter As System.ComponentModel.TypeConverter, ByVal valueTypeConverter As System.ComponentModel.TypeConverter) As Object
        ' Surrounding whitespace is removed before parsing.
        formattedValue = CType(formattedValue, String).Trim()
        Try
            Return MyBase.ParseFormattedValue(formattedValue, cellStyle, formattedValueTypeConverter, valueTypeConverter)
        Catch
            ' Any text the base cannot parse as a date, including empty text, becomes DBNull
            ' rather than a data error, so clearing the text clears the value.
            Return DBNull.Value
        End Try
    End Function
End Class
#Region "DATECALENDAR"
''' <summary>
''' Wraps a short-format DateTimePicker as a grid editing control. The grid reads its value as a
''' short date string and learns of each change through OnValueChanged.
''' </summary>
Class ndCalendarEditingControl
    Inherits System.Windows.Forms.DateTimePicker
    Implements IDataGridViewEditingControl

    ' Implements the IDataGridViewEditingControl interface.

    ' Stores the number of the row being edited.
    Private rowIndexNum As Integer
    ' Stores whether the editing control's value has changed or not.
    Private valueIsChanged As Boolean

    Public Sub New()
        Me.Format = DateTimePickerFormat.Short
    End Sub

    ' Implements the IDataGridViewEditingControl.EditingControlDataGridView property.
    Private dataGridViewControl As DataGridView
    Public Property EditingControlDataGridView() As DataGridView _
        Implements IDataGridViewEditingControl.EditingControlDataGridView
        Get
            Return dataGridViewControl
        End Get

        Set(ByVal value As DataGridView)
            dataGridViewControl = value
        End Set
    End Property

    ' Implements the IDataGridViewEditingControl.EditingControlFormattedValue
    ' property.
    Public Property EditingControlFormattedValue() As Object _
        Implements IDataGridViewEditingControl.EditingControlFormattedValue
        Get
            ' The picker always holds a Date, so the formatted value is the culture's short date
            ' string and is never empty.
            Return Me.Value.ToShortDateString()
        End Get
        Set(ByVal value As Object)
            ' Non-string values are ignored and leave the picker unchanged.
            If TypeOf value Is String Then
                ' This will throw an exception of the string is 
                ' null, empty, or not in the format of a date.
                Me.Value = DateTime.Parse(CType(value, String))
            End If
        End Set
    End Property

    ' Implements the IDataGridViewEditingControl.GetEditingControlFormattedValue
    ' method.
    Public Function GetEditingControlFormattedValue(ByVal context As DataGridViewDataErrorContexts) As Object _
        Implements IDataGridViewEditingControl.GetEditingControlFormattedValue
        Return Me.Value.ToShortDateString()
    End Function

    ' Implements the IDataGridViewEditingControl.ApplyCellStyleToEditingControl
    ' method.
    Public Sub ApplyCellStyleToEditingControl(ByVal dataGridViewCellStyle As DataGridViewCellStyle) _
        Implements IDataGridViewEditingControl.ApplyCellStyleToEditingControl
        ' Only the font and the calendar drop-down colours are taken from the cell style.
        Me.Font = dataGridViewCellStyle.Font
        Me.CalendarForeColor = dataGridViewCellStyle.ForeColor
        Me.CalendarMonthBackground = dataGridViewCellStyle.BackColor
    End Sub

    ' Implements the IDataGridViewEditingControl.EditingControlRowIndex 
    ' property.
    Public Property EditingControlRowIndex() As Integer _
        Implements IDataGridViewEditingControl.EditingControlRowIndex
        Get
            Return rowIndexNum
        End Get
        Set(ByVal value As Integer)
            rowIndexNum = value
        End Set
    End Property

    ' Implements the IDataGridViewEditingControl.EditingControlWantsInputKey 
    ' method.
    Public Function EditingControlWantsInputKey(ByVal key As Keys, ByVal dataGridViewWantsInputKey As Boolean) As Boolean _
        Implements IDataGridViewEditingControl.EditingControlWantsInputKey

        ' Let the DateTimePicker handle the keys listed.
        Select Case key And Keys.KeyCode
            ' Escape is left to the grid so it can cancel the edit; the picker claims every other
            ' key code.
            Case Keys.Escape
                Return False
            Case Else
                Return True
        End Select
    End Function

    ' Implements the IDataGridViewEditingControl.PrepareEditingControlForEdit
    ' method.
    Public Sub PrepareEditingControlForEdit(ByVal selectAll As Boolean) _
        Implements IDataGridViewEditingControl.PrepareEditingControlForEdit

        ' Mono's grid leaves the focus to the editing control, as its own text box takes it here.
        If Type.GetType("Mono.Runtime") IsNot Nothing Then Me.Focus()
    End Sub

    ' Implements the IDataGridViewEditingControl
    ' .RepositionEditingControlOnValueChange property.
    Public ReadOnly Property RepositionEditingControlOnValueChange() As Boolean _
       Implements IDataGridViewEditingControl.RepositionEditingControlOnValueChange
        Get
            ' Value changes do not alter the control's size, so the grid need not reposition it.
            Return False
        End Get
    End Property

    ' Implements the IDataGridViewEditingControl
    ' .EditingControlValueChanged property.
    Public Property EditingControlValueChanged() As Boolean _
        Implements IDataGridViewEditingControl.EditingControlValueChanged
        Get
            Return valueIsChanged
        End Get
        Set(ByVal value As Boolean)
            valueIsChanged = value
        End Set
    End Property

    ' Implements the IDataGridViewEditingControl
    ' .EditingPanelCursor property.
    Public ReadOnly Property EditingPanelCursor() As Cursor _
        Implements IDataGridViewEditingControl.EditingPanelCursor
        Get
            ' The picker's own cursor is shown over the editing panel.
            Return MyBase.Cursor
        End Get
    End Property

    ' Notifies the DataGridView that the contents of the cell have changed.
    Protected Overrides Sub OnValueChanged(ByVal eventargs As System.EventArgs)
        ' Flags the change and marks the current cell dirty, so the grid commits the new date when
        ' editing ends.
        valueIsChanged = True
        Me.EditingControlDataGridView.NotifyCurrentCellDirty(True)
        MyBase.OnValueChanged(eventargs)
    End Sub
End Class
#End Region
