Namespace My
    ' The start: MyType WindowsForms has the compiler make My.Application and its Main, which
    ' runs the form set here as the main form.
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.SoundTag.Form1
        End Sub
    End Class
End Namespace
