''' <summary>
''' Keeps the captured shortcut's key code and modifier flags as user-scoped settings. Each value is
''' read and written by name through the base class indexer and cast to Integer. A fresh instance
''' with nothing saved gives code -1 and flags 0.
''' </summary>
Public Class MySettings
    Inherits ApplicationSettingsBase

    ' -1 means no shortcut is saved.
    <UserScopedSetting(), DefaultSettingValue("-1")> _
    Public Property ToggleKeyCode() As Integer
        Get
            Return CInt(Me("ToggleKeyCode"))
        End Get
        Set(ByVal value As Integer)
            Me("ToggleKeyCode") = value
        End Set
    End Property

    ' Flag bits are 4 = Ctrl, 1 = Shift, 2 = Alt.
    <UserScopedSetting(), DefaultSettingValue("0")> _
    Public Property ToggleKeyFlags() As Integer
        Get
            Return CInt(Me("ToggleKeyFlags"))
        End Get
        Set(ByVal value As Integer)
            Me("ToggleKeyFlags") = value
        End Set
    End Property

End Class
