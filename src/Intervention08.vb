''' <summary>
''' Lesson 8, counting by 10 and by 11: a column for each count, forwards and backwards, from the
''' starting number given in its first cell.
''' </summary>
Module Intervention08

    ''' <summary>
    ''' First column: ten cells starting at 30, each to be 10 more than the one above.
    ''' </summary>
    Private Sub esercizio01()
        ' Only variant 1 is handled, which agrees with eserc(1) = 1 in prep_int. Any other
        ' [Variant] value matches no case and does nothing.
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            ' The seconds in the instruction text repeat the first argument of
                            ' att_calc_vel2 below, so change both together.
                            p_cons8("Always add 10 to the starting number until you reach the bottom of the column. Expected time: 40 seconds (read the explanations alongside).", 90, 12, 10, 1, True, spieg_cal_vel, 5)
                            ' Ten cells: the first holds the start, and the other nine are empty
                            ' for the pupil.
                            p_calc_vel({"30", "", "", "", "", "", "", "", "", ""}, 80)
                            ' The expected list has ten entries including the given start, so
                            ' entry n is 30 + 10 x (n - 1). The last is 30 + 90 = 120.
                            att_calc_vel2(40, {"30", "40", "50", "60", "70", "80", "90", "100", "110", "120"})
                        End If
                    Case Is > 1
                        ' Later steps call the same routine with zeros; the expected values exist
                        ' only in the step 1 call.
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
                            p_cons8("Always add 10 to the starting number until you reach the bottom of the column. Expected time: 40 seconds (read the explanations alongside).", 90, 12, 10, 1, True, spieg_cal_vel, 5)
                            ' Starting at 1250, the column crosses a hundred: 1290 is followed by
                            ' 1300.
                            p_calc_vel({"1250", "", "", "", "", "", "", "", "", ""}, 80)
                            ' The bottom cell is 1250 + 9 x 10 = 1340.
                            att_calc_vel2(40, {"1250", "1260", "1270", "1280", "1290", "1300", "1310", "1320", "1330", "1340"})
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
                            ' This is the first countdown column; the stated time rises to 50
                            ' seconds and matches the 50 passed below.
                            p_cons8("Always take 10 away from the starting number until you reach the bottom of the column. Expected time: 50 seconds (read the explanations alongside).", 90, 12, 10, 1, True, spieg_cal_vel, 5)
                            p_calc_vel({"1500", "", "", "", "", "", "", "", "", ""}, 80)
                            ' Counting down gives 1500 - 9 x 10 = 1410. The very first step
                            ' already crosses the hundred, from 1500 to 1490.
                            att_calc_vel2(50, {"1500", "1490", "1480", "1470", "1460", "1450", "1440", "1430", "1420", "1410"})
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
                            p_cons8("Always add 11 to the starting number until you reach the bottom of the column. Expected time: 50 seconds (read the explanations alongside).", 90, 12, 10, 1, True, spieg_cal_vel, 5)
                            p_calc_vel({"0", "", "", "", "", "", "", "", "", ""}, 80)
                            ' Multiples of 11 from 0: cell n holds 11 x (n - 1), ending at 99.
                            att_calc_vel2(50, {"0", "11", "22", "33", "44", "55", "66", "77", "88", "99"})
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
                            p_cons8("Always add 11 to the starting number until you reach the bottom of the column. Expected time: 60 seconds (read the explanations alongside).", 90, 12, 10, 1, True, spieg_cal_vel, 5)
                            p_calc_vel({"1100", "", "", "", "", "", "", "", "", ""}, 80)
                            ' The bottom cell is 1100 + 11 x 9 = 1199. Each step adds 1 to both
                            ' the tens and the units digit, so no carry occurs.
                            att_calc_vel2(60, {"1100", "1111", "1122", "1133", "1144", "1155", "1166", "1177", "1188", "1199"})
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
                            p_cons8("Always take 11 away from the starting number until you reach the bottom of the column. Expected time: 60 seconds (read the explanations alongside).", 90, 12, 10, 1, True, spieg_cal_vel, 5)
                            p_calc_vel({"230", "", "", "", "", "", "", "", "", ""}, 80)
                            ' The bottom cell is 230 - 11 x 9 = 131. The step from 208 to 197
                            ' borrows across the hundred.
                            att_calc_vel2(60, {"230", "219", "208", "197", "186", "175", "164", "153", "142", "131"})
                        End If
                    Case Is > 1
                        att_calc_vel2(0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Exercises 7 to 12 have no body, and prep_int sets their eserc entries to 0.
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
        ' Hidden return button prepares the screen; shown return button resets n_intervento,
        ' unloads and dispatches the current exercise again.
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
        ' One variant each for exercises 1 to 6, the only ones with content. ult_eserc = 6 names
        ' the last of them.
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

    Public Sub ritorno_int()
        ritorno()
    End Sub

    Private Sub ritorno()
        ' With ult_eserc 6, the counter goes from 5 at the first exercise down to 0 at the sixth.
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
