Partial Class UserControl1
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtToggleKey As System.Windows.Forms.TextBox
    Friend WithEvents btnChangeToggleKey As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtToggleKey = New System.Windows.Forms.TextBox()
        Me.btnChangeToggleKey = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Toggle key:"
        '
        'txtToggleKey
        '
        Me.txtToggleKey.Location = New System.Drawing.Point(72, 8)
        Me.txtToggleKey.Name = "txtToggleKey"
        Me.txtToggleKey.ReadOnly = True
        Me.txtToggleKey.Size = New System.Drawing.Size(176, 20)
        Me.txtToggleKey.TabIndex = 1
        Me.txtToggleKey.Text = ""
        '
        'btnChangeToggleKey
        '
        Me.btnChangeToggleKey.Location = New System.Drawing.Point(256, 8)
        Me.btnChangeToggleKey.Name = "btnChangeToggleKey"
        Me.btnChangeToggleKey.Size = New System.Drawing.Size(72, 24)
        Me.btnChangeToggleKey.TabIndex = 2
        Me.btnChangeToggleKey.Text = "Change"
        '
        'UserControl1
        '
        Me.Controls.Add(Me.btnChangeToggleKey)
        Me.Controls.Add(Me.txtToggleKey)
        Me.Controls.Add(Me.Label1)
        Me.Name = "UserControl1"
        Me.Size = New System.Drawing.Size(336, 240)
        Me.ResumeLayout(False)

    End Sub

End Class
