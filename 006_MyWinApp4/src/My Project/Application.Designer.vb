Namespace My

    ' MyType WindowsForms の起動時に作成するフォーム
    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.MyWinApp4.MainForm
        End Sub

    End Class

End Namespace
