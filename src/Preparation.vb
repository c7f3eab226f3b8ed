''' <summary>
''' Opens a lesson and lays out its frame: the start screen, the Continue step and the drill
''' column.
''' </summary>
Module Preparation

    ''' <summary>
    ''' Last statement of every prep_int: clears the previous screen and opens the lesson on its
    ''' start frame, through the lesson's own inizio.
    ''' </summary>
    Public Sub prep_intervento()
        If Not ReviewIntervention.aperte.Contains(n_intervento) Then ReviewIntervention.aperte.Add(n_intervento)
        ExerciseSession.scarica_es()
        ExerciseSession.memorizza(, , , , , , , , , , , "")
        MainForm.ReturnButton.Visible = False
        inizio_intervento()
    End Sub

    ''' <summary>
    ''' Shows the lesson frame: the title, the exercises left, the explanation panel, the Start and
    ''' Return buttons.
    ''' </summary>
    Public Sub p_schermo()
        MainForm.disponi()
        prep_cons.p_cons8(contenuto(n_intervento), 110, 18, 10, 0, True, "Press 'Start' or 'Enter' to begin.", 0)
        With MainForm
            .conta_es.Text = ult_eserc - esercx
            .conta_es.Visible = True
            .t_spieg.Visible = True
            .ok.Visible = False
            .inizio.Text = "Start"
            .inizio.Enabled = True
            .inizio.Visible = True
            .ReturnButton.Visible = True
            .inizio.Focus()
        End With
    End Sub

    ''' <summary>
    ''' After a right answer: the next event at sub-step n comes from 'Continue' (or Enter).
    ''' </summary>
    Public Sub p_inizio(n As Integer, Optional abilita As Boolean = True)
        sotto_es = n
        With MainForm
            .ok.Visible = False
            .inizio.Text = "Continue"
            .inizio.Enabled = abilita
            .inizio.Visible = True
            .inizio.Focus()
        End With
    End Sub

    ''' <summary>
    ''' The drill column: ten cells tt(1..10) under the console, each holding its prompt.
    ''' </summary>
    Public Sub p_calc_vel(testi As Object, larghezza As Object)
        Dim f As New Font("Arial", 16 * rsh, FontStyle.Bold)
        For i = 1 To 10
            With tt(i)
                .Tag = CStr(testi(i - 1))
                .Text = .Tag
                .ReadOnly = False
                .BackColor = Color.White
                .Font = f
                .Bounds = New Rectangle(20 * rs, (100 + (i - 1) * 48) * rsh, larghezza * rs, 40 * rsh)
                .Visible = True
                .BringToFront()
            End With
        Next
    End Sub

    ''' <summary>
    ''' Calls the inizio of the current screen's module (the table of entrata's comincia).
    ''' </summary>
    Public Sub inizio_intervento()
        Select Case n_intervento
            Case -7 : int_schede.inizio()
            Case -6 : int_istr.inizio()
            Case -5 : int_codice.inizio()
            Case -3 : ReviewIntervention.inizio()
            Case -2 : ObjectivesIntervention.inizio()
            Case -1 : InterventionMinus1.inizio()
            Case 0 : Intervention00.inizio()
            Case 1 : Intervention01.inizio()
            Case 2 : AbacusExercises.inizio()
            Case 3 : Intervention03.inizio()
            Case 4 : Intervention04.inizio()
            Case 5 : ExerciseController.inizio()
            Case 6 : Intervention06.inizio()
            Case 7 : Intervention07.inizio()
            Case 8 : Intervention08.inizio()
            Case 9 : ExerciseRunner.inizio()
            Case 10 : ExerciseRunner2.inizio()
            Case 11 : ExerciseModule.inizio()
            Case 12 : Intervention12.inizio()
            Case 13 : ExerciseController2.inizio()
            Case 14 : Exercises.inizio()
            Case 15 : Intervention15.inizio()
            Case 16 : Intervention16.inizio()
            Case 17 : Intervention17.inizio()
            Case 18 : TimesTableExercises.inizio()
            Case 19 : ExerciseFlow.inizio()
            Case 20 : ExerciseModule2.inizio()
            Case 21 : ExerciseController3.inizio()
            Case 22 : ExerciseRunner3.inizio()
            Case 23 : Intervention23.inizio()
            Case 24 : Intervention24.inizio()
            Case 25 : ChartExercises.inizio()
            Case 26 : Intervention26.inizio()
            Case 27 : Intervention27.inizio()
            Case 28 : Intervention28.inizio()
            Case 29 : ExerciseRunner4.inizio()
            Case 30 : ExerciseRunner5.inizio()
            Case 31 : Intervention31.inizio()
            Case 32 : Exercises2.inizio()
            Case 33 : ExerciseSet.inizio()
            Case 34 : IntegerExercises.inizio()
            Case 35 : ExerciseRunner6.inizio()
            Case 36 : Intervention36.inizio()
            Case 37 : Intervention37.inizio()
            Case 38 : ExerciseRunner7.inizio()
            Case 39 : ExerciseController4.inizio()
            Case 40 : ExerciseFlow2.inizio()
            Case 41 : SubtractionLessonOne.inizio()
            Case 42 : SubtractionLessonTwo.inizio()
            Case 43 : Intervention43.inizio()
            Case 44 : ExerciseModule3.inizio()
            Case 45 : FlowchartLesson.inizio()
            Case 46 : Intervention46.inizio()
            Case 47 : Intervention47.inizio()
            Case 48 : Intervention48.inizio()
            Case 49 : Intervention49.inizio()
            Case 50 : ExerciseController5.inizio()
            Case 51 : Intervention51.inizio()
            Case 52 : ExerciseRunner8.inizio()
            Case 53 : ExerciseRunner9.inizio()
            Case 54 : Intervention54.inizio()
            Case 55 : ExerciseRunner10.inizio()
            Case 56 : Intervention56.inizio()
            Case 57 : ExerciseModule4.inizio()
            Case 58 : Intervention58.inizio()
            Case 59 : UnitConversionLesson.inizio()
            Case 60 : ExerciseFlow3.inizio()
        End Select
    End Sub

End Module
