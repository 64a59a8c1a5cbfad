Namespace My

    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.F0443.Form1
        End Sub

    End Class

End Namespace
