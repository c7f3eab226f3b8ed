''' <summary>
''' Checkers of answers chosen by clicking.
''' </summary>
Module att_risp

    ' tiles (or labels) to choose, the right ones, those already found
    Private serie_c As Control()
    Private chiavi_c As Object
    Private trovate As New List(Of Integer)

    ''' <summary>
    ''' The pupil clicks the right tiles, CardTiles(k) for each k of chiavi (or the labels l1_t): a
    ''' right one turns green, a wrong one red. When all are found the answer is right.
    ''' </summary>
    Public Sub att_risposte_c(chiavi As Object, Optional grassetto As Object = Nothing)
        risposte(chiavi, CardTiles)
    End Sub

    ' the right labels among those of p_l1_11
    Public Sub att_risposte_l1(chiavi As Object, flag As Object)
        risposte(chiavi, l1_t)
    End Sub

    Private Sub risposte(chiavi As Object, serie As Control())
        Dim ev As Object = ExerciseSession.memorizza(, , , , , , , , , , , True)
        Select Case sotto_es
            Case 1
                chiavi_c = chiavi
                serie_c = serie
                trovate.Clear()
                attiva.arma()
            Case 2
                If ev = "ok" Then ExerciseSession.errore()
                If ev <> "f" OrElse ExerciseSession.memorizza(, , , , , , , , , , , , , True) <> "mousedown" Then Exit Sub
                Dim nome As String = ExerciseSession.memorizza(, , , , , , , , True)
                Dim k = Array.FindIndex(serie_c, Function(c) c IsNot Nothing AndAlso c.Name = nome)
                If k < 1 OrElse trovate.Contains(k) Then Exit Sub
                If Array.IndexOf(chiavi_c, k) < 0 Then
                    ExerciseSession.errore()
                    serie_c(k).BackColor = Color.LightPink
                    Exit Sub
                End If
                trovate.Add(k)
                serie_c(k).BackColor = Color.LightGreen
                prep_cons.suggerimento(prep_cons.sugg)
                If trovate.Count = UBound(chiavi_c) + 1 Then
                    attiva.giusta()
                End If
            Case 3
                If ev = "inizio" Then ExerciseSession.fine()
        End Select
    End Sub

    ' only one right tile
    Public Sub att_risposta_c(chiave As Object, grassetto As Object)
        att_risposte_c(New Integer() {chiave}, grassetto)
    End Sub

    ' the right images among those of p_im2
    Public Sub att_risposte_im(immagini As Object, chiavi As Object, a3 As Object, a4 As Object)
        risposte(chiavi, pt)
    End Sub

End Module
