Module int_schede

    Public Sub inizio()
        n_intervento = -1
        ExerciseSession.scarica_tutto()
    End Sub

    Public Sub prep_int()
        ExerciseSession.scarica_tutto()
        MainForm.disponi()
        prep_cons.p_cons8("Cards", 110, 24, 10, 0, True, "", 0)
        MainForm.ReturnButton.Visible = True
    End Sub

    Public Sub ritorno_int()
    End Sub

End Module
