''' <summary>
''' Runs a fixed sequence of timed mental-addition drills. Each of the six filled-in exercise
''' routines shows a prompt and seeds the first cell of a ten-cell column with a starting number. It
''' then hands the time limit and the full expected column to att_calc_vel2. prep_int resets the
''' shared state (exercise flags, the current index esercx, [Variant], sotto_es, Counter) and then
''' calls Preparation.prep_intervento. ritorno dispatches on esercx to the matching routine, and
''' inizio either prepares the screen or, when the return button is visible, clears state and
''' re-enters the current exercise through ritorno.
''' </summary>
Module ExerciseRunner7
    Private Sub esercizio01()
        ' Each routine acts only on [Variant] 1; sotto_es 1 sets the drill up, and any higher
        ' sub-step calls att_calc_vel2(0, 0).
        Select Case [Variant]
            Case = 1
                Select Case sotto_es
                    Case = 1
                        ' The setup runs only when memorizza, called with True as its twelfth
                        ' argument, returns "inizio"; any other return value leaves this sub-step
                        ' doing nothing.
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case "inizio"
                                scarica_es()
                                p_cons8("Always add 35 to the starting number until you reach the bottom of the column. Expected time: 70 seconds (read the explanations alongside).", 90, 12, 10, 1, True, spieg_cal_vel, 5)
                                ' Only the first of the ten cells gets a value; the other nine are
                                ' passed empty.
                                p_calc_vel({"35", "", "", "", "", "", "", "", "", ""}, 80)
                                ' The 70 matches the seconds stated in the prompt, and the array
                                ' is the expected column: 35 plus 35 per row, so row ten is 35 + 9
                                ' × 35 = 350.
                                att_calc_vel2(70, {"35", "70", "105", "140", "175", "210", "245", "280", "315", "350"})
                        End Select
                    Case Is > 1
                        ' Sub-steps after the first pass zeros to att_calc_vel2 instead of a time
                        ' limit and an answer column.
                        att_calc_vel2(0, 0)
                End Select
        End Select
    End Sub
    Private Sub esercizio02()
        Select Case [Variant]
            Case = 1
                Select Case sotto_es
                    Case = 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case "inizio"
                                scarica_es()
                                p_cons8("Always add 60 to the starting number until you reach the bottom of the column. Expected time: 70 seconds (read the explanations alongside).", 90, 12, 10, 1, True, spieg_cal_vel, 5)
                                p_calc_vel({"100", "", "", "", "", "", "", "", "", ""}, 80)
                                ' Each row adds 60 to the one above: 100 + 9 × 60 = 640 in the
                                ' last row, with 70 seconds allowed.
                                att_calc_vel2(70, {"100", "160", "220", "280", "340", "400", "460", "520", "580", "640"})
                        End Select
                    Case Is > 1
                        att_calc_vel2(0, 0)
                End Select
        End Select
    End Sub
    Private Sub esercizio03()
        Select Case [Variant]
            Case = 1
                Select Case sotto_es
                    Case = 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case "inizio"
                                scarica_es()
                                p_cons8("Always add 100 to the starting number until you reach the bottom of the column. Expected time: 40 seconds (read the explanations alongside).", 90, 12, 10, 1, True, spieg_cal_vel, 5)
                                p_calc_vel({"800", "", "", "", "", "", "", "", "", ""}, 80)
                                ' 800 + 9 × 100 = 1700 in row ten; this drill allows 40 seconds.
                                att_calc_vel2(40, {"800", "900", "1000", "1100", "1200", "1300", "1400", "1500", "1600", "1700"})
                        End Select
                    Case Is > 1
                        att_calc_vel2(0, 0)
                End Select
        End Select
    End Sub
    Private Sub esercizio04()
        Select Case [Variant]
            Case = 1
                Select Case sotto_es
                    Case = 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case "inizio"
                                scarica_es()
                                p_cons8("Always add 120 to the starting number until you reach the bottom of the column. Expected time: 70 seconds (read the explanations alongside).", 90, 12, 10, 1, True, spieg_cal_vel, 5)
                                p_calc_vel({"120", "", "", "", "", "", "", "", "", ""}, 80)
                                ' Because the start equals the step, row n is 120 × n, ending at
                                ' 1200.
                                att_calc_vel2(70, {"120", "240", "360", "480", "600", "720", "840", "960", "1080", "1200"})
                        End Select
                    Case Is > 1
                        att_calc_vel2(0, 0)
                End Select
        End Select
    End Sub
    Private Sub esercizio05()
        Select Case [Variant]
            Case = 1
                Select Case sotto_es
                    Case = 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case "inizio"
                                scarica_es()
                                p_cons8("Always add 200 to the starting number until you reach the bottom of the column. Expected time: 50 seconds (read the explanations alongside).", 90, 12, 10, 1, True, spieg_cal_vel, 5)
                                p_calc_vel({"800", "", "", "", "", "", "", "", "", ""}, 80)
                                ' 800 + 9 × 200 = 2600 in the last row, with 50 seconds allowed.
                                att_calc_vel2(50, {"800", "1000", "1200", "1400", "1600", "1800", "2000", "2200", "2400", "2600"})
                        End Select
                    Case Is > 1
                        att_calc_vel2(0, 0)
                End Select
        End Select
    End Sub
    Private Sub esercizio06()
        Select Case [Variant]
            Case = 1
                Select Case sotto_es
                    Case = 1
                        Select Case memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                            Case "inizio"
                                scarica_es()
                                p_cons8("Always add 240 to the starting number until you reach the bottom of the column. Expected time: 100 seconds (read the explanations alongside).", 90, 12, 10, 1, True, spieg_cal_vel, 5)
                                p_calc_vel({"1200", "", "", "", "", "", "", "", "", ""}, 80)
                                ' 1200 + 9 × 240 = 3360 in row ten; the time limit here is 100
                                ' seconds.
                                att_calc_vel2(100, {"1200", "1440", "1680", "1920", "2160", "2400", "2640", "2880", "3120", "3360"})
                        End Select
                    Case Is > 1
                        att_calc_vel2(0, 0)
                End Select
        End Select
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
#Region "INIZIO"
    ''' <summary>
    ''' The visibility of the return button decides the path: hidden means screen preparation,
    ''' visible means resuming the exercise stored in esercx.
    ''' </summary>
    Sub inizio()
        Select Case MainForm.ReturnButton.Visible
            Case = False
                Preparation.p_schermo()
            Case = True
                ' n_intervento is reset and scarica_tutto is called before ritorno re-runs the
                ' current exercise.
                n_intervento = 0
                scarica_tutto()
                ritorno()
        End Select
    End Sub
#End Region

#Region "PREPARAZIONE INTERVENTO"
    ''' <summary>
    ''' Must run before ritorno, which relies on esercx and on the [Variant] and sotto_es values set
    ''' here.
    ''' </summary>
    Sub prep_int()
        Dim i As Integer
        ' Exercises 1–6 are flagged with 1 and 7–12 with 0, in line with ult_eserc = 6 as the last
        ' exercise.
        For i = 1 To 6
            eserc(i) = 1
        Next
        For i = 7 To 12
            eserc(i) = 0
        Next
        ult_eserc = 6
        ' Starts at the first exercise, first variant and first sub-step, with Counter cleared.
        esercx = 1
        [Variant] = 1
        sotto_es = 1
        sotto_sotto_es = 1
        Counter = 0
        ' Preparation.prep_intervento is called only after all of this state is in place.
        Preparation.prep_intervento()
    End Sub
#End Region

    ''' <summary>
    ''' Public entry point to the private dispatcher.
    ''' </summary>
    Sub ritorno_int()
        ritorno()
    End Sub
    Private Sub ritorno()
        ' Shows ult_eserc minus the current index, so with ult_eserc 6, exercise 1 displays 5 and
        ' exercise 6 displays 0.
        MainForm.conta_es.text = ult_eserc - esercx
        ' An esercx outside 1–12 matches no case, so no exercise routine runs.
        Select Case esercx
            Case = 1
                esercizio01()
            Case = 2
                esercizio02()
            Case = 3
                esercizio03()
            Case = 4
                esercizio04()
            Case = 5
                esercizio05()
            Case = 6
                esercizio06()
            Case = 7
                esercizio07()
            Case = 8
                esercizio08()
            Case = 9
                esercizio09()
            Case = 10
                esercizio10()
            Case = 11
                esercizio11()
            Case = 12
                esercizio12()
        End Select
    End Sub
End Module
