Namespace My

    ''' <summary>
    ''' The program's start: the application framework opens mainForm as the main form.
    ''' </summary>
    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.fAnalysis.mainForm
        End Sub

    End Class

End Namespace
