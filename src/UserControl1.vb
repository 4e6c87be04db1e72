''' <summary>
''' Shows the configured toggle key combination as text and lets the user capture a new one. The
''' constructor formats the combination from the settings object, reading flag bits 4, 1 and 2 as
''' Ctrl, Shift and Alt. Clicking the button sets KeyHook.setflag_toggle and starts Timer1. Each
''' tick checks that flag, and once it is cleared the tick copies KeyHook's captured code and flags
''' into the settings and redisplays them.
''' </summary>
Public Class UserControl1

    ''' <summary>
    ''' Timer1_Tick writes the captured toggle code and flags into this object.
    ''' </summary>
    Private _settings As MySettings = Nothing

    Public Sub New(ByVal settings As MySettings)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        Me.SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        Me.BackColor = Color.Transparent

        _settings = settings
        ' A code of -1 means no key is assigned, so the flags are not shown.
        If settings.ToggleKeyCode = -1 Then
            Me.txtToggleKey.Text = "(None set)"
        ElseIf settings.ToggleKeyCode < KeyHook.keynamelist.GetLowerBound(0) Or _
         settings.ToggleKeyCode > KeyHook.keynamelist.GetUpperBound(0) Then
            ' A code outside keynamelist's bounds has no name and gets a numeric label instead, so
            ' flags 5 (4+1) with such a code 300 read "Ctrl+Shift+Key #300".
            Me.txtToggleKey.Text = _
             IIf((settings.ToggleKeyFlags And 4) <> 0, "Ctrl+", "") + _
             IIf((settings.ToggleKeyFlags And 1) <> 0, "Shift+", "") + _
             IIf((settings.ToggleKeyFlags And 2) <> 0, "Alt+", "") + _
             "Key #" + CStr(settings.ToggleKeyCode)
        Else
            Me.txtToggleKey.Text = _
             IIf((settings.ToggleKeyFlags And 4) <> 0, "Ctrl+", "") + _
             IIf((settings.ToggleKeyFlags And 1) <> 0, "Shift+", "") + _
             IIf((settings.ToggleKeyFlags And 2) <> 0, "Alt+", "") + _
             KeyHook.keynamelist(settings.ToggleKeyCode)
        End If
    End Sub

    Private Sub btnChangeToggleKey_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChangeToggleKey.Click
        txtToggleKey.Text = "Press any key to set"
        ' Disabling the button keeps a second capture from starting while one is pending.
        btnChangeToggleKey.Enabled = False

        KeyHook.setflag_toggle = True
        Timer1.Enabled = True
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The flag is still set, so no key has been captured yet and the timer keeps polling.
        If KeyHook.setflag_toggle Then Exit Sub

        Timer1.Enabled = False

        _settings.ToggleKeyCode = KeyHook.toggle_keycode
        _settings.ToggleKeyFlags = KeyHook.toggle_keyflags
        If _settings.ToggleKeyCode < KeyHook.keynamelist.GetLowerBound(0) Or _
         _settings.ToggleKeyCode > KeyHook.keynamelist.GetUpperBound(0) Then
            txtToggleKey.Text = _
             IIf((_settings.ToggleKeyFlags And 4) <> 0, "Ctrl+", "") + _
             IIf((_settings.ToggleKeyFlags And 1) <> 0, "Shift+", "") + _
             IIf((_settings.ToggleKeyFlags And 2) <> 0, "Alt+", "") + _
             "Key #" + CStr(_settings.ToggleKeyCode)
        Else
            txtToggleKey.Text = _
             IIf((_settings.ToggleKeyFlags And 4) <> 0, "Ctrl+", "") + _
             IIf((_settings.ToggleKeyFlags And 1) <> 0, "Shift+", "") + _
             IIf((_settings.ToggleKeyFlags And 2) <> 0, "Alt+", "") + _
             KeyHook.keynamelist(_settings.ToggleKeyCode)
        End If
        ' Capture is done, so the user may change the key again.
        btnChangeToggleKey.Enabled = True

    End Sub

End Class
