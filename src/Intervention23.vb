''' <summary>
''' Lesson 23, a fraction as part of a surface: fractions of a circle colored, read and written.
''' </summary>
Module Intervention23

    ''' <summary>
    ''' [Variant] selects one of three circles, matching eserc(1) = 3 in prep_int. Each circle is
    ''' checked by att_cerchi_sett.
    ''' </summary>
    Private Sub esercizio01()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Color 3/4 of this circle and then press 'Enter' (to color, read the explanations beside it).", 110, 14, 12, 9, True, spieg_cerchi_sett, 1)
                            p_foglio_dis_6(360, 560, 0, 110, Color.White, True)
                            p_cerchio_sett_2(280, 170, 140, 4, 0)
                            ' The first numbers repeat the position, size and sector count of the
                            ' drawn circle, so the checker works on the same sectors. The 3 is how
                            ' many of the 4 sectors the pupil must color, as the instruction says.
                            att_cerchi_sett({280}, {170}, 140, 4, 3, 0, True)
                        End If
                    Case Is > 1
                        ' Later steps pass only zeros back to the same checker.
                        att_cerchi_sett(0, 0, 0, 0, 0, 0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Color 5/8 of this circle and then press 'Enter'.", 110, 14, 12, 9, True, spieg_cerchi_sett, 1)
                            p_foglio_dis_6(360, 560, 0, 110, Color.White, True)
                            p_cerchio_sett_2(280, 170, 140, 8, 0)
                            ' Here 5 of the 8 sectors must be colored, the 5/8 of the instruction.
                            att_cerchi_sett({280}, {170}, 140, 8, 5, 0, True)
                        End If
                    Case Is > 1
                        att_cerchi_sett(0, 0, 0, 0, 0, 0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Color 2/3 of this circle and then press 'Enter'.", 110, 14, 12, 9, True, spieg_cerchi_sett, 1)
                            p_foglio_dis_6(360, 560, 0, 110, Color.White, True)
                            p_cerchio_sett_2(280, 170, 140, 3, 0)
                            ' Three sectors, with 2 to color for 2/3.
                            att_cerchi_sett({280}, {170}, 140, 3, 2, 0, True)
                        End If
                    Case Is > 1
                        att_cerchi_sett(0, 0, 0, 0, 0, 0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Two variants, matching eserc(2) = 2.
    ''' </summary>
    Private Sub esercizio02()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Which fraction of the circle is colored? Choose the correct answer.", 110, 14, 12, 9, True, "", 3)
                            p_foglio_dis_6(280, 560, 0, 110, Color.White, True)
                            ' 2 of 5 sectors colored
                            prep_fig.disegna_cerchio(280, 140, 120, 5, {True, True, False, False, False})
                            SetupChoices({50}, {120}, calc_posx(90, 140, 1, 3), calc_posy(420, 0, 1, 3), 18, {"2/5", "3/5", "2/3"})
                            ' Answer 1 is "2/5". "3/5" is the white part, and "2/3" compares
                            ' colored sectors with white ones.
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
                            p_cons8("Which fraction of the circle is colored?", 110, 14, 12, 9, True, "", 3)
                            p_foglio_dis_6(280, 560, 0, 110, Color.White, True)
                            ' 5 of 6 sectors colored
                            prep_fig.disegna_cerchio(280, 140, 120, 6, {True, True, True, True, True, False})
                            SetupChoices({50}, {120}, calc_posx(90, 140, 1, 3), calc_posy(420, 0, 1, 3), 18, {"1/6", "5/6", "6/5"})
                            ' Answer 2 is "5/6". "1/6" is the white sector, and "6/5" swaps the
                            ' terms.
                            att_risposta_c(2, True)
                        End If
                    Case Is > 1
                        att_risposta_c(0, 0)
                End Select
        End Select
    End Sub

    Private Sub esercizio03()
        Select Case sotto_es
            Case 1
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    scarica_es()
                    p_cons8("The circle is divided into 8 equal parts. Write which fraction of it is colored and which is white.", 110, 14, 12, 9, True, spieg_scrivi_tab_mezzo_t_6, 1)
                    p_foglio_dis_6(280, 560, 0, 110, Color.White, True)
                    ' Three of the eight sectors are True, so the colored part is 3/8 and the
                    ' white part is 8 - 3 = 5/8. That gives the answers "3" and "5".
                    prep_fig.disegna_cerchio(280, 140, 120, 8, {True, True, True, False, False, False, False, False})
                    ' The two cards are numbered 1 and 2 in the order of these texts, and the
                    ' checker's {1, 2} list follows that numbering.
                    p_t_7({40}, {260}, {150}, calc_posy(410, 60, 2, 1), {"Colored part = ../8", "White part = ../8"}, 18, {Color.Yellow})
                    ' the numerator replaces the ".." before "/8"
                    att_scrivi_tab_mezzo_t_6({"3", "5"}, {1, 2}, tt, {"/8", "/8"}, {2, 2}, True)
                End If
            Case Is > 1
                att_scrivi_tab_mezzo_t_6()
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
        ' With the return button hidden, only the screen is prepared. When it is shown,
        ' n_intervento is cleared and ExerciseSession.scarica_tutto runs before the current
        ' exercise is shown again.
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
        ' eserc(1) = 3 and eserc(2) = 2 equal the number of Variant branches in exercises 1 and 2.
        ' ult_eserc 3 counts the exercises with a nonzero entry.
        eserc(1) = 3
        eserc(2) = 2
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
        ' With ult_eserc 3, exercise 2 shows 1 exercise left.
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
