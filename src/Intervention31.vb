''' <summary>
''' Lesson 31, additions: the commutative property, additions with the addends swapped, and
''' additions with whole numbers worked in columns.
''' </summary>
Module Intervention31

    Private Sub esercizio01()
        ' This exercise has a single variant (eserc(1) = 1), so only the sub-step is tested, not
        ' [Variant].
        Select Case sotto_es
            Case 1
                ' The setup runs only when memorizza, with its last optional argument True,
                ' returns "inizio".
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    scarica_es()
                    p_cons8("The additions in the right column have their addends swapped. Does the result change? Choose the correct answer.", 90, 14, 12, 1, True, "", 3)
                    ' additions on the left and, beside them, the same with addends swapped
                    p_l1_11({40}, {150}, {"27+15", "15+27", "134+48", "48+134", "9+76", "76+9"}, calc_posx(60, 200, 3, 2), calc_posy(130, 60, 3, 2), {New Font("arial", 24 * rsh, FontStyle.Bold)}, {1}, New Integer(0) {}, {Color.Black}, {Color.Transparent})
                    ' The two choices are numbered in order: Yes is 1 and No is 2.
                    p_c({30}, {100}, {"Yes", "No"}, calc_posx(150, 70, 2, 1), calc_posy(400, 30, 2, 1), {Color.DarkGray}, {New Font("arial", 18 * rsh, FontStyle.Bold)})
                    ' 2 marks "No" as correct, because swapping the addends leaves each sum
                    ' unchanged. For example, 27 + 15 and 15 + 27 are both 42.
                    att_risposta_c(2, True)
                End If
            Case Is > 1
                ' At later sub-steps nothing is rebuilt. The same routine is called with zeros in
                ' place of the answer and the flag.
                att_risposta_c(0, 0)
        End Select
    End Sub

    Private Sub esercizio02()
        Select Case sotto_es
            Case 1
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    scarica_es()
                    p_cons8("Which addition gives the same result as 27 + 15 without being calculated? Indicate it with a click.", 90, 14, 12, 1, True, "", 3)
                    ' Only the first choice, 15 + 27, has the same two addends as 27 + 15 in
                    ' swapped order. The other three change the addends themselves.
                    SetupChoices({50}, {300}, calc_posx(130, 0, 4, 1), calc_posy(130, 60, 4, 1), 18, {"15 + 27", "27 + 51", "12 + 57", "72 + 15"})
                    ' The array holds one index, the position of 15 + 27 in the choice list.
                    att_risposte_c({1}, True)
                End If
            Case Is > 1
                att_risposte_c(0, 0)
        End Select
    End Sub

    Private Sub esercizio03()
        Select Case sotto_es
            Case 1
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    scarica_es()
                    p_cons8("Complete the additions by swapping the addends, as the commutative property says.", 90, 14, 12, 1, True, spieg_scrivi_tab_t_3, 1)
                    p_t({40}, {300}, {"46+27 = 27+", "135+240 = 240+", "8+19+2 = 8+2+", "300+58 = 58+"}, calc_posx(100, 0, 4, 1), calc_posy(130, 60, 4, 1), {Color.Yellow}, {Color.Black}, {New Font("arial", 18 * rsh, FontStyle.Bold)})
                    ' The answers fill cards 1 to 4 in order: 27+46, 240+135, 8+2+19 and 58+300.
                    att_scrivi_tab_t_3({"46", "135", "19", "300"}, {1, 2, 3, 4}, tt, True)
                End If
            Case Is > 1
                att_scrivi_tab_t_3(0, 0, 0, 0)
        End Select
    End Sub

    Private Sub esercizio04()
        ' This is the only exercise in the module with two variants, matching eserc(4) = 2 in
        ' prep_int.
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Perform the addition in columns: write the result digit by digit where the red cursor is, from right to left, and follow the messages.", 90, 14, 12, 9, True, spieg_operaz, 1)
                            ' The parallel row and column arrays place each symbol on the grid.
                            ' Row 2 holds 3, 4, 6 and + in columns 2 to 5, and row 3 holds 2, 5, 9
                            ' and = beneath them. The sum 346 + 259 = 605 is then entered in row 4
                            ' at columns 4, 3, 2.
                            p_operaz(150, 150, 40, 40, 6, 5, {"3", "4", "6", "+", "2", "5", "9", "="}, {2, 3, 4, 5, 2, 3, 4, 5}, {2, 2, 2, 2, 3, 3, 3, 3}, {2}, {4}, {5}, 20, 1)
                            ' the result from right to left, with each column's message
                            att_operaz_2({"5", "0", "6"}, {4, 3, 2}, {4, 4, 4}, {0}, New Object() {"6 + 9 = 15: write 5 and carry 1.", "4 + 5 + 1 = 10: write 0 and carry 1.", "3 + 2 + 1 = 6: write 6."}, {0, 1, 2}, 6, 5, 1)
                        End If
                    Case Is > 1
                        ' Later sub-steps pass nine zeros, one for each argument of the call
                        ' above.
                        att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Perform this addition in columns in the same way.", 90, 14, 12, 9, True, spieg_operaz, 1)
                            ' Row 2 holds 1, 2, 7, 8 and + in columns 2 to 6, and row 3 holds 6,
                            ' 4, 5 and = in columns 3 to 6, so 645 lines up under 278. The sum
                            ' 1278 + 645 = 1923 is entered right to left in row 4, columns 5 to 2.
                            ' The 7 and 5 given here recur at the end of att_operaz_2, as 6 and 5
                            ' do in variant 1.
                            p_operaz(150, 150, 40, 40, 7, 5, {"1", "2", "7", "8", "+", "6", "4", "5", "="}, {2, 3, 4, 5, 6, 3, 4, 5, 6}, {2, 2, 2, 2, 2, 3, 3, 3, 3}, {2}, {4}, {6}, 20, 1)
                            ' the result from right to left, with each column's message
                            att_operaz_2({"3", "2", "9", "1"}, {5, 4, 3, 2}, {4, 4, 4, 4}, {0}, New Object() {"8 + 5 = 13: write 3 and carry 1.", "7 + 4 + 1 = 12: write 2 and carry 1.", "2 + 6 + 1 = 9: write 9.", "1 + 0 = 1: write 1."}, {0, 1, 2, 3}, 7, 5, 1)
                        End If
                    Case Is > 1
                        ' Later sub-steps pass nine zeros, as in variant 1.
                        att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Exercises 5 to 12 are empty. prep_int gives them eserc 0 and sets ult_eserc to 4.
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
        ' If the return button is hidden, the screen is prepared. If it is shown, n_intervento is
        ' reset, scarica_tutto is called and the current exercise is rebuilt.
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
        eserc(1) = 1
        eserc(2) = 1
        eserc(3) = 1
        ' 2 matches the two [Variant] cases of esercizio04. The three exercises before it have one
        ' variant each.
        eserc(4) = 2
        eserc(5) = 0
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ' The last filled exercise is 4, the number of nonzero eserc entries.
        ult_eserc = 4
        esercx = 1
        [Variant] = 1
        sotto_es = 1
        sotto_sotto_es = 1
        Counter = 0
        Preparation.prep_intervento()
    End Sub

    ''' <summary>
    ''' Public route into the private dispatcher.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub

    Private Sub ritorno()
        ' With ult_eserc = 4 the count reads 3 on the first exercise and 0 on the fourth.
        MainForm.conta_es.Text = ult_eserc - esercx
        ' Values outside 1 to 12 match no case, so nothing is built.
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
