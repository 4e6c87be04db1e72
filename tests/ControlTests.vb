''' <summary>
''' Tests that the control's text box shows the saved shortcut, and that its change button arms
''' KeyHook to store and show the next non-modifier key. Key presses go through
''' Application.FilterMessage, which reaches KeyHook's message filter.
''' </summary>
Public Class ControlTests

    Private Function Shown(ByVal code As Integer, ByVal flags As Integer) As String
        Dim settings As New MySettings()
        settings.ToggleKeyCode = code
        settings.ToggleKeyFlags = flags
        Return New UserControl1(settings).Controls("txtToggleKey").Text
    End Function

    <Fact> _
    Public Sub ShowsTheSavedToggleKey()
        Assert.Equal("(None set)", New UserControl1(New MySettings()).Controls("txtToggleKey").Text)
        ' 65 is Keys.A, and flags 5 are Ctrl (4) plus Shift (1).
        Assert.Equal("Ctrl+Shift+A", Shown(65, 5))
        ' 999 is past the 256 entries of keynamelist, so the text falls back to a numbered form.
        Assert.Equal("Alt+Key #999", Shown(999, 2))
    End Sub

    Private Sub KeyDown(ByVal key As Keys)
        ' &H100 is WM_KEYDOWN, and the key code goes in WParam.
        Dim m As Message = Message.Create(IntPtr.Zero, &H100, New IntPtr(key), IntPtr.Zero)
        Application.FilterMessage(m)
    End Sub

    <Fact> _
    Public Sub ChangeCapturesTheNextKeyThatIsNotAModifier()
        Dim settings As New MySettings()
        Dim form As New Form()
        Dim control As New UserControl1(settings)
        form.Controls.Add(control)
        form.Show()
        Dim text As Control = control.Controls("txtToggleKey")
        Dim button As Button = control.Controls("btnChangeToggleKey")

        button.PerformClick()
        Assert.Equal("Press any key to set", text.Text)
        Assert.False(button.Enabled)

        ' The filter skips ControlKey, so capture stays armed for T.
        KeyDown(Keys.ControlKey)
        KeyDown(Keys.T)
        Dim deadline As Date = Now.AddSeconds(5)
        ' Waits up to five seconds for the button to be enabled again, which marks the capture as
        ' done.
        Do While Not button.Enabled And Now < deadline
            Application.DoEvents()
        Loop
        Assert.Equal(84, settings.ToggleKeyCode)
        ' Flags are 0 because Control.ModifierKeys reads the real keyboard, not the simulated Ctrl
        ' press.
        Assert.Equal(0, settings.ToggleKeyFlags)
        Assert.Equal("T", text.Text)
        Assert.True(button.Enabled)

        ' With no capture on, a key press changes nothing.
        KeyDown(Keys.B)
        Application.DoEvents()
        ' The filter cleared setflag_toggle after T, so B (66) is ignored.
        Assert.Equal(84, KeyHook.toggle_keycode)
        Assert.Equal(84, settings.ToggleKeyCode)
        Assert.Equal("T", text.Text)
        form.Close()
    End Sub

End Class
