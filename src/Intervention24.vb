''' <summary>
''' Lesson 24, fractional numbers as part of a set: the fraction of a set of balls or flowers read,
''' written, and taken of a set.
''' </summary>
Module Intervention24

    ''' <summary>
    ''' Both variants draw the same ten balls, so the color list has to be changed in both places
    ''' together.
    ''' </summary>
    Private Sub esercizio01()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("6 of these 10 balls are red. Which fraction of the balls is red? Choose the correct answer.", 90, 14, 12, 1, True, "", 3)
                            ' The ten "●" labels take their colors from the per-label text colors.
                            ' Red is at 1, 3, 4, 6, 8 and 9, and blue at 2, 5, 7 and 10, which
                            ' gives 6 red and 4 blue. The 2 and 5 passed to calc_posx and
                            ' calc_posy multiply to the ten balls.
                            p_l1_11({40}, {40}, {"●", "●", "●", "●", "●", "●", "●", "●", "●", "●"}, calc_posx(60, 60, 2, 5), calc_posy(130, 60, 2, 5), {New Font("arial", 22 * rsh, FontStyle.Bold)}, {32}, {0}, {Color.Red, Color.Blue, Color.Red, Color.Red, Color.Blue, Color.Red, Color.Blue, Color.Red, Color.Red, Color.Blue}, {Color.Transparent})
                            ' Answer 1 is "6/10". "4/10" is the blue part, and "10/6" swaps the
                            ' terms.
                            SetupChoices({50}, {120}, calc_posx(60, 140, 1, 3), calc_posy(420, 0, 1, 3), 18, {"6/10", "4/10", "10/6"})
                            att_risposta_c(1, True)
                        End If
                    ' Later steps pass only zeros back to the same checker.
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Which fraction of the balls is blue?", 90, 14, 12, 1, True, "", 3)
                            p_l1_11({40}, {40}, {"●", "●", "●", "●", "●", "●", "●", "●", "●", "●"}, calc_posx(60, 60, 2, 5), calc_posy(130, 60, 2, 5), {New Font("arial", 22 * rsh, FontStyle.Bold)}, {32}, {0}, {Color.Red, Color.Blue, Color.Red, Color.Red, Color.Blue, Color.Red, Color.Blue, Color.Red, Color.Red, Color.Blue}, {Color.Transparent})
                            SetupChoices({50}, {120}, calc_posx(60, 140, 1, 3), calc_posy(420, 0, 1, 3), 18, {"6/10", "4/6", "4/10"})
                            ' Answer 3 is "4/10", the 4 blue balls out of 10. "4/6" puts the blue
                            ' balls over the red ones.
                            att_risposta_c(3, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
        End Select
    End Sub

    Private Sub esercizio02()
        Select Case sotto_es
            Case 1
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    scarica_es()
                    p_cons8("These are 8 flowers: 3 are yellow and the others are purple. Write the fractions.", 90, 14, 12, 1, True, spieg_scrivi_tab_mezzo_t_6, 1)
                    ' Gold at 1, 4 and 7, with purple elsewhere, gives 3 yellow and 8 - 3 = 5
                    ' purple flowers, the answers "3" and "5". The 1 and 8 give the eight
                    ' positions.
                    p_l1_11({40}, {40}, {"●", "●", "●", "●", "●", "●", "●", "●"}, calc_posx(60, 60, 1, 8), calc_posy(130, 60, 1, 8), {New Font("arial", 22 * rsh, FontStyle.Bold)}, {32}, {0}, {Color.Gold, Color.Purple, Color.Purple, Color.Gold, Color.Purple, Color.Purple, Color.Gold, Color.Purple}, {Color.Transparent})
                    p_t_7({40}, {300}, {120}, calc_posy(330, 60, 2, 1), {"Yellow flowers = ../8", "Purple flowers = ../8"}, 18, {Color.Yellow})
                    ' the numerator replaces the ".." before "/8"
                    att_scrivi_tab_mezzo_t_6({"3", "5"}, {1, 2}, tt, {"/8", "/8"}, {2, 2}, True)
                End If
            Case Is > 1
                att_scrivi_tab_mezzo_t_6()
        End Select
    End Sub

    Private Sub esercizio03()
        Select Case sotto_es
            Case 1
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    scarica_es()
                    p_cons8("These are 12 apples in 4 equal groups of 3. How many apples are 3/4 of them?", 90, 14, 12, 1, True, "", 3)
                    ' The colors alternate in runs of three (red, green, red, green), so the 12
                    ' apples read as 4 groups of 3.
                    p_l1_11({40}, {40}, {"●", "●", "●", "●", "●", "●", "●", "●", "●", "●", "●", "●"}, calc_posx(60, 60, 2, 6), calc_posy(130, 60, 2, 6), {New Font("arial", 22 * rsh, FontStyle.Bold)}, {32}, {0}, {Color.Red, Color.Red, Color.Red, Color.Green, Color.Green, Color.Green, Color.Red, Color.Red, Color.Red, Color.Green, Color.Green, Color.Green}, {Color.Transparent})
                    SetupChoices({50}, {120}, calc_posx(60, 140, 1, 3), calc_posy(420, 0, 1, 3), 18, {"9", "3", "4"})
                    ' 3/4 of 12 is 12 / 4 = 3 per group, times 3 groups, which is 9, answer 1. "3"
                    ' is a single group and "4" is the number of groups.
                    att_risposta_c(1, True)
                End If
            Case Is > 1
                att_risposta_c(0, 0)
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
        ' A hidden return button only prepares the screen. Otherwise, after the reset, the
        ' exercise at esercx is run again.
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
        ' eserc(1) = 2 matches the two variants of exercise 1. ult_eserc 3 counts the exercises
        ' with a nonzero entry.
        eserc(1) = 2
        eserc(2) = 1
        eserc(3) = 1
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
        ' With ult_eserc 3, exercise 1 shows 2 exercises left.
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
