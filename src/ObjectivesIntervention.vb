''' <summary>
''' Screen -2: the objectives of the 60 lessons, each with its number.
''' </summary>
Module ObjectivesIntervention

    Public Sub inizio()
        InterventionMinus1.torna()
    End Sub

    Public Sub prep_int()
        InterventionMinus1.schermata("Objectives")
        prep_rtbox.mostra_testo(470, 560, 0, 120, Color.White, String.Join(vbCrLf, Enumerable.Range(1, 60).Select(Function(i) i & ". " & contenuto(i))))
    End Sub

    Public Sub ritorno_int()
    End Sub

End Module
