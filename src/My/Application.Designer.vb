Namespace My

    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Taskbar_Labels.My.MyProject.Forms.frmTaskbar
        End Sub

    End Class

End Namespace
