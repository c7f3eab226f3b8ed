''' <summary>
''' Lesson 43, the complementary fraction: the part colored and the part left, the fraction that
''' makes the whole, and the complementary pairs.
''' </summary>
Module Intervention43

    Private Sub esercizio01()
        ' Two variants, matching eserc(1) = 2. Variant 1 has the circle colored, and variant 2
        ' asks for the fraction left white.
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Color 3/8 of this circle and then press 'Enter' (to color, read the explanations beside it).", 110, 14, 12, 9, True, spieg_cerchi_sett, 1)
                            ' A white drawing sheet is laid out before the circle is drawn on it.
                            p_foglio_dis_6(360, 560, 0, 110, Color.White, True)
                            ' The circle is split into 8 sectors. The same 280, 170, 140 and 8 are
                            ' passed to att_cerchi_sett next, so the two calls must be kept in
                            ' step.
                            p_cerchio_sett_2(280, 170, 140, 8, 0)
                            ' 3 is the number of sectors to color, the numerator of 3/8.
                            att_cerchi_sett({280}, {170}, 140, 8, 3, 0, True)
                        End If
                    Case Is > 1
                        ' Later sub-steps pass seven zeros, one for each argument above.
                        att_cerchi_sett(0, 0, 0, 0, 0, 0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            ' Unlike every other first step in these modules, this one does not
                            ' call scarica_es. Its prompt refers to the circle colored in variant
                            ' 1.
                            p_cons8("The colored part is 3/8 of the circle. Which fraction is the white part, the complementary fraction? Choose the correct answer.", 90, 14, 12, 1, True, "", 3)
                            ' CardTiles 1 to 80 are hidden before the three choices are set up.
                            For CardIndex = 1 To 80
                                CardTiles(CardIndex).Visible = False
                            Next
                            SetupChoices({50}, {120}, calc_posx(430, 0, 3, 1), calc_posy(200, 60, 3, 1), 16, {"5/8", "3/5", "8/3"})
                            ' 1 selects "5/8", because 8 − 3 = 5 of the eighths stay white. 3/5
                            ' and 8/3 are the wrong choices.
                            att_risposte_c({1}, True)
                        End If
                    Case Is > 1
                        ' Zeros stand in for the answers at later sub-steps.
                        att_risposte_c(0, 0)
                End Select
        End Select
    End Sub

    Private Sub esercizio02()
        Select Case sotto_es
            Case 1
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    scarica_es()
                    ' The explanation passed is the one for the card routine used below.
                    p_cons8("Complete: each fraction and its complementary fraction make the whole unit.", 90, 14, 12, 1, True, spieg_scrivi_tab_mezzo_t_6, 1)
                    ' A single x, 120, serves all four cards, where other calls here compute it
                    ' with calc_posx. The expected numerators below are 5 − 2 = 3, 4 − 1 = 3, 10 −
                    ' 7 = 3 and 9 − 5 = 4.
                    p_t_7({40}, {300}, {120}, calc_posy(130, 60, 4, 1), {"2/5 + ../5 = 5/5", "1/4 + ../4 = 4/4", "7/10 + ../10 = 10/10", "5/9 + ../9 = 9/9"}, 18, {Color.Yellow})
                    ' the numerator replaces the "..": the rest of the line follows
                    att_scrivi_tab_mezzo_t_6({"3", "3", "3", "4"}, {1, 2, 3, 4}, tt, {"/5 = 5/5", "/4 = 4/4", "/10 = 10/10", "/9 = 9/9"}, {2, 2, 2, 2}, True)
                End If
            Case Is > 1
                ' At later sub-steps the routine is called with no arguments.
                att_scrivi_tab_mezzo_t_6()
        End Select
    End Sub

    Private Sub esercizio03()
        Select Case sotto_es
            Case 1
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    scarica_es()
                    p_cons8("Which pairs of fractions are complementary, that is, together they make the whole unit? Indicate them with a click.", 90, 14, 12, 1, True, "", 3)
                    ' complementary: first and third pairs, 1/3 + 2/3 and 3/4 + 1/4
                    SetupChoices({50}, {300}, calc_posx(130, 0, 4, 1), calc_posy(130, 60, 4, 1), 18, {"1/3 and 2/3", "2/5 and 2/5", "3/4 and 1/4", "5/6 and 2/6"})
                    ' The second and fourth pairs give 4/5 and 7/6, so neither makes one whole.
                    att_risposte_c({1, 3}, True)
                End If
            Case Is > 1
                ' Zeros stand in for the answers at later sub-steps.
                att_risposte_c(0, 0)
        End Select
    End Sub

    ''' <summary>
    ''' Exercises 4 to 12 are empty. prep_int gives them eserc 0 and ult_eserc 3.
    ''' </summary>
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
        ' 2 matches the two [Variant] cases of esercizio01. Exercises 2 and 3 have one each.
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
        ' The count reads 2, 1 and 0 across the three exercises.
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
