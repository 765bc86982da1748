Namespace My

    Partial Friend Class MyApplication

        'Opens the default instance of Form1 as the main window.
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.WindowsApplication1.Form1
        End Sub

    End Class

End Namespace
