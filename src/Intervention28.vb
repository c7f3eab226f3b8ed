''' <summary>
''' Lesson 28, counting by 3, 4, 5, 9, 30 and 40: a column for each step, from the starting
''' number given in its first cell.
''' </summary>
Module Intervention28

    ''' <summary>
    ''' Exercises 1 to 6 differ only in the starting number, the step and the time. Here the start
    ''' is 1 and the step is 3, so the ten expected cells are 1 + 3k for k = 0 to 9. The bottom cell
    ''' is therefore 1 + 27 = 28.
    ''' </summary>
    Private Sub esercizio01()
        ' Only variant 1 is handled, matching eserc(1) = 1 in prep_int. Any other [Variant] value
        ' falls through and nothing is built.
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        ' The setup below runs only when memorizza, called with its last optional
                        ' argument True, returns "inizio". Any other result leaves the screen
                        ' untouched.
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Always add 3 to the starting number until you reach the bottom of the column. Expected time: 40 seconds (read the explanations alongside).", 90, 12, 10, 1, True, spieg_cal_vel, 5)
                            ' Only the first of the ten cells is filled, with the starting number.
                            ' The nine empty strings leave the rest of the column for the pupil.
                            p_calc_vel({"1", "", "", "", "", "", "", "", "", ""}, 80)
                            ' The first argument, 40, is the same figure as the time quoted in the
                            ' instructions. The array lists all ten cells from top to bottom, and
                            ' its first entry repeats the start given to p_calc_vel.
                            att_calc_vel2(40, {"1", "4", "7", "10", "13", "16", "19", "22", "25", "28"})
                        End If
                    Case Is > 1
                        ' For any sub-step after the first, nothing is rebuilt. The checker is
                        ' called with zeros in place of the time and the answer list.
                        att_calc_vel2(0, 0)
                End Select
        End Select
    End Sub

    Private Sub esercizio02()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Always add 4 to the starting number until you reach the bottom of the column. Expected time: 40 seconds (read the explanations alongside).", 90, 12, 10, 1, True, spieg_cal_vel, 5)
                            p_calc_vel({"2", "", "", "", "", "", "", "", "", ""}, 80)
                            ' Start 2, step 4: 2 + 4 × 9 = 38 in the last cell.
                            att_calc_vel2(40, {"2", "6", "10", "14", "18", "22", "26", "30", "34", "38"})
                        End If
                    Case Is > 1
                        att_calc_vel2(0, 0)
                End Select
        End Select
    End Sub

    Private Sub esercizio03()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Always add 5 to the starting number until you reach the bottom of the column. Expected time: 40 seconds (read the explanations alongside).", 90, 12, 10, 1, True, spieg_cal_vel, 5)
                            p_calc_vel({"3", "", "", "", "", "", "", "", "", ""}, 80)
                            ' Start 3, step 5: 3 + 5 × 9 = 48 in the last cell.
                            att_calc_vel2(40, {"3", "8", "13", "18", "23", "28", "33", "38", "43", "48"})
                        End If
                    Case Is > 1
                        att_calc_vel2(0, 0)
                End Select
        End Select
    End Sub

    Private Sub esercizio04()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Always add 9 to the starting number until you reach the bottom of the column. Expected time: 50 seconds (read the explanations alongside).", 90, 12, 10, 1, True, spieg_cal_vel, 5)
                            ' Start 0, step 9: the column is the nine times table, ending at 81.
                            ' The time rises to 50 here and stays at 50 for the next two
                            ' exercises.
                            p_calc_vel({"0", "", "", "", "", "", "", "", "", ""}, 80)
                            att_calc_vel2(50, {"0", "9", "18", "27", "36", "45", "54", "63", "72", "81"})
                        End If
                    Case Is > 1
                        att_calc_vel2(0, 0)
                End Select
        End Select
    End Sub

    Private Sub esercizio05()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Always add 30 to the starting number until you reach the bottom of the column. Expected time: 50 seconds (read the explanations alongside).", 90, 12, 10, 1, True, spieg_cal_vel, 5)
                            p_calc_vel({"10", "", "", "", "", "", "", "", "", ""}, 80)
                            ' Start 10, step 30: 10 + 30 × 9 = 280 in the last cell.
                            att_calc_vel2(50, {"10", "40", "70", "100", "130", "160", "190", "220", "250", "280"})
                        End If
                    Case Is > 1
                        att_calc_vel2(0, 0)
                End Select
        End Select
    End Sub

    Private Sub esercizio06()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Always add 40 to the starting number until you reach the bottom of the column. Expected time: 50 seconds (read the explanations alongside).", 90, 12, 10, 1, True, spieg_cal_vel, 5)
                            p_calc_vel({"20", "", "", "", "", "", "", "", "", ""}, 80)
                            ' Start 20, step 40: 20 + 40 × 9 = 380 in the last cell.
                            att_calc_vel2(50, {"20", "60", "100", "140", "180", "220", "260", "300", "340", "380"})
                        End If
                    Case Is > 1
                        att_calc_vel2(0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Exercises 7 to 12 have no body. prep_int sets their eserc entries to 0 and ult_eserc to 6,
    ''' so ritorno reaches them only if esercx is moved past 6.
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

    Public Sub inizio()
        ' The main form's return button decides the path. If it is hidden, the screen is prepared
        ' through p_schermo. If it is shown, n_intervento is set to 0, scarica_tutto is called and
        ' the current exercise is rebuilt through ritorno.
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
        ' Each eserc entry equals the number of [Variant] cases its exercise handles: 1 for the
        ' six filled exercises, 0 for the empty ones. ult_eserc equals the count of nonzero
        ' entries.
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
        ' Exercise, variant and sub-step counters all restart at 1, and Counter at 0, before
        ' prep_intervento is called. This way the first exercise opens at its first step.
        esercx = 1
        [Variant] = 1
        sotto_es = 1
        sotto_sotto_es = 1
        Counter = 0
        Preparation.prep_intervento()
    End Sub

    ''' <summary>
    ''' Public entry to the private dispatcher, for callers outside this module.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub

    Private Sub ritorno()
        ' The shown count is the number of exercises after the current one. With ult_eserc = 6 and
        ' esercx = 1 it reads 5, and on exercise 6 it reads 0. The integer difference becomes text
        ' through implicit conversion.
        MainForm.conta_es.Text = ult_eserc - esercx
        ' esercx chooses the exercise to build. A value outside 1 to 12 matches no case, so
        ' nothing is shown.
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
