Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' Form1 is the main form: the program ends when it closes.
        ''' </summary>
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.MOVView.Form1
        End Sub

    End Class

End Namespace
