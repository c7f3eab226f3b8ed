''' <summary>
''' Runs a fixed sequence of 17 length-unit exercises on metres, decametres, hectometres and
''' kilometres. Exercises 1–8 match yellow cards to green cards, 9–15 take typed answers, and 16–17
''' ask the user to click the true equivalences. prep_int resets the shared progress variables and
''' ritorno uses esercx to pick which exercise method to run. Each exercise method acts only when
''' [Variant] is 1. On sub-step 1 it draws the instruction text and the items, then calls the
''' checker with the answer key. On later sub-steps it calls only the checker again, without
''' redrawing.
''' </summary>
Module ExerciseRunner

    ''' <summary>
    ''' Matches three unit names to their metre values, and sets the pattern every exercise method
    ''' in this module follows.
    ''' </summary>
    Private Sub esercizio01()
        ' Variant 1 is the only variant handled, so any other [Variant] value makes the call do
        ' nothing.
        If [Variant] = 1 Then
            Select Case sotto_es
                Case 1
                    ' Only the twelfth argument is set. The cards are drawn only when the result
                    ' equals "inizio", so any other result leaves sub-step 1 with nothing shown.
                    If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then


                        ' The seventh argument is spieg_ass in the card-matching exercises,
                        ' spieg_scrivi_tab_t_3 in the typed ones and an empty string in the click
                        ' ones.
                        p_cons8("Indicate the value of the words written on the yellow cards by placing the corresponding green card next to them (to move the cards, read the explanations beside it).", 110, 14, 12, 1, True, spieg_ass, 1)

                        ' The yellow and green lists have the same length here, and that length
                        ' also matches the key passed to att_ass_l2.
                        p_ass_vert_l2_12(20, 180, 220, 110, 40, 400, 120, 20, {"decameter =", "hectometer =", "kilometer ="}, {"100 m", "10 m", "1000 m"}, {Color.Yellow}, {Color.LawnGreen})

                        ' The key gives, for each green card in order, the number of the yellow
                        ' card it belongs to: "100 m" goes to yellow 2 (hectometer), "10 m" to
                        ' yellow 1 (decameter) and "1000 m" to yellow 3 (kilometer), giving {2, 1,
                        ' 3}.
                        att_ass_l2({2, 1, 3})

                    End If
                ' Later sub-steps only repeat the check, so this key must stay identical to the
                ' one given on sub-step 1.
                Case > 1
                    att_ass_l2({2, 1, 3})
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Matches unit names to their symbols.
    ''' </summary>
    Private Sub esercizio02()
        If [Variant] = 1 Then
            Select Case sotto_es
                Case 1
                    If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then

                        p_cons8("Match each word written on the yellow cards with its mathematical symbol.", 110, 14, 12, 1, True, spieg_ass, 1)

                        p_ass_vert_l2_12(20, 180, 220, 110, 40, 400, 120, 20, {"decameter =", "hectometer =", "kilometer ="}, {"hm", "km", "dam"}, {Color.Yellow}, {Color.LawnGreen})

                        ' Green "hm" belongs to yellow 2 (hectometer), "km" to yellow 3
                        ' (kilometer) and "dam" to yellow 1 (decameter), giving {2, 3, 1}.
                        att_ass_l2({2, 3, 1})

                    End If
                Case > 1
                    att_ass_l2({2, 3, 1})

            End Select
        End If
    End Sub
    ''' <summary>
    ''' Matches unit symbols to their metre values.
    ''' </summary>
    Private Sub esercizio03()
        If [Variant] = 1 Then
            Select Case sotto_es
                Case 1
                    If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then

                        p_cons8("Match each symbol with its value.", 110, 14, 12, 1, True, spieg_ass, 1)

                        p_ass_vert_l2_12(50, 180, 120, 120, 40, 300, 120, 20, {"hm=", "dam=", "km="}, {"10 m", "100 m", "1000 m"}, {Color.Yellow}, {Color.LawnGreen})

                        ' Green "10 m" belongs to yellow 2 (dam), "100 m" to yellow 1 (hm) and
                        ' "1000 m" to yellow 3 (km).
                        att_ass_l2({2, 1, 3})

                    End If
                Case > 1
                    att_ass_l2({2, 1, 3})

            End Select
        End If
    End Sub

    ''' <summary>
    ''' Matches everyday objects to a rough length, using four cards instead of three.
    ''' </summary>
    Private Sub esercizio04()
        If [Variant] = 1 Then
            Select Case sotto_es
                Case 1
                    If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then

                        p_cons8("How long are the things written on the yellow cards? Match each of them with the green card that fits best.", 110, 14, 12, 1, True, spieg_ass, 1)


                        p_ass_vert_l2_12(20, 180, 250, 90, 30, 400, 120, 14, {"table =", "sports field =", "school classroom =", "long avenue in a city ="}, {"1 km", "1 hm", "1 dam", "1 m"}, {Color.Yellow}, {Color.LawnGreen})

                        ' Green "1 km" goes to yellow 4 (avenue), "1 hm" to 2 (sports field), "1
                        ' dam" to 3 (classroom) and "1 m" to 1 (table).
                        att_ass_l2({4, 2, 3, 1})


                    End If
                Case > 1
                    att_ass_l2({4, 2, 3, 1})
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Orders lengths by size: the yellow cards are the rank numbers 1–5 and the green cards are
    ''' the measurements.
    ''' </summary>
    Private Sub esercizio05()
        If [Variant] = 1 Then
            Select Case sotto_es
                Case 1
                    If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then

                        p_cons8("Put these measurements in order of magnitude, starting from the smallest.", 110, 14, 12, 1, True, spieg_ass, 1)

                        p_ass_vert_l2_12(50, 180, 120, 120, 40, 300, 80, 20, {"1", "2", "3", "4", "5"}, {"2 dam", "3 m", "2 m", "11 m", "1 dam"}, {Color.Yellow}, {Color.LawnGreen})


                        ' In metres the green cards are 20, 3, 2, 11 and 10, which rank 5, 2, 1, 4
                        ' and 3 from smallest to largest. That ranking is the key.
                        att_ass_l2({5, 2, 1, 4, 3})

                    End If
                Case > 1
                    att_ass_l2({5, 2, 1, 4, 3})
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Same ordering task, with hectometres and decameters mixed together.
    ''' </summary>
    Private Sub esercizio06()
        If [Variant] = 1 Then
            Select Case sotto_es
                Case 1
                    If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then

                        p_cons8("Put these measurements in order of magnitude, starting from the smallest.", 110, 14, 12, 1, True, spieg_ass, 1)

                        p_ass_vert_l2_12(50, 180, 120, 120, 40, 300, 80, 20, {"1", "2", "3", "4", "5"}, {"2 hm", "6 dam", "3 dam", "1 hm", "13 dam"}, {Color.Yellow}, {Color.LawnGreen})


                        ' In metres: 200, 60, 30, 100 and 130, which rank 5, 2, 1, 3 and 4.
                        att_ass_l2({5, 2, 1, 3, 4})

                    End If

                Case > 1
                    att_ass_l2({5, 2, 1, 3, 4})

            End Select
        End If
    End Sub

    ''' <summary>
    ''' Orders hectometres and kilometres by size.
    ''' </summary>
    Private Sub esercizio07()
        If [Variant] = 1 Then
            Select Case sotto_es
                Case 1
                    If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then

                        p_cons8("Put these measurements in increasing order.", 110, 14, 12, 1, True, spieg_ass, 1)

                        p_ass_vert_l2_12(50, 180, 120, 120, 40, 300, 80, 20, {"1", "2", "3", "4", "5"}, {"9 hm", "13 hm", "5 hm", "2 km", "1 km"}, {Color.Yellow}, {Color.LawnGreen})


                        ' In metres: 900, 1300, 500, 2000 and 1000, which rank 2, 4, 1, 5 and 3.
                        att_ass_l2({2, 4, 1, 5, 3})


                    End If
                Case > 1
                    att_ass_l2({2, 4, 1, 5, 3})
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Orders one of each unit. It has four yellow ranks, so the key has four entries.
    ''' </summary>
    Private Sub esercizio08()
        If [Variant] = 1 Then
            Select Case sotto_es
                Case 1
                    If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then


                        p_cons8("Put these measurements in increasing order.", 110, 14, 12, 1, True, spieg_ass, 1)

                        p_ass_vert_l2_12(50, 180, 120, 120, 40, 300, 80, 20, {"1", "2", "3", "4"}, {"1 dam", "1 km", "1 m", "1 hm"}, {Color.Yellow}, {Color.LawnGreen})


                        ' 1 dam = 10 m, 1 km = 1000 m, 1 m and 1 hm = 100 m rank 2, 4, 1 and 3.
                        att_ass_l2({2, 4, 1, 3})

                    End If
                Case > 1
                    att_ass_l2({2, 4, 1, 3})

            End Select
        End If
    End Sub

    ''' <summary>
    ''' Typed-answer exercise on how many smaller units make up a larger one.
    ''' </summary>
    Private Sub esercizio09()
        If [Variant] = 1 Then
            Select Case sotto_es
                Case 1
                    If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then

                        p_cons8("Answer the questions written on the cards. After writing the answer, press 'Enter' to move on to the next question.", 110, 14, 12, 1, True, spieg_scrivi_tab_t_3, 1)


                        ' The five prompts are shown in the order of the answer list passed to
                        ' att_scrivi_tab_t_3 below.
                        p_t_7({35}, {500}, calc_posx(30, 68, 5, 1), calc_posy(140, 80, 5, 1), {"How many decameters are needed to make one hectometer?   ", "How many decameters are needed to make one kilometer?  ", "How many hectometers are needed to make one kilometer?  ", "How many meters are needed to make one hectometer?      ", "How many meters are needed to make one kilometer?       "}, 12, {Color.Yellow})


                        ' The answer at position i is the expected text for prompt i. For example,
                        ' a kilometre holds 100 decametres, so the second entry is "100". The
                        ' answers are compared as strings.
                        att_scrivi_tab_t_3({"10", "100", "10", "100", "1000"}, {1, 2, 3, 4, 5}, tt, True)


                    End If
                ' Later sub-steps call the checker with four zeros instead of the answer list and
                ' positions.
                Case > 1
                    att_scrivi_tab_t_3(0, 0, 0, 0)

            End Select
        End If
    End Sub

    ''' <summary>
    ''' Converts decameters to metres by multiplying by 10.
    ''' </summary>
    Private Sub esercizio10()
        If [Variant] = 1 Then
            Select Case sotto_es
                Case 1
                    If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then

                        p_cons8("Answer the questions written on the cards. After writing the answer, press 'Enter' to move on to the next question.", 110, 14, 12, 1, True, spieg_scrivi_tab_t_3, 1)


                        p_t_7({35}, {500}, calc_posx(30, 68, 5, 1), calc_posy(140, 80, 5, 1), {"3 dam, how many meters do they correspond to?   ", "5 dam, how many meters do they correspond to?   ", "10 dam, how many meters do they correspond to?   ", "13 dam, how many meters do they correspond to?   ", "25 dam, how many meters do they correspond to?   "}, 12, {Color.Yellow})

                        ' 3 dam becomes "30", and 25 dam becomes "250".
                        att_scrivi_tab_t_3({"30", "50", "100", "130", "250"}, {1, 2, 3, 4, 5}, tt, True)

                    End If
                Case > 1
                    att_scrivi_tab_t_3(0, 0, 0, 0)

            End Select
        End If
    End Sub

    ''' <summary>
    ''' Converts hectometres to metres by multiplying by 100, with a different origin, width and
    ''' text size than exercises 9–10.
    ''' </summary>
    Private Sub esercizio11()
        If [Variant] = 1 Then
            Select Case sotto_es
                Case 1
                    If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then

                        p_cons8("Answer the questions written on the cards. After writing the answer, press 'Enter' to move on to the next question.", 110, 14, 12, 1, True, spieg_scrivi_tab_t_3, 1)


                        p_t_7({35}, {400}, calc_posx(80, 68, 5, 1), calc_posy(140, 80, 5, 1), {"5 hm, how many meters do they correspond to?   ", "9 hm, how many meters do they correspond to?   ", "12 hm, how many meters do they correspond to?   ", "24 hm, how many meters do they correspond to?   ", "36 hm, how many meters do they correspond to?   "}, 14, {Color.Yellow})

                        ' 12 hm becomes 1200 m, and 36 hm becomes 3600 m.
                        att_scrivi_tab_t_3({"500", "900", "1200", "2400", "3600"}, {1, 2, 3, 4, 5}, tt, True)

                    End If
                Case > 1
                    att_scrivi_tab_t_3(0, 0, 0, 0)

            End Select
        End If
    End Sub

    ''' <summary>
    ''' Converts kilometres to metres by multiplying by 1000.
    ''' </summary>
    Private Sub esercizio12()
        If [Variant] = 1 Then
            Select Case sotto_es
                Case 1
                    If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then

                        p_cons8("Answer the questions written on the cards. After writing the answer, press 'Enter' to move on to the next question.", 110, 14, 12, 1, True, spieg_scrivi_tab_t_3, 1)


                        p_t_7({35}, {400}, calc_posx(80, 68, 5, 1), calc_posy(140, 80, 5, 1), {"1 km, how many meters do they correspond to?   ", "4 km, how many meters do they correspond to?   ", "14 km, how many meters do they correspond to?   ", "37 km, how many meters do they correspond to?   ", "58 km, how many meters do they correspond to?   "}, 14, {Color.Yellow})

                        ' 14 km becomes "14000", and 58 km becomes "58000".
                        att_scrivi_tab_t_3({"1000", "4000", "14000", "37000", "58000"}, {1, 2, 3, 4, 5}, tt, True)


                    End If
                Case > 1
                    att_scrivi_tab_t_3(0, 0, 0, 0)

            End Select
        End If
    End Sub

    ''' <summary>
    ''' Converts hectometres to decameters by multiplying by 10.
    ''' </summary>
    Private Sub esercizio13()
        If [Variant] = 1 Then
            Select Case sotto_es
                Case 1
                    If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then

                        p_cons8("Answer the questions written on the cards. After writing the answer, press 'Enter' to move on to the next question.", 110, 14, 12, 1, True, spieg_scrivi_tab_t_3, 1)


                        p_t_7({35}, {400}, calc_posx(80, 68, 5, 1), calc_posy(140, 80, 5, 1), {"1 hm, how many decameters do they correspond to?   ", "4 hm, how many decameters do they correspond to?   ", "14 hm, how many decameters do they correspond to?   ", "37 hm, how many decameters do they correspond to?   ", "58 hm, how many decameters do they correspond to?   "}, 14, {Color.Yellow})

                        ' 37 hm becomes 370 dam.
                        att_scrivi_tab_t_3({"10", "40", "140", "370", "580"}, {1, 2, 3, 4, 5}, tt, True)


                    End If
                Case > 1
                    att_scrivi_tab_t_3(0, 0, 0, 0)

            End Select
        End If
    End Sub

    ''' <summary>
    ''' Converts kilometres to decameters by multiplying by 100.
    ''' </summary>
    Private Sub esercizio14()
        If [Variant] = 1 Then
            Select Case sotto_es
                Case 1
                    If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then

                        p_cons8("Answer the questions written on the cards. After writing the answer, press 'Enter' to move on to the next question.", 110, 14, 12, 1, True, spieg_scrivi_tab_t_3, 1)


                        p_t_7({35}, {400}, calc_posx(80, 68, 5, 1), calc_posy(140, 80, 5, 1), {"1 km, how many decameters do they correspond to?   ", "4 km, how many decameters do they correspond to?   ", "14 km, how many decameters do they correspond to?   ", "37 km, how many decameters do they correspond to?   ", "58 km, how many decameters do they correspond to?   "}, 14, {Color.Yellow})

                        ' 4 km becomes 400 dam, and 58 km becomes 5800 dam.
                        att_scrivi_tab_t_3({"100", "400", "1400", "3700", "5800"}, {1, 2, 3, 4, 5}, tt, True)


                    End If
                Case > 1
                    att_scrivi_tab_t_3(0, 0, 0, 0)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Converts kilometres to hectometres by multiplying by 10, which gives the same answers as
    ''' exercise 13.
    ''' </summary>
    Private Sub esercizio15()
        If [Variant] = 1 Then
            Select Case sotto_es
                Case 1
                    If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then

                        p_cons8("Answer the questions written on the cards. After writing the answer, press 'Enter' to move on to the next question.", 110, 14, 12, 1, True, spieg_scrivi_tab_t_3, 1)


                        p_t_7({35}, {400}, calc_posx(80, 68, 5, 1), calc_posy(140, 80, 5, 1), {"1 km, how many hectometers do they correspond to?   ", "4 km, how many hectometers do they correspond to?   ", "14 km, how many hectometers do they correspond to?   ", "37 km, how many hectometers do they correspond to?   ", "58 km, how many hectometers do they correspond to?   "}, 14, {Color.Yellow})

                        ' 37 km becomes 370 hm.
                        att_scrivi_tab_t_3({"10", "40", "140", "370", "580"}, {1, 2, 3, 4, 5}, tt, True)

                    End If
                Case > 1
                    att_scrivi_tab_t_3(0, 0, 0, 0)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Click-selection exercise: six equivalences are shown and only the true ones must be picked.
    ''' </summary>
    Private Sub esercizio16()
        If [Variant] = 1 Then
            Select Case sotto_es
                Case 1
                    If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then

                        p_cons8("Which of these equivalences are true? Indicate them with a click", 110, 14, 12, 1, True, "", 1)


                        ' Six statements, three true: 8 km = 8000 m, 5 dam = 50 m and 6 hm = 600
                        ' m. The other three each wrongly move the value by a factor of ten.
                        SetupChoices({50}, {300}, calc_posx(130, 180, 6, 1), calc_posy(200, 50, 6, 1), 18, {"8 km = 8000 m", "13 dam = 1300 m", "5 dam = 50 m", "9 dam = 900 m", "7 km = 700 m", "6 hm = 600 m"})

                        ' The key lists the positions of the true statements: 3 (5 dam), 6 (6 hm)
                        ' and 1 (8 km).
                        att_risposte_c({3, 6, 1}, True)

                    End If
                Case > 1
                    att_risposte_c({3, 6, 1}, True)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' The same six equivalences as exercise 16, in a different order.
    ''' </summary>
    Private Sub esercizio17()
        If [Variant] = 1 Then
            Select Case sotto_es
                Case 1
                    If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then

                        p_cons8("Which of these equivalences are true? Indicate them with a click", 110, 14, 12, 1, True, "", 1)

                        SetupChoices({50}, {300}, calc_posx(130, 180, 6, 1), calc_posy(200, 50, 6, 1), 18, {"6 hm = 600 m", "8 km = 8000 m", "7 km = 700 m", "9 dam = 900 m", "13 dam = 1300 m", "5 dam = 50 m"})

                        ' True statements sit at positions 6 (5 dam), 1 (6 hm) and 2 (8 km), so
                        ' the key must follow the new order.
                        att_risposte_c({6, 1, 2}, True)

                    End If
                Case > 1
                    att_risposte_c({6, 1, 2}, True)
            End Select
        End If
    End Sub


#Region "Parte obbligatoria"

    ''' <summary>
    ''' Public entry point. ReturnButton's visibility decides between drawing the screen and
    ''' resuming the current exercise.
    ''' </summary>
    Public Sub inizio()

        ' A hidden ReturnButton leads to p_schermo alone, with no exercise dispatch.
        If MainForm.ReturnButton.Visible = False Then

            p_schermo()

        ElseIf MainForm.ReturnButton.Visible = True Then


            ' Before resuming, n_intervento is cleared and scarica_tutto runs, and only then does
            ' ritorno redraw the exercise selected by esercx.
            n_intervento = 0

            scarica_tutto()

            ritorno()

        End If


    End Sub


    ''' <summary>
    ''' Resets the shared progress state before the first exercise and then hands over to
    ''' prep_intervento.
    ''' </summary>
    Public Sub prep_int()

        ' Each of the 17 exercise slots gets the value 1, one for each case that ritorno handles.
        eserc(1) = 1
        eserc(2) = 1
        eserc(3) = 1
        eserc(4) = 1
        eserc(5) = 1
        eserc(6) = 1
        eserc(7) = 1
        eserc(8) = 1
        eserc(9) = 1
        eserc(10) = 1
        eserc(11) = 1
        eserc(12) = 1
        eserc(13) = 1
        eserc(14) = 1
        eserc(15) = 1
        eserc(16) = 1
        eserc(17) = 1

        ' ult_eserc must equal the highest case in ritorno, because the remaining-exercise counter
        ' is computed from it.
        ult_eserc = 17

        esercx = 1

        ' Every exercise method acts only when [Variant] is 1, and sub-step 1 is the only step
        ' that draws the exercise. Without these resets the first exercise would not be drawn.
        [Variant] = 1
        sotto_es = 1
        sotto_sotto_es = 1

        Counter = 0


        ' prep_intervento is called last, so it sees the state already reset.
        prep_intervento()


    End Sub


    ''' <summary>
    ''' Public wrapper that lets callers outside this module reach the private dispatcher.
    ''' </summary>
    Public Sub ritorno_int()

        ritorno()

    End Sub

    ''' <summary>
    ''' Shows how many exercises are left and runs the exercise selected by esercx.
    ''' </summary>
    Private Sub ritorno()

        ' Remaining count is ult_eserc minus esercx: 16 on the first exercise and 0 on the
        ' seventeenth.
        MainForm.conta_es.text = ult_eserc - esercx

        ' Any esercx outside 1–17 matches no case, so only the counter text is updated.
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
            Case 13
                esercizio13()
            Case 14
                esercizio14()
            Case 15
                esercizio15()
            Case 16
                esercizio16()
            Case 17
                esercizio17()

        End Select

    End Sub


#End Region

End Module
