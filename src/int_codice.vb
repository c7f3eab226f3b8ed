' A screen still to be written: its name and 'Return' (Segnaposto).
Module int_codice

    Public Sub inizio()
        InterventionMinus1.torna()
    End Sub

    Public Sub prep_int()
        Segnaposto.prep_schermata("Code")
    End Sub

    Public Sub ritorno_int()
    End Sub

End Module
