Namespace My

    'Joins the compiler's My.Application to this program: Form1 is the main form.
    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.NRICToolsSample.Form1
        End Sub

    End Class

End Namespace
