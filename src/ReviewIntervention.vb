''' <summary>
''' Screen -3: the lessons opened since the program started (the last twenty); a click reopens one.
''' </summary>
Module ReviewIntervention

    ' the lessons opened, in order
    Public aperte As New List(Of Integer)

    Public Sub inizio()
        InterventionMinus1.torna()
    End Sub

    Public Sub prep_int()
        InterventionMinus1.schermata("Review")
        If aperte.Count = 0 Then prep_cons.p_cons1("Review" & vbCrLf & "No lesson has been opened yet.")
        Intervention00.elenco(ultime())
    End Sub

    Public Sub ritorno_int()
        Intervention00.apri(ultime())
    End Sub

    Private Function ultime() As List(Of Integer)
        Return aperte.Skip(Math.Max(0, aperte.Count - 20)).ToList()
    End Function

End Module
