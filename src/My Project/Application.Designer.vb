Namespace My

    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.alraro.FMmain
        End Sub

    End Class

End Namespace
