''' <summary>
''' Lesson 51, the logical basis of multiplication: repeated additions written as multiplications,
''' rows of dots counted by a multiplication, and additions matched with multiplications.
''' </summary>
Module Intervention51

    ''' <summary>
    ''' One variant only: sub-step 1 builds four fill-in lines, and later sub-steps call the checker
    ''' with zeros.
    ''' </summary>
    Private Sub esercizio01()
        Select Case sotto_es
            Case 1
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    scarica_es()
                    p_cons8("A multiplication is a repeated addition: complete the multiplications.", 90, 14, 12, 1, True, spieg_scrivi_tab_t_3, 1)
                    p_t({40}, {320}, {"4+4+4 = 3x", "7+7 = 2x", "2+2+2+2+2 = 5x", "9+9+9+9 = 4x"}, calc_posx(100, 0, 4, 1), calc_posy(130, 60, 4, 1), {Color.Yellow}, {Color.Black}, {New Font("arial", 18 * rsh, FontStyle.Bold)})
                    ' Each answer is the repeated addend, paired with text box 1 to 4 by position.
                    ' For "9+9+9+9 = 4x" the answer is "9".
                    att_scrivi_tab_t_3({"4", "7", "2", "9"}, {1, 2, 3, 4}, tt, True)
                End If
            Case Is > 1
                att_scrivi_tab_t_3(0, 0, 0, 0)
        End Select
    End Sub

    Private Sub esercizio02()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("How many dots are there? Which operation tells you at once? Choose the correct answer.", 90, 14, 12, 1, True, "", 3)
                            ' 3 rows of 5 dots
                            p_l1_11({30}, {30}, {"●", "●", "●", "●", "●", "●", "●", "●", "●", "●", "●", "●", "●", "●", "●"}, calc_posx(60, 40, 3, 5), calc_posy(130, 40, 3, 5), {New Font("arial", 18 * rsh, FontStyle.Bold)}, {32}, {0}, {Color.Blue}, {Color.Transparent})
                            ' One row of three choices placed side by side, 170 apart.
                            SetupChoices({50}, {150}, calc_posx(60, 170, 1, 3), calc_posy(420, 0, 1, 3), 18, {"3 x 5", "3 + 5", "5 - 3"})
                            ' att_risposta_c takes a single index, not an array. Choice 1, "3 x
                            ' 5", equals the 15 dots laid out above.
                            att_risposta_c(1, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Which operation tells you how many dots there are?", 90, 14, 12, 1, True, "", 3)
                            ' 4 rows of 6 dots
                            p_l1_11({30}, {30}, {"●", "●", "●", "●", "●", "●", "●", "●", "●", "●", "●", "●", "●", "●", "●", "●", "●", "●", "●", "●", "●", "●", "●", "●"}, calc_posx(60, 40, 4, 6), calc_posy(130, 40, 4, 6), {New Font("arial", 18 * rsh, FontStyle.Bold)}, {32}, {0}, {Color.Blue}, {Color.Transparent})
                            ' The 24 dots sit in a 4 by 6 grid. "4 + 6" gives 10 and "6 x 6" gives
                            ' 36.
                            SetupChoices({50}, {150}, calc_posx(60, 170, 1, 3), calc_posy(420, 0, 1, 3), 18, {"4 + 6", "4 x 6", "6 x 6"})
                            ' Index 2 is "4 x 6", which equals 24.
                            att_risposta_c(2, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
        End Select
    End Sub

    Private Sub esercizio03()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            ' No scarica_es is called in this exercise. The 80 card tiles are
                            ' hidden below before the choices are laid out.
                            p_cons8("Which addition is the same as 6 x 4? Choose it with a click.", 90, 14, 12, 1, True, "", 3)
                            For CardIndex = 1 To 80
                                CardTiles(CardIndex).Visible = False
                            Next
                            SetupChoices({50}, {200}, calc_posx(130, 0, 3, 1), calc_posy(330, 60, 3, 1), 16, {"6+6+6+6", "6+4", "4+4+4"})
                            ' 6 x 4 is four sixes, 6+6+6+6 = 24. "6+4" gives 10 and "4+4+4" gives
                            ' 12.
                            att_risposte_c({1}, True)
                        End If
                    Case Is > 1
                        att_risposte_c(0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons8("Which multiplication is the same as 8+8+8?", 90, 14, 12, 1, True, "", 3)
                            For CardIndex = 1 To 80
                                CardTiles(CardIndex).Visible = False
                            Next
                            SetupChoices({50}, {200}, calc_posx(130, 0, 3, 1), calc_posy(330, 60, 3, 1), 16, {"8x8", "3x8", "8+3"})
                            ' 8+8+8 is three eights, so "3x8" = 24 at index 2. "8x8" would be 64.
                            att_risposte_c({2}, True)
                        End If
                    Case Is > 1
                        att_risposte_c(0, 0)
                End Select
        End Select
    End Sub

    Private Sub esercizio04()
    End Sub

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
    ''' eserc(2) and eserc(3) are 2 because both exercises have two Variant branches.
    ''' </summary>
    Public Sub prep_int()
        eserc(1) = 1
        eserc(2) = 2
        eserc(3) = 2
        eserc(4) = 0
        eserc(5) = 0
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ult_eserc = 3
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
        ' Counts down from 2 on exercise 1 to 0 on exercise 3.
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
