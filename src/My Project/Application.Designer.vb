Namespace My

    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.VAPORBOT2020_GIF_Tool.Form1
        End Sub

    End Class

End Namespace
