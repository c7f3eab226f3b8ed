''' <summary>
''' Lesson 37, gross weight, net weight and tare: how each is found from the other two, read in
''' problems and written.
''' </summary>
Module Intervention37

    Private Sub esercizio01()
        ' Each exercise here has one variant, so only sub_es is tested.
        Select Case sotto_es
            Case 1
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    scarica_es()
                    p_cons8("Match each weight on the yellow cards with the way it is found.", 90, 14, 12, 1, True, spieg_ass, 2)
                    ' green card k goes beside yellow card chiave(k)
                    p_ass_vert_l2_12(10, 180, 170, 220, 36, 330, 90, 12, {"gross weight =", "net weight =", "tare ="}, {"gross weight - tare", "gross weight - net weight", "net weight + tare"}, {Color.Yellow}, {Color.LawnGreen})
                    ' Green cards are 1 "gross weight - tare", 2 "gross weight - net weight" and 3
                    ' "net weight + tare". Net weight is gross minus tare, so green 1 goes to
                    ' yellow 2. Tare is gross minus net, so green 2 goes to yellow 3. Gross is net
                    ' plus tare, so green 3 goes to yellow 1. This gives {2, 3, 1}.
                    att_ass_l2({2, 3, 1})
                End If
            Case Is > 1
                ' Later sub-steps pass the same key again, not zeros as the other exercises do.
                att_ass_l2({2, 3, 1})
        End Select
    End Sub

    Private Sub esercizio02()
        Select Case sotto_es
            Case 1
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    scarica_es()
                    ' The explanation passed matches the card-writing routine used below.
                    p_cons8("Read the problem and complete the cards with the weights.", 90, 14, 12, 1, True, spieg_scrivi_tab_mezzo_t_6, 1)
                    ' The 119 pair chooses the problem text shown.
                    prep_rtbox.p_rtb(120, 560, 0, 90, Color.Yellow, "probl_119", "f.i.n.e.119")
                    ' Each card holds ".." where the number goes, followed by " g". The expected
                    ' entries below are 550 gross, 50 tare and 550 − 50 = 500 net.
                    p_t_7({35}, {400}, calc_posx(40, 0, 3, 1), calc_posy(250, 60, 3, 1), {"Gross weight = .. g", "Tare = .. g", "Net weight = .. g"}, 14, {Color.Yellow})
                    ' each answer replaces the ".." before " g" / " g" / " g"
                    att_scrivi_tab_mezzo_t_6({"550", "50", "500"}, {1, 2, 3}, tt, {" g", " g", " g"}, {2, 2, 2}, True)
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
                    prep_cons.p_cons8("Read the problem and answer the questions by choosing the correct answers.", 90, 14, 12, 2, True, "", 1)
                    ' The 120 pair chooses the problem text for this exercise.
                    prep_rtbox.p_rtb(120, 560, 0, 90, Color.Yellow, "probl_120", "f.i.n.e.120")
                    prep_la.p_l1_11({30}, {550}, {"What is the gross weight?", "What is the net weight?", "What is the tare?"}, ExerciseSession.calc_posx(5, 200, 3, 1), ExerciseSession.calc_posy(220, 95, 3, 1), {New Font("Arial", 11 * rsh, FontStyle.Bold)}, {1}, {1}, {Color.Red}, {Color.Transparent})
                    ' three answers per question, counted from 1 row by row
                    prep_cb.SetupChoices({40}, {180}, ExerciseSession.calc_posx(5, 185, 3, 3), ExerciseSession.calc_posy(255, 95, 3, 3), 12, {"12 kg", "10 kg", "2 kg", "12 kg", "10 kg", "22 kg", "22 kg", "10 kg", "2 kg"})
                    ' Row r holds choices 3r − 2 to 3r. So 1 is "12 kg" gross, 5 is "10 kg" net
                    ' and 9 is "2 kg" tare, and 12 − 10 = 2.
                    att_risp.att_risposte_c({1, 5, 9}, True)
                End If
            Case Is > 1
                ' Zeros stand in for the answers at later sub-steps.
                att_risp.att_risposte_c(0, 0)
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
        ' One variant for each of the three exercises, and 0 for the empty ones.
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
        ' The count reads 2 on the first exercise and 0 on the third.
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
