Namespace My
    ''' <summary>
    ''' The application framework opens MainForm, through its default instance.
    ''' </summary>
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.MathExercises.MainForm
        End Sub
    End Class
End Namespace
