Public Module KeyHook

    ' Key names indexed by key code.
    Public keynamelist(255) As String
    ' Set True to capture the next key press; set False again once it is captured.
    Public setflag_toggle As Boolean = False
    Public toggle_keycode As Integer = 0
    ' Flag bits are 4 = Ctrl, 1 = Shift, 2 = Alt.
    Public toggle_keyflags As Integer = 0

    Private Const WM_KEYDOWN As Integer = &H100
    Private Const WM_SYSKEYDOWN As Integer = &H104

    Sub New()
        For i As Integer = 0 To keynamelist.GetUpperBound(0)
            keynamelist(i) = [Enum].GetName(GetType(Keys), i)
        Next
        Application.AddMessageFilter(New KeyFilter())
    End Sub

    ' Watches the key presses of the application's own message loop.
    Private Class KeyFilter
        Implements IMessageFilter

        Public Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
            If Not setflag_toggle Or (m.Msg <> WM_KEYDOWN And m.Msg <> WM_SYSKEYDOWN) Then Return False

            Dim key As Keys = CType(m.WParam.ToInt32(), Keys)
            Select Case key
                Case Keys.ShiftKey, Keys.ControlKey, Keys.Menu
                    ' A modifier key on its own is not taken.
                    Return False
            End Select

            toggle_keycode = key
            toggle_keyflags = _
             IIf((Control.ModifierKeys And Keys.Control) <> 0, 4, 0) + _
             IIf((Control.ModifierKeys And Keys.Shift) <> 0, 1, 0) + _
             IIf((Control.ModifierKeys And Keys.Alt) <> 0, 2, 0)
            setflag_toggle = False
            Return False
        End Function
    End Class

End Module
