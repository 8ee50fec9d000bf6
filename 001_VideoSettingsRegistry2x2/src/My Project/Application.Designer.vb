Namespace My

    ' Starts the program: the compiler's Sub Main for MyType WindowsForms runs MyApplication, which
    ' opens the form named here.
    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.VideoSettingsRegistry2x2.Form1
        End Sub

    End Class

End Namespace
