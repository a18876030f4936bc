' ComboBox whose ReadOnly mode keeps the text visible and the list openable but stops the user
' from changing the selection. ReadOnly forces the editable DropDown style, remembers the previous
' style, and marks the edit child read-only. OnKeyDown, WndProc and OnSelectionChangeCommitted
' then block key steps, list picks and commit events. OnDropDown sets _DroppedDown, which WndProc
' reads to close the list. The brush in _WhiteBrush answers message &H138 and is freed with the
' handle.
Imports System.ComponentModel

Public Class clsComboBox
    Inherits System.Windows.Forms.ComboBox

#Region " API "

    Private Declare Auto Function GetWindow Lib "user32.dll" Alias "GetWindow" (ByVal hwnd As IntPtr, ByVal wCmd As Integer) As IntPtr

    Private Const GW_CHILD As Integer = 5

    Private Declare Auto Function SendMessage Lib "user32.dll" Alias "SendMessage" (ByVal hwnd As IntPtr, ByVal wMsg As Integer, ByVal wParam As Boolean, ByVal lParam As Integer) As Integer

    Private Const CB_SHOWDROPDOWN As Integer = &H14F
    Private Const EM_EMPTYUNDOBUFFER As Integer = &HCD
    Private Const EM_SETREADONLY As Integer = &HCF

    Private Declare Auto Function CreateSolidBrush Lib "gdi32.dll" Alias "CreateSolidBrush" (ByVal color As Int32) As IntPtr

    Private Declare Auto Function DeleteObject Lib "gdi32.dll" Alias "DeleteObject" (ByVal hObject As IntPtr) As Boolean

#End Region

    Private _ReadOnly As Boolean
    Private _DroppedDown As Boolean
    Private _SelectedIndex As Integer = -1
    ''' <summary>
    ''' Saved only when ReadOnly goes from False to True, so setting True a second time keeps the
    ''' first saved style.
    ''' </summary>
    Private _DropDownStyle As ComboBoxStyle = ComboBoxStyle.DropDown
    Private _WhiteBrush As IntPtr = IntPtr.Zero

    <Browsable(True), DefaultValue(False)> _
    Public Shadows Property [ReadOnly]() As Boolean
        Get
            Return _ReadOnly
        End Get
        Set(ByVal value As Boolean)
            If value AndAlso Not _ReadOnly Then
                _DropDownStyle = Me.DropDownStyle
                Me.DropDownStyle = ComboBoxStyle.DropDown
            ElseIf Not value AndAlso _ReadOnly Then
                Me.DropDownStyle = _DropDownStyle
            End If
            _ReadOnly = value
            ' The first child window is the edit part. Reading Handle creates the control's handle
            ' if it does not exist yet.
            ' Mono has no user32 window of the edit part: there the keys and the commit below keep it read-only.
            If Type.GetType("Mono.Runtime") Is Nothing Then
            SendMessage(GetWindow(Me.Handle, GW_CHILD), EM_SETREADONLY, value, 0)
            SendMessage(GetWindow(Me.Handle, GW_CHILD), EM_SETREADONLY, value, 0)
            SendMessage(GetWindow(Me.Handle, GW_CHILD), EM_EMPTYUNDOBUFFER, value, 0)
            End If
            ' Cleared so that WndProc intercepts nothing until OnDropDown runs again.
            _DroppedDown = False
            Me.BackColor = Color.White
            Me.Refresh()
        End Set
    End Property

    ''' <summary>
    ''' Cached copy of the index; OnSelectedIndexChanged refreshes it, so changes made by the user
    ''' or through the base also show here.
    ''' </summary>
    Public Shadows Property SelectedIndex() As Integer
        Get
            Return Me._SelectedIndex
        End Get
        Set(ByVal value As Integer)
            Me._SelectedIndex = value
            MyBase.SelectedIndex = value

            If value = -1 Then
                Me._SelectedIndex = value
                MyBase.SelectedIndex = value

            End If

        End Set
    End Property


    Protected Overrides Sub WndProc(ByRef m As Message)
        If m.Msg = &H138 Then
            ' Created on the first &H138 and reused until OnHandleDestroyed; the base never sees
            ' this message.
            If _WhiteBrush = IntPtr.Zero Then
                _WhiteBrush = CreateSolidBrush(&HFFFFFF)
            End If
            m.Result = _WhiteBrush
        Else
            ' While read-only with the list open, &H111 is consumed: the list is closed and the
            ' base handler never receives the message.
            If _ReadOnly AndAlso _DroppedDown Then
                If m.Msg = &H111 Then
                    _DroppedDown = False
                    SendMessage(Me.Handle, CB_SHOWDROPDOWN, False, 0)
                    Exit Sub
                End If
            End If
            MyBase.WndProc(m)
        End If
    End Sub

    Protected Overrides Sub OnSelectedIndexChanged(ByVal e As EventArgs)
        _SelectedIndex = MyBase.SelectedIndex
        MyBase.OnSelectedIndexChanged(e)
    End Sub

    Protected Overrides Sub OnDropDown(ByVal e As EventArgs)
        _DroppedDown = True
        MyBase.OnDropDown(e)
    End Sub

    Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
        If _ReadOnly Then
            ' Alt+Down still passes so the list can open; plain Down, Up, Prior and Next would
            ' step the selection.
            If e.KeyCode = Keys.Up OrElse e.KeyCode = Keys.Prior OrElse e.KeyCode = Keys.Next OrElse (e.KeyCode = Keys.Down And Not (ModifierKeys And Keys.Alt) = Keys.Alt) Then
                e.Handled = True
            End If
        End If
        MyBase.OnKeyDown(e)
    End Sub

    Protected Overrides Sub OnSelectionChangeCommitted(ByVal e As EventArgs)
        ' Handlers of SelectionChangeCommitted never run while the control is read-only.
        If _ReadOnly Then Exit Sub
        MyBase.OnSelectionChangeCommitted(e)
    End Sub

    Protected Overrides Sub OnHandleDestroyed(ByVal e As EventArgs)
        ' Zeroing the field lets a recreated handle get a fresh brush from WndProc.
        MyBase.OnHandleDestroyed(e)
        If _WhiteBrush <> IntPtr.Zero Then
            DeleteObject(_WhiteBrush)
            _WhiteBrush = IntPtr.Zero
        End If
    End Sub
End Class
