''' <summary>
''' Lesson 56, more word problems with two or three operations and their intermediate unknowns.
''' </summary>
Module Intervention56

    Private Sub esercizio01()
        ' sotto_es is the sub-step. Step 1 builds the exercise once. Each later step hands the
        ' pupil's event to the checker, which keeps its own state from step 1.
        Select Case sotto_es
            Case 1
                ' The build runs only when the last recorded event is the Start or Continue press,
                ' so mouse moves or keys that reach step 1 leave the screen as it is.
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    ' Clears the previous exercise's controls before this one's are laid out.
                    scarica_es()
                    prep_cons.p_cons8("Read the problem and answer the questions by choosing the correct answers.", 90, 14, 12, 2, True, "", 1)
                    prep_rtbox.p_rtb(120, 560, 0, 90, Color.Yellow, "probl_127", "f.i.n.e.127")
                    prep_la.p_l1_11({30}, {550}, {"Which intermediate unknowns must you find?", "How many euros does Anna spend?", "How many euros are left?"}, ExerciseSession.calc_posx(5, 200, 3, 1), ExerciseSession.calc_posy(220, 95, 3, 1), {New Font("Arial", 11 * rsh, FontStyle.Bold)}, {1}, {1}, {Color.Red}, {Color.Transparent})
                    ' three answers per question, counted from 1 row by row
                    prep_cb.SetupChoices({55}, {180}, ExerciseSession.calc_posx(5, 185, 3, 3), ExerciseSession.calc_posy(255, 95, 3, 3), 11, {"Only the cost of the cap", "The cost of the T-shirts and the total spent", "The money Anna has", "24 euros", "21 euros", "33 euros", "26 euros", "17 euros", "41 euros"})
                    ' The right tiles are CardTiles 2, 6 and 8, one per question. The answer
                    ' counts as right only once all three are clicked, because the checker
                    ' compares the found count with UBound plus one, here 2 + 1 = 3. The checker
                    ' does not read the second argument.
                    att_risp.att_risposte_c({2, 6, 8}, True)
                End If
            Case Is > 1
                ' Zeros are enough here: from step 2 on, the checker uses the keys and tiles it
                ' stored at step 1 and ignores the ones passed.
                att_risp.att_risposte_c(0, 0)
        End Select
    End Sub

    Private Sub esercizio02()
        Select Case sotto_es
            Case 1
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    scarica_es()
                    prep_cons.p_cons8("Read the problem and write the answers on the yellow cards. Press 'Enter' after each answer.", 90, 14, 12, 2, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                    prep_rtbox.p_rtb(150, 560, 0, 90, Color.Yellow, "probl_128", "f.i.n.e.128")
                    prep_tx.p_t({35}, {520}, {"Intermediate unknown, the bags = ", "Euros earned = "}, ExerciseSession.calc_posx(20, 0, 2, 1), ExerciseSession.calc_posy(270, 60, 2, 1), {Color.Yellow}, {Color.Black}, {New Font("Arial", 14 * rsh, FontStyle.Bold)})
                    ' The two strings are the expected answers of the two yellow cards, in the
                    ' order the cards are laid out.
                    attiva_scrivi.att_scrivi_tab_t_3({"30", "90"}, {1, 2}, tt, True)
                End If
            Case Is > 1
                attiva_scrivi.att_scrivi_tab_t_3(0, 0, 0, 0)
        End Select
    End Sub

    Private Sub esercizio03()
        Select Case sotto_es
            Case 1
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    scarica_es()
                    prep_cons.p_cons8("Read the problem and write the answers on the yellow cards. Press 'Enter' after each answer.", 90, 14, 12, 2, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                    prep_rtbox.p_rtb(150, 560, 0, 90, Color.Yellow, "probl_129", "f.i.n.e.129")
                    prep_tx.p_t({35}, {520}, {"Intermediate unknown, the seats on the train = ", "Seats still free = "}, ExerciseSession.calc_posx(20, 0, 2, 1), ExerciseSession.calc_posy(270, 60, 2, 1), {Color.Yellow}, {Color.Black}, {New Font("Arial", 14 * rsh, FontStyle.Bold)})
                    ' Same layout as the previous exercise; only the problem text and the expected
                    ' answers 512 and 122 change.
                    attiva_scrivi.att_scrivi_tab_t_3({"512", "122"}, {1, 2}, tt, True)
                End If
            Case Is > 1
                attiva_scrivi.att_scrivi_tab_t_3(0, 0, 0, 0)
        End Select
    End Sub

    ''' <summary>
    ''' Exercises 4 to 12 are empty; prep_int sets only eserc(1..3) to 1 and ult_eserc to 3.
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
        ' Return is hidden while prep_intervento opens the lesson, so the first call draws the
        ' start frame, which shows Return. A later call, from the Return button, makes screen 0
        ' current and unloads everything.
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
        ' A 1 marks an exercise of this lesson as in use, here exercises 1 to 3.
        eserc(1) = 1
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
        ' Set before prep_intervento, which opens the start frame where the counter shows
        ' ult_eserc - esercx, 3 - 1 = 2.
        ult_eserc = 3
        esercx = 1
        [Variant] = 1
        sotto_es = 1
        sotto_sotto_es = 1
        Counter = 0
        ' Must stay last: it clears the previous screen and calls this module's inizio through the
        ' lesson table.
        Preparation.prep_intervento()
    End Sub

    Public Sub ritorno_int()
        ritorno()
    End Sub

    Private Sub ritorno()
        ' Exercises left after the current one: with esercx 3 the counter shows 0.
        MainForm.conta_es.Text = ult_eserc - esercx
        ' An esercx outside 1 to 12 runs nothing.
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
