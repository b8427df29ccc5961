Namespace My

    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.CALRIVIK.Form_CALRIVIK
        End Sub

    End Class

End Namespace
