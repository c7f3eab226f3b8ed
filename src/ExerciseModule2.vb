''' <summary>
''' Lesson 20, recognizing quadrilaterals: the quadrilaterals picked out among figures drawn on
''' the sheet, their sides, vertices and angles, and a quadrilateral drawn by the pupil.
''' </summary>
Module ExerciseModule2

    ''' <summary>
    ''' Two Variants share one sheet of four figures. Variant 1 asks for the quadrilaterals and
    ''' Variant 2 for the rest. Variant 2 draws nothing and relies on the sheet staying up while
    ''' fine moves within the exercise.
    ''' </summary>
    Private Sub esercizio01()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_foglio_dis_6(300, 560, 0, 100, Color.White, True)
                            ' The figures differ by their number of points: 3 for figure 1, 4 for
                            ' figure 2, 5 for figure 3 and 4 for figure 4. The keys {2, 4} and {1,
                            ' 3} follow this count.
                            p_pol_bis({20, 75, 130}, {190, 60, 190}, Color.Blue, 3)
                            p_pol_bis({160, 260, 260, 160}, {80, 80, 180, 180}, Color.Blue, 3)
                            p_pol_bis({307, 283, 345, 407, 383}, {183, 110, 65, 110, 183}, Color.Blue, 3)
                            p_pol_bis({430, 455, 515, 545}, {180, 80, 80, 180}, Color.Blue, 3)
                            ' Labels at x 65, 200, 335 and 480, all on y 215, number the figures
                            ' left to right under the drawings.
                            p_testo3_7({65, 200, 335, 480}, {215, 215, 215, 215}, {"1", "2", "3", "4"}, {New Font("arial", 18 * rsh, FontStyle.Bold)}, {Brushes.Black})
                            p_cons8("Which of these figures are quadrilaterals, that is, polygons with 4 sides? Indicate them with a click.", 90, 14, 12, 1, True, "", 3)
                            ' calc_posx(40, 130, 1, 4) gives x 40, 170, 300, 430, and
                            ' calc_posy(430, 0, 1, 4) gives y 430 four times: one row of four
                            ' buttons.
                            SetupChoices({50}, {100}, calc_posx(40, 130, 1, 4), calc_posy(430, 0, 1, 4), 18, {"1", "2", "3", "4"})
                            att_risposte_c({2, 4}, True)
                        End If
                    Case Is > 1
                        att_risposte_c(0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
        
                            p_cons8("Which of these figures are not quadrilaterals?", 90, 14, 12, 1, True, "", 3)
                            SetupChoices({50}, {100}, calc_posx(40, 130, 1, 4), calc_posy(430, 0, 1, 4), 18, {"1", "2", "3", "4"})
                            ' The complement of Variant 1's key: figures 1 and 3, the three-point
                            ' and five-point figures.
                            att_risposte_c({1, 3}, True)
                        End If
                    Case Is > 1
                        att_risposte_c(0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' One written step: three cards each ending in "..", filled with the number of sides, vertices
    ''' and angles. Later steps call att_scrivi_tab_mezzo_t_6 with no arguments.
    ''' </summary>
    Private Sub esercizio02()
        Select Case sotto_es
            Case 1
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    scarica_es()
                    p_cons8("Complete the cards: how many sides, vertices and angles does a quadrilateral have?", 90, 14, 12, 1, True, spieg_scrivi_tab_mezzo_t_6, 1)
                    prep_rtbox.p_rtb(120, 560, 0, 90, Color.Yellow, "probl_130", "f.i.n.e.130")
                    ' calc_posx(40, 0, 3, 1) gives x 40 three times, and calc_posy(250, 60, 3, 1)
                    ' gives y 250, 310, 370: a column of three cards, in the order of the answers.
                    p_t_7({35}, {400}, calc_posx(40, 0, 3, 1), calc_posy(250, 60, 3, 1), {"Sides of a quadrilateral = ..", "Vertices of a quadrilateral = ..", "Angles of a quadrilateral = .."}, 14, {Color.Yellow})
                    ' each answer replaces the ".." before "" / "" / ""
                    att_scrivi_tab_mezzo_t_6({"4", "4", "4"}, {1, 2, 3}, tt, {"", "", ""}, {2, 2, 2}, True)
                End If
            Case Is > 1
                att_scrivi_tab_mezzo_t_6()
        End Select
    End Sub

    ''' <summary>
    ''' The pupil draws a broken line. Step 1 builds the sheet, step 2 judges the figure as events
    ''' arrive, and step 4 closes the exercise.
    ''' </summary>
    Private Sub esercizio03()
        Select Case sotto_es
            Case 1
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    scarica_es()
                    p_cons8("Draw any quadrilateral: click its vertices one after the other and close it on the first one, then press 'Enter'.", 90, 18, 10, 1, True, spieg_linea_spezz, 1)
                    p_foglio_dis_6(510, 560, 0, 91, Color.Yellow, True)
                    ' N_PUNTI starts at 0 here, because scarica_es reset it just before.
                    att_linea_spezz(3, 3, Color.Black)
                End If
            Case 2
                ' Runs first on every event of step 2, before any judgement.
                att_linea_spezz(0, 0, 0)
                ' Only an "ok" event with N_PUNTI above 1 is judged, and any other kind leaves the
                ' drawing open. And evaluates both sides, which changes nothing, since a read of
                ' memorizza stores nothing.
                If memorizza(, , , , , , , , , , , True) = "ok" And N_PUNTI > 1 Then
                    ' a quadrilateral: a closed figure, no sides crossing, with four angles
                    If val_fig_polig(5 * rs) And UBound(calc_fig_ang()) + 1 = 4 Then
                        ' When calc_fig_ang returns four angles, UBound is 3 and 3 + 1 = 4 passes.
                        ' An array of three gives 2 + 1 = 3 and fails.
                        esatto()
                        p_inizio(4, True)
                    Else
                        errore()
                        p_cons3_2("Wrong: correct using the space bar." + vbCr + "Draw any quadrilateral.", 100, 12)
                        ' After a wrong figure, ok stays disabled here, and the message points the
                        ' pupil to the space bar.
                        MainForm.ok.Enabled = False
                    End If
                End If
            Case 4
                ' Step 4 ends the exercise through fine only once an "inizio" event is stored.
                ' fine then moves on or closes the lesson.
                If memorizza(, , , , , , , , , , , True) = "inizio" Then fine()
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
    ''' eserc = 2, 1, 1: two Variants in exercise 1 and one step each in exercises 2 and 3, up to
    ''' ult_eserc 3.
    ''' </summary>
    Public Sub prep_int()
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
