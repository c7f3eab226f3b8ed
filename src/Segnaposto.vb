''' <summary>
''' What the lessons still to be written share: a lesson opens on its start frame with no
''' exercise, and 'Return' leads back to the menu.
''' </summary>
Module Segnaposto

    Public Sub inizio_lezione()
        Select Case MainForm.ReturnButton.Visible
            Case False
                Preparation.p_schermo()
            Case True
                n_intervento = 0
                ExerciseSession.scarica_tutto()
                ritorno_lezione()
        End Select
    End Sub

    Public Sub prep_lezione()
        ult_eserc = 0
        esercx = 0
        [Variant] = 1
        sotto_es = 1
        sotto_sotto_es = 1
        Counter = 0
        Preparation.prep_intervento()
    End Sub

    Public Sub ritorno_lezione()
        MainForm.conta_es.Text = ult_eserc - esercx
    End Sub

End Module
