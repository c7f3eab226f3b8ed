''' <summary>
''' Lesson 48, the 8 and 9 times tables, in sequence and skipping, each within its time.
''' </summary>
Module Intervention48

    ''' <summary>
    ''' Only Variant 1 and sub-step 1 build anything: a timed drill of ten prompts whose answer
    ''' strings line up with the prompts by position.
    ''' </summary>
    Private Sub esercizio01()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        If ExerciseSession.memorizza(, , , , , , , , , , , True) = "inizio" Then
                            ExerciseSession.scarica_es()
                            ' The instruction names 20 seconds, the same number att_calc_vel
                            ' receives as its first argument. Both must change together when a
                            ' limit changes.
                            prep_cons.p_cons8("Do the 8 times table within 20 seconds (read the explanations beside it).", 80, 18, 10, 1, True, prep_testo.spieg_cal_vel, 5)
                            Preparation.p_calc_vel(New String() {"8x1=", "8x2=", "8x3=", "8x4=", "8x5=", "8x6=", "8x7=", "8x8=", "8x9=", "8x10="}, 120)
                            ' Answers pair with prompts by position, so the tenth answer "80"
                            ' belongs to "8x10=".
                            attiva.att_calc_vel(20, New String() {"8", "16", "24", "32", "40", "48", "56", "64", "72", "80"})
                        End If
                    Case Is > 1
                        ' Any sub-step after the first calls att_calc_vel with zeros instead of a
                        ' time and an answer list.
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
                            prep_cons.p_cons8("Do the skipped 8 times table within 45 seconds (read the explanations beside it).", 80, 18, 10, 1, True, prep_testo.spieg_cal_vel, 5)
                            ' The skipped order is written out by hand, not shuffled. The answer
                            ' array must follow it slot by slot: "8x3=" comes first, so "24" comes
                            ' first.
                            Preparation.p_calc_vel(New String() {"8x3=", "8x7=", "8x1=", "8x10=", "8x6=", "8x2=", "8x9=", "8x5=", "8x8=", "8x4="}, 120)
                            ' This skipped round gets 45 seconds, against 20 for the table in
                            ' sequence.
                            attiva.att_calc_vel(45, New String() {"24", "56", "8", "80", "48", "16", "72", "40", "64", "32"})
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
                            prep_cons.p_cons8("Do the skipped 8 times table within 35 seconds (read the explanations beside it).", 80, 18, 10, 1, True, prep_testo.spieg_cal_vel, 5)
                            ' A second fixed order of the same ten facts, with the limit cut to 35
                            ' seconds.
                            Preparation.p_calc_vel(New String() {"8x9=", "8x2=", "8x6=", "8x4=", "8x10=", "8x1=", "8x7=", "8x3=", "8x5=", "8x8="}, 120)
                            ' Position check: the sixth prompt "8x1=" pairs with the sixth answer
                            ' "8", and the fifth, "8x10=", with "80".
                            attiva.att_calc_vel(35, New String() {"72", "16", "48", "32", "80", "8", "56", "24", "40", "64"})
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
                            prep_cons.p_cons8("Do the 9 times table within 20 seconds (read the explanations beside it).", 80, 18, 10, 1, True, prep_testo.spieg_cal_vel, 5)
                            ' The 9 table repeats the layout and 20-second limit of exercise 1.
                            Preparation.p_calc_vel(New String() {"9x1=", "9x2=", "9x3=", "9x4=", "9x5=", "9x6=", "9x7=", "9x8=", "9x9=", "9x10="}, 120)
                            attiva.att_calc_vel(20, New String() {"9", "18", "27", "36", "45", "54", "63", "72", "81", "90"})
                        End If
                    Case Is > 1
                        attiva.att_calc_vel(0, 0)
                End Select
        End Select
    End Sub

    Private Sub esercizio05()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        If ExerciseSession.memorizza(, , , , , , , , , , , True) = "inizio" Then
                            ExerciseSession.scarica_es()
                            prep_cons.p_cons8("Do the skipped 9 times table within 45 seconds (read the explanations beside it).", 80, 18, 10, 1, True, prep_testo.spieg_cal_vel, 5)
                            ' Each answer is 9 times the factor in the same slot: "9x5=" first
                            ' gives "45" first, and "9x10=" in slot eight gives "90".
                            Preparation.p_calc_vel(New String() {"9x5=", "9x9=", "9x2=", "9x7=", "9x1=", "9x8=", "9x4=", "9x10=", "9x3=", "9x6="}, 120)
                            attiva.att_calc_vel(45, New String() {"45", "81", "18", "63", "9", "72", "36", "90", "27", "54"})
                        End If
                    Case Is > 1
                        attiva.att_calc_vel(0, 0)
                End Select
        End Select
    End Sub

    Private Sub esercizio06()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        If ExerciseSession.memorizza(, , , , , , , , , , , True) = "inizio" Then
                            ExerciseSession.scarica_es()
                            prep_cons.p_cons8("Do the skipped 9 times table within 35 seconds (read the explanations beside it).", 80, 18, 10, 1, True, prep_testo.spieg_cal_vel, 5)
                            Preparation.p_calc_vel(New String() {"9x8=", "9x3=", "9x10=", "9x6=", "9x2=", "9x5=", "9x9=", "9x1=", "9x4=", "9x7="}, 120)
                            ' Uses the same 35-second limit as exercise 3. The eighth prompt
                            ' "9x1=" pairs with the eighth answer "9".
                            attiva.att_calc_vel(35, New String() {"72", "27", "90", "54", "18", "45", "81", "9", "36", "63"})
                        End If
                    Case Is > 1
                        attiva.att_calc_vel(0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Empty. Its eserc entry is 0 and ult_eserc is 6, so it lies beyond the last exercise of this
    ''' lesson.
    ''' </summary>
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

    ''' <summary>
    ''' With ReturnButton hidden the screen is prepared by p_schermo. Otherwise n_intervento is
    ''' cleared, scarica_tutto runs and ritorno redraws the current exercise.
    ''' </summary>
    Public Sub inizio()
        Select Case MainForm.ReturnButton.Visible
            Case False
                Preparation.p_schermo()
            Case True
                n_intervento = 0
                ExerciseSession.scarica_tutto()
                ritorno()
        End Select
    End Sub

    ''' <summary>
    ''' Six exercises with one variant each, matching the single Variant branch written in exercises
    ''' 1 to 6. ult_eserc therefore is 6.
    ''' </summary>
    Public Sub prep_int()
        eserc(1) = 1
        eserc(2) = 1
        eserc(3) = 1
        eserc(4) = 1
        eserc(5) = 1
        eserc(6) = 1
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ult_eserc = 6
        esercx = 1
        [Variant] = 1
        sotto_es = 1
        sotto_sotto_es = 1
        Counter = 0
        Preparation.prep_intervento()
    End Sub

    ''' <summary>
    ''' Forwards to the private ritorno so the current exercise can be redrawn from outside.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub

    Private Sub ritorno()
        ' The count of exercises still to come runs from 5 on the first drill down to 0 on the
        ' sixth.
        MainForm.conta_es.Text = ult_eserc - esercx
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
