''' <summary>
''' Lesson 58, the 6, 7, 8 and 9 times tables mixed together, each column within its time.
''' </summary>
Module Intervention58

    Private Sub esercizio01()
        ' Only variant 1 exists; prep_int sets it, and any other value makes the exercise do
        ' nothing.
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        ' The drill is built only when the last recorded event is the Start or
                        ' Continue press.
                        If ExerciseSession.memorizza(, , , , , , , , , , , True) = "inizio" Then
                            ExerciseSession.scarica_es()
                            prep_cons.p_cons8("Do these products of the 6 and 7 tables within 45 seconds (read the explanations beside it).", 80, 18, 10, 1, True, prep_testo.spieg_cal_vel, 5)
                            ' Ten prompts fill the cells tt(1..10), one per row, 120 units wide
                            ' before scaling by rs.
                            Preparation.p_calc_vel(New String() {"6x3=", "7x8=", "6x7=", "7x4=", "6x9=", "7x6=", "6x2=", "7x9=", "6x5=", "7x7="}, 120)
                            ' The answers line up with the prompts by position, first "6x3=" with
                            ' "18", so reordering one array means reordering the other. The 45
                            ' matches the seconds stated in the instruction, so changing one means
                            ' changing the other.
                            attiva.att_calc_vel(45, New String() {"18", "56", "42", "28", "54", "42", "12", "63", "30", "49"})
                        End If
                    Case Is > 1
                        ' From sub-step 2 on, each event goes to the drill checker with zero
                        ' arguments instead of the prompts and answers.
                        attiva.att_calc_vel(0, 0)
                End Select
        End Select
    End Sub

    Private Sub esercizio02()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        If ExerciseSession.memorizza(, , , , , , , , , , , True) = "inizio" Then
                            ExerciseSession.scarica_es()
                            prep_cons.p_cons8("Do these products of the 8 and 9 tables within 45 seconds (read the explanations beside it).", 80, 18, 10, 1, True, prep_testo.spieg_cal_vel, 5)
                            Preparation.p_calc_vel(New String() {"8x7=", "9x4=", "8x6=", "9x8=", "8x3=", "9x9=", "8x9=", "9x6=", "8x4=", "9x7="}, 120)
                            ' Every answer equals its product, from 8x7 = 56 first to 9x7 = 63
                            ' last. The limit of 45 again matches the instruction.
                            attiva.att_calc_vel(45, New String() {"56", "36", "48", "72", "24", "81", "72", "54", "32", "63"})
                        End If
                    Case Is > 1
                        attiva.att_calc_vel(0, 0)
                End Select
        End Select
    End Sub

    Private Sub esercizio03()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        If ExerciseSession.memorizza(, , , , , , , , , , , True) = "inizio" Then
                            ExerciseSession.scarica_es()
                            prep_cons.p_cons8("Do these products of the 6, 7, 8 and 9 tables within 50 seconds (read the explanations beside it).", 80, 18, 10, 1, True, prep_testo.spieg_cal_vel, 5)
                            Preparation.p_calc_vel(New String() {"6x8=", "9x7=", "7x6=", "8x9=", "9x3=", "6x4=", "8x7=", "7x9=", "9x9=", "6x6="}, 120)
                            ' Mixes all four tables, and the limit rises to 50 seconds, as the
                            ' instruction says.
                            attiva.att_calc_vel(50, New String() {"48", "63", "42", "72", "27", "24", "56", "63", "81", "36"})
                        End If
                    Case Is > 1
                        attiva.att_calc_vel(0, 0)
                End Select
        End Select
    End Sub

    Private Sub esercizio04()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        If ExerciseSession.memorizza(, , , , , , , , , , , True) = "inizio" Then
                            ExerciseSession.scarica_es()
                            prep_cons.p_cons8("Do these products of the 6, 7, 8 and 9 tables within 40 seconds (read the explanations beside it).", 80, 18, 10, 1, True, prep_testo.spieg_cal_vel, 5)
                            Preparation.p_calc_vel(New String() {"7x7=", "8x8=", "6x9=", "9x4=", "8x5=", "7x3=", "6x7=", "9x8=", "7x9=", "8x6="}, 120)
                            ' A limit of 40 seconds, the shortest of the four drills. Every answer
                            ' equals its product, from 7x7 = 49 to 8x6 = 48.
                            attiva.att_calc_vel(40, New String() {"49", "64", "54", "36", "40", "21", "42", "72", "63", "48"})
                        End If
                    Case Is > 1
                        attiva.att_calc_vel(0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Exercises 5 to 12 are empty; prep_int marks only 1 to 4 as in use.
    ''' </summary>
    Private Sub esercizio05()
    End Sub

    Private Sub esercizio06()
    End Sub

    Private Sub esercizio07()
    End Sub

    Private Sub esercizio08()
    End Sub

    Private Sub esercizio09()
    End Sub

    Private Sub esercizio10()
    End Sub

    Private Sub esercizio11()
    End Sub

    Private Sub esercizio12()
    End Sub

    Public Sub inizio()
        ' Hidden Return means the lesson is being opened and gets its start frame. Visible Return
        ' means the pupil pressed it, so screen 0 becomes current and everything is unloaded.
        Select Case MainForm.ReturnButton.Visible
            Case False
                Preparation.p_schermo()
            Case True
                n_intervento = 0
                ExerciseSession.scarica_tutto()
                ritorno()
        End Select
    End Sub

    Public Sub prep_int()
        ' A 1 marks drills 1 to 4 as in use, a 0 the rest.
        eserc(1) = 1
        eserc(2) = 1
        eserc(3) = 1
        eserc(4) = 1
        eserc(5) = 0
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ' With ult_eserc 4 and esercx 1, the start frame's counter reads 4 - 1 = 3.
        ult_eserc = 4
        esercx = 1
        [Variant] = 1
        sotto_es = 1
        sotto_sotto_es = 1
        Counter = 0
        ' Comes last, after all counters are set: it clears the old screen and reaches this
        ' module's inizio through the lesson table.
        Preparation.prep_intervento()
    End Sub

    Public Sub ritorno_int()
        ritorno()
    End Sub

    Private Sub ritorno()
        ' With esercx 4 the counter reads 0, for the last drill.
        MainForm.conta_es.Text = ult_eserc - esercx
        ' esercx picks the drill; values from 5 to 12 reach only empty subs.
        Select Case esercx
            Case 1
                esercizio01()
            Case 2
                esercizio02()
            Case 3
                esercizio03()
            Case 4
                esercizio04()
            Case 5
                esercizio05()
            Case 6
                esercizio06()
            Case 7
                esercizio07()
            Case 8
                esercizio08()
            Case 9
                esercizio09()
            Case 10
                esercizio10()
            Case 11
                esercizio11()
            Case 12
                esercizio12()
        End Select
    End Sub

End Module
