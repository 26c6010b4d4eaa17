Namespace My

    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = New Global.Group.Form1
        End Sub
    End Class
End Namespace
