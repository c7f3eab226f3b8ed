''' <summary>
''' Lesson 16, word problems with two operations: the operations written in one line, the
''' partial results and the result written, and the operations chosen in order.
''' </summary>
Module Intervention16

    ''' <summary>
    ''' Step 1 sets up the screen only when memorizza returns "inizio". Every later value of the
    ''' shared sotto_es hands control back to the same writing routine, with zeros in place of the
    ''' answer list.
    ''' </summary>
    Private Sub esercizio01()
        Select Case sotto_es
            Case 1
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    scarica_es()
                    prep_cons.p_cons8("Read the problem and write on the white label, in one line, the operations that solve it (write x for times, not the result), then press 'Enter'.", 90, 14, 12, 2, True, "", 1)
                    ' The key "probl_108" and "f.i.n.e.108" follow the pairing that diagramma
                    ' builds with Replace from a single key.
                    prep_rtbox.p_rtb(150, 560, 0, 90, Color.Yellow, "probl_108", "f.i.n.e.108")
                    ' any right order of addends and factors counts, with or without "="
                    prep_tx.p_t2_7({300}, {40}, {60}, {300}, {Color.White}, {""}, 18)
                    ' Each accepted string works out to 5 x 24 + 36 = 120 + 36 = 156, the total
                    ' that exercise 2 asks for.
                    attiva_scrivi.att_scrivi_etich_mult_t2_2({"5x24+36=", "36+5x24=", "24x5+36=", "36+24x5=", "5x24+36", "36+5x24", "24x5+36", "36+24x5"}, 1)
                End If
            Case Is > 1
                attiva_scrivi.att_scrivi_etich_mult_t2_2(0, 0)
        End Select
    End Sub

    Private Sub esercizio02()
        Select Case sotto_es
            Case 1
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    scarica_es()
                    prep_cons.p_cons8("Read the problem and write the answers on the yellow cards. Press 'Enter' after each answer.", 90, 14, 12, 2, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                    prep_rtbox.p_rtb(150, 560, 0, 90, Color.Yellow, "probl_108", "f.i.n.e.108")
                    prep_tx.p_t({35}, {520}, {"Markers in the 5 boxes = ", "Markers in all = "}, ExerciseSession.calc_posx(20, 0, 2, 1), ExerciseSession.calc_posy(270, 60, 2, 1), {Color.Yellow}, {Color.Black}, {New Font("Arial", 14 * rsh, FontStyle.Bold)})
                    ' The answers split the expression of exercise 1 into its steps. Card 1 takes
                    ' 5 x 24 = 120 markers in the boxes, and card 2 takes 120 + 36 = 156 in all.
                    attiva_scrivi.att_scrivi_tab_t_3({"120", "156"}, {1, 2}, tt, True)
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
                    prep_cons.p_cons8("Read the problem and answer the questions by choosing the correct answers.", 90, 14, 12, 2, True, "", 1)
                    prep_rtbox.p_rtb(120, 560, 0, 90, Color.Yellow, "probl_109", "f.i.n.e.109")
                    prep_la.p_l1_11({30}, {550}, {"Which is the first operation?", "Which is the second operation?", "How many pages are left?"}, ExerciseSession.calc_posx(5, 200, 3, 1), ExerciseSession.calc_posy(220, 95, 3, 1), {New Font("Arial", 11 * rsh, FontStyle.Bold)}, {1}, {1}, {Color.Red}, {Color.Transparent})
                    ' three answers per question, counted from 1 row by row
                    prep_cb.SetupChoices({55}, {180}, ExerciseSession.calc_posx(5, 185, 3, 3), ExerciseSession.calc_posy(255, 95, 3, 3), 10, {"18 x 5 = 90", "120 - 18 = 102", "120 + 5 = 125", "120 + 90 = 210", "120 - 90 = 30", "90 - 18 = 72", "102 pages", "72 pages", "30 pages"})
                    ' Choices 1, 5 and 9 are "18 x 5 = 90", "120 - 90 = 30" and "30 pages", one
                    ' per row. The other choices combine the wrong numbers, for example 120 - 18 =
                    ' 102.
                    att_risp.att_risposte_c({1, 5, 9}, True)
                End If
            Case Is > 1
                att_risp.att_risposte_c(0, 0)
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
        ' With the return button hidden, only Preparation.p_schermo runs. With it shown,
        ' n_intervento is set to 0, ExerciseSession.scarica_tutto is called, and the exercise at
        ' esercx is run again through ritorno.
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
        ' eserc(k) matches the number of [Variant] branches that exercise k has in the lessons
        ' that use variants. Here exercises 1 to 3 have one each and the rest have none, so
        ' ult_eserc is 3.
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
        ' Shows how many exercises remain after the current one: with ult_eserc 3, exercise 1
        ' shows 2 and exercise 3 shows 0.
        MainForm.conta_es.Text = ult_eserc - esercx
        ' Each call runs only the current step of the current exercise, because every exercise
        ' method branches on sotto_es.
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
