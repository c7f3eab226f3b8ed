''' <summary>
''' Lesson 4, decomposing whole numbers over one thousand: numbers matched with their
''' decompositions, decompositions written, and numbers put back together.
''' </summary>
Module Intervention04

    Private Sub esercizio01()
        ' Only variant 1 is handled. Any other [Variant] does nothing.
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        ' The cards are built only when memorizza reports "inizio".
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            prep_cons.p_cons8("Find the decomposition of each number and match the two cards.", 90, 18, 12, 1, True, prep_testo.spieg_ass, 2)
                            ' green card k is the decomposition of yellow number chiave(k)
                            p_ass_vert_l2_12(10, 160, 70, 180, 30, 320, 80, 14, {"2345", "4523", "3452", "5234", "2543"}, {"3000+400+50+2", "2000+300+40+5", "2000+500+40+3", "4000+500+20+3", "5000+200+30+4"}, {Color.Yellow}, {Color.LawnGreen})
                            ' Worked check of the key: green 1 is 3000+400+50+2 = 3452, the third
                            ' yellow number, so chiave(1) = 3. Green 2 adds up to 2345, the first,
                            ' so chiave(2) = 1.
                            att_ass_l2({3, 1, 5, 2, 4})
                        End If
                    Case Is > 1
                        ' The same key is passed again at every later sub-step, while the written
                        ' exercises below pass zeros.
                        att_ass_l2({3, 1, 5, 2, 4})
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
                            prep_cons.p_cons8("Find the decomposition of each number and match the two cards. Watch the zeros.", 90, 18, 12, 1, True, prep_testo.spieg_ass, 2)
                            ' green card k is the decomposition of yellow number chiave(k)
                            p_ass_vert_l2_12(10, 160, 70, 180, 30, 320, 80, 14, {"3040", "3400", "3004", "4300", "4030"}, {"3000+400", "4000+300", "3000+40", "4000+30", "3000+4"}, {Color.Yellow}, {Color.LawnGreen})
                            ' Green 1, 3000+400 = 3400, is yellow 2. Green 5, 3000+4 = 3004, is
                            ' yellow 3. Numbers with the same digits differ only in where the zero
                            ' falls.
                            att_ass_l2({2, 4, 1, 5, 3})
                        End If
                    Case Is > 1
                        ' As in esercizio01, the key is repeated after the first sub-step.
                        att_ass_l2({2, 4, 1, 5, 3})
                End Select
        End Select
    End Sub

    Private Sub esercizio03()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        ' The setup runs once, on "inizio".
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            prep_cons.p_cons8("Break down the following numbers as in the example.", 90, 18, 12, 6, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            ' the first card is the example: answers go from the second one down
                            p_t({34}, {400}, {"4213 = 4000+200+10+3", "3521 = ", "6054 = ", "7306 = ", "8040 = ", "9005 = ", "1234 = "}, ExerciseSession.calc_posx(80, 105, 7, 1), ExerciseSession.calc_posy(110, 45, 7, 1), {Color.Yellow}, {Color.Black}, {New Font("arial", 18 * rsh, FontStyle.Bold)})
                            ' The seven cards stand in one column, as the 7 and 1 passed to
                            ' calc_posx and calc_posy say. Answers go to cards 2 to 7 by position
                            ' and leave out the zero places: 6054 is expected as 6000+50+4, and
                            ' 8040 as 8000+40.
                            att_scrivi_tab_t_3({"3000+500+20+1", "6000+50+4", "7000+300+6", "8000+40", "9000+5", "1000+200+30+4"}, {2, 3, 4, 5, 6, 7}, tt, True)
                        End If
                    Case Is > 1
                        ' Zeros replace the answer and card lists after the first sub-step.
                        att_scrivi_tab_t_3(0, 0, 0, 0)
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
                            prep_cons.p_cons8("Write the number that each decomposition makes, as in the example.", 90, 18, 12, 6, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                            ' the first card is the example: answers go from the second one down
                            p_t({34}, {400}, {"4000+300+20+1 = 4321", "5000+600+70+8 = ", "2000+50+3 = ", "9000+900 = ", "1000+1 = ", "7000+80 = "}, ExerciseSession.calc_posx(80, 105, 6, 1), ExerciseSession.calc_posy(110, 45, 6, 1), {Color.Yellow}, {Color.Black}, {New Font("arial", 18 * rsh, FontStyle.Bold)})
                            ' Each answer is the sum of the parts on its card: 5000+600+70+8 =
                            ' 5678, 9000+900 = 9900, 1000+1 = 1001. The count 6 given to calc_posx
                            ' and calc_posy matches the six texts.
                            att_scrivi_tab_t_3({"5678", "2053", "9900", "1001", "7080"}, {2, 3, 4, 5, 6}, tt, True)
                        End If
                    Case Is > 1
                        ' Later sub-steps pass zeros only.
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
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
        ' With Return on screen, n_intervento goes to 0, everything is unloaded and ritorno
        ' dispatches on esercx. Otherwise p_schermo is called.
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
        ' Exercises 1 to 4 get eserc 1, and ult_eserc = 4 matches them.
        eserc(1) = 1
        eserc(2) = 1
        eserc(3) = 1
        eserc(4) = 1
        eserc(5) = 0
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ult_eserc = 4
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
        ' The counter shows the exercises left: esercx 1 with ult_eserc 4 shows 3.
        MainForm.conta_es.Text = ult_eserc - esercx
        ' An esercx from 5 to 12 reaches an empty exercise, which does nothing.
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
