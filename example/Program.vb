Module Program

    ' Does the host's part: shows the control on the saved settings, and saves them on close.
    Sub Main()
        Dim settings As New MySettings()
        Dim form As New Form()
        Dim control As New UserControl1(settings)
        form.ClientSize = control.Size
        form.Controls.Add(control)
        AddHandler form.FormClosed, Sub() settings.Save()
        Application.Run(form)
    End Sub

End Module
