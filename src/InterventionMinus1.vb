''' <summary>
''' Screen -1, the first one: the program's title and a button for each other screen.
''' </summary>
Module InterventionMinus1

    ' screens opened by the buttons CardTiles(1..6)
    Private ReadOnly voci() As String = {"Lessons", "Objectives", "Review", "Code", "Instructions", "Cards"}
    Private ReadOnly schermate() As Integer = {0, -2, -3, -5, -6, -7}

    Public Sub inizio()
    End Sub

    ''' <summary>
    ''' The inizio of the screens opened from here: 'Return' leads back to screen -1.
    ''' </summary>
    Public Sub torna()
        n_intervento = -1
        ExerciseSession.scarica_tutto()
    End Sub

    ' screens opened from here: their name on top and 'Return'
    Public Sub schermata(titolo As String)
        ExerciseSession.scarica_tutto()
        MainForm.disponi()
        prep_cons.p_cons8(titolo, 110, 18, 10, 0, True, "", 0)
        MainForm.ReturnButton.Visible = True
    End Sub

    Public Sub prep_int()
        ExerciseSession.scarica_tutto()
        MainForm.disponi()
        prep_cons.p_cons8("MathExercises" & vbCrLf & "Maths exercises for primary school", 120, 24, 10, 0, True, "", 0)
        Dim x As Object = ExerciseSession.calc_posx(150, 300, 3, 2)
        Dim y As Object = ExerciseSession.calc_posy(200, 110, 3, 2)
        For i = 1 To 6
            With CardTiles(i)
                .Text = voci(i - 1)
                .TextAlign = ContentAlignment.MiddleCenter
                .Font = New Font("Arial", 16 * rsh, FontStyle.Bold)
                .BackColor = Color.LightGray
                .Bounds = New Rectangle(x(i - 1) * rs, y(i - 1) * rsh, 220 * rs, 70 * rsh)
                .Visible = True
                .BringToFront()
            End With
        Next
    End Sub

    Public Sub ritorno_int()
        If ExerciseSession.memorizza(, , , , , , , , , , , True) = "f" And ExerciseSession.memorizza(, , , , , , , , , , , , , True) = "mousedown" Then
            For i = 1 To 6
                If CardTiles(i).Name = ExerciseSession.memorizza(, , , , , , , , True) Then
                    n_intervento = schermate(i - 1)
                    comincia()
                    Exit Sub
                End If
            Next
        End If
    End Sub

End Module
