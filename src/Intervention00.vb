''' <summary>
''' Screen 0, the lesson menu: one button per lesson with its number and title, twenty to a page.
''' 'Return' goes back to screen -1.
''' </summary>
Module Intervention00

    ' 0: lessons 1-20, 1: 21-40, 2: 41-60
    Private pagina As Integer

    ''' <summary>
    ''' Return from the lesson menu hands control to screen -1 through its torna.
    ''' </summary>
    Public Sub inizio()
        InterventionMinus1.torna()
    End Sub

    ''' <summary>
    ''' Everything left from the previous screen is unloaded before the form is laid out, so mostra
    ''' draws its tiles on a cleared screen. The Return button is made visible last.
    ''' </summary>
    Public Sub prep_int()
        ExerciseSession.scarica_tutto()
        MainForm.disponi()
        mostra()
        MainForm.ReturnButton.Visible = True
    End Sub

    Private Sub mostra()
        ' The title shows the range of the current page: pagina 1 gives "Choose a lesson (21 -
        ' 40)".
        prep_cons.p_cons8("Choose a lesson (" & (pagina * 20 + 1) & " - " & (pagina * 20 + 20) & ")", 40, 16, 10, 0, True, "", 0)
        Dim x As Object = ExerciseSession.calc_posx(5, 397, 10, 2)
        Dim y As Object = ExerciseSession.calc_posy(45, 48, 10, 2)
        ' A single font object, scaled by rsh, is shared by all twenty tiles of the page.
        Dim f As New Font("Arial", 8.5 * rsh)
        For k = 0 To 19
            ' Slot k of page pagina holds lesson pagina*20+k+1, so tile i always carries lesson i:
            ' pagina 2 with k 19 gives lesson 60.
            Dim i As Integer = pagina * 20 + k + 1
            With CardTiles(i)
                .Text = i & ". " & contenuto(i)
                .TextAlign = ContentAlignment.MiddleLeft
                .Font = f
                .BackColor = Color.White
                .Bounds = New Rectangle(x(k) * rs, y(k) * rsh, 393 * rs, 46 * rsh)
                .Visible = True
                .BringToFront()
            End With
        Next
        ' Tile 61 lies past the sixty lesson tiles and serves as the page button.
        With CardTiles(61)
            ' The label names the next page and wraps after the last one: pagina 2 gives (3 Mod
            ' 3)*20+1 = 1, so the tile reads "Lessons 1 - 20  >>".
            .Text = "Lessons " & ((pagina + 1) Mod 3) * 20 + 1 & " - " & ((pagina + 1) Mod 3) * 20 + 20 & "  >>"
            .Font = New Font("Arial", 12 * rsh, FontStyle.Bold)
            .BackColor = Color.LightGray
            .Bounds = New Rectangle(5 * rs, 530 * rsh, 300 * rs, 55 * rsh)
            .Visible = True
        End With
    End Sub

    ' the given lessons, one per tile CardTiles(1..), in two columns as in the menu
    Public Sub elenco(lezioni As IList(Of Integer))
        prep_cb.p_c({46}, {393}, lezioni.Select(Function(i) i & ". " & contenuto(i)).ToArray(), ExerciseSession.calc_posx(5, 397, 10, 2), ExerciseSession.calc_posy(120, 48, 10, 2), {Color.White}, {New Font("Arial", 8.5 * rsh)})
    End Sub

    ' a click on a tile of elenco opens its lesson
    Public Sub apri(lezioni As IList(Of Integer))
        ' Only a mousedown whose type is "f" goes on. Any other event leaves the screen as it is.
        If ExerciseSession.memorizza(, , , , , , , , , , , True) <> "f" OrElse ExerciseSession.memorizza(, , , , , , , , , , , , , True) <> "mousedown" Then Exit Sub
        For k = 1 To lezioni.Count
            ' Tiles count from 1 and the list counts from 0, so tile k opens lezioni(k-1).
            If CardTiles(k).Name = ExerciseSession.memorizza(, , , , , , , , True) Then
                n_intervento = lezioni(k - 1)
                comincia()
                Exit Sub
            End If
        Next
    End Sub

    Public Sub ritorno_int()
        If ExerciseSession.memorizza(, , , , , , , , , , , True) = "f" And ExerciseSession.memorizza(, , , , , , , , , , , , , True) = "mousedown" Then
            Dim nome As Object = ExerciseSession.memorizza(, , , , , , , , True)
            ' A click on tile 61 moves the page on cyclically, 0 to 1 to 2 and back to 0. The menu
            ' is then redrawn.
            If nome = CardTiles(61).Name Then
                pagina = (pagina + 1) Mod 3
                ExerciseSession.scarica_es()
                mostra()
                Exit Sub
            End If
            ' The clicked name is compared only with the twenty tiles of the page on screen.
            For i = pagina * 20 + 1 To pagina * 20 + 20
                If CardTiles(i).Name = nome Then
                    ' n_intervento takes the tile index, which is also the lesson number.
                    n_intervento = i
                    comincia()
                    Exit Sub
                End If
            Next
        End If
    End Sub

End Module
