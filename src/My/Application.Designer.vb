Namespace My

    ' The start: My.Application runs Form1, the tray form, as the main form.
    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.ZapIcones.Form1
        End Sub

    End Class

End Namespace
