''' <summary>
''' Screen -7: the lessons grouped by area (the part of the title before " - "): choosing an area
''' lists its lessons, and a click opens one.
''' </summary>
Module int_schede

    ' areas, and the chosen one's lessons
    Private aree As List(Of String)
    Private lezioni As List(Of Integer)

    Public Sub inizio()
        InterventionMinus1.torna()
    End Sub

    Public Sub prep_int()
        InterventionMinus1.schermata("Cards" & vbCrLf & "Choose an area.")
        aree = Enumerable.Range(1, 60).Select(Function(i) area(i)).Distinct().ToList()
        lezioni = Nothing
        Dim righe = (aree.Count + 1) \ 2
        prep_cb.p_c({32}, {275}, aree.ToArray(), ExerciseSession.calc_posx(5, 280, righe, 2), ExerciseSession.calc_posy(120, 34, righe, 2), {Color.LightGray}, {New Font("Arial", 10 * rsh, FontStyle.Bold)})
    End Sub

    Public Sub ritorno_int()
        If lezioni IsNot Nothing Then
            Intervention00.apri(lezioni)
            Exit Sub
        End If
        If ExerciseSession.memorizza(, , , , , , , , , , , True) <> "f" OrElse ExerciseSession.memorizza(, , , , , , , , , , , , , True) <> "mousedown" Then Exit Sub
        Dim k = Array.FindIndex(CardTiles, Function(c) c IsNot Nothing AndAlso c.Name = ExerciseSession.memorizza(, , , , , , , , True))
        If k < 1 Or k > aree.Count Then Exit Sub
        lezioni = Enumerable.Range(1, 60).Where(Function(i) area(i) = aree(k - 1)).ToList()
        ExerciseSession.scarica_es()
        prep_cons.p_cons1("Cards" & vbCrLf & aree(k - 1))
        Intervention00.elenco(lezioni)
    End Sub

    Private Function area(i As Integer) As String
        Return Split(contenuto(i), " - ")(0)
    End Function

End Module
