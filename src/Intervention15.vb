' A lesson still to be written: it opens on an empty start frame (Segnaposto).
Module Intervention15

    Public Sub inizio()
        Segnaposto.inizio_lezione()
    End Sub

    Public Sub prep_int()
        Segnaposto.prep_lezione()
    End Sub

    Public Sub ritorno_int()
        Segnaposto.ritorno_lezione()
    End Sub

End Module
