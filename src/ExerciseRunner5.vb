''' <summary>
''' Runs a series of perimeter exercises on a grid. Each esercizioNN draws one triangle, rectangle
''' or square, then asks step by step for each side length and finally the perimeter, checking the
''' student's answer on yellow cards. Shared state picks what runs: esercx chooses the exercise in
''' ritorno, [Variant] chooses the step inside it, and sotto_es tells a first entry into a step from
''' a later re-entry. prep_int stores the step count of each exercise in eserc and resets these
''' indices before calling Preparation.prep_intervento. inizio and ritorno_int show the current
''' exercise again through ritorno.
''' </summary>
Module ExerciseRunner5
    ''' <summary>
    ''' Triangle exercise with five steps, matching eserc(1) = 5. Step 1 draws the figure and four
    ''' cards (AB, BC, AC, P), and steps 2 to 5 each ask for one card. The expected lengths follow
    ''' the drawing at 20 units per cm. AC spans x 160 to 360, which is 200 units or 10 cm. AB runs
    ''' 100 across and 197 down, about 221 units, so 11 cm, and BC is its mirror image. The last
    ''' argument of calc_posx and calc_posy is 4, equal to the number of card labels.
    ''' </summary>
    Private Sub esercizio01() 'ESERCIZIO N.1:  ESEMPIO CON IL TRIANGOLO
        'variabili locali: nessuna
        Select Case [Variant]

            ' Set-up step. No answer is expected yet, so att_niente is called instead of an
            ' answer-checking call.
            Case 1 'rappresentazione o descrizione della figura
                ' sotto_es = 1 is the first entry into the step and larger values are re-entries.
                ' A value below 1 matches no case and does nothing.
                Select Case sotto_es
                    Case 1
                        ' Only the "inizio" result sets the step up. Any other string falls
                        ' through this Select and nothing happens.
                        Select Case memorizza(, , , , , , , , , , , True) 'dopo aver letto la descrizione l'allievo preme il tasto "avanti" per ricevere la richiesta

                            Case "inizio"
                                scarica_es() 'pulisce il campo attività: cancella tutti gli oggetti presenti (disegni, tabelle e testi)

                                ' The introduction uses p_cons8. Every later step writes its
                                ' prompt with p_cons2.
                                p_cons8("Calculate the perimeter of this figure. To calculate the perimeter, follow step by step the instructions that will appear on this panel after pressing the 'Continue' button.", 100, 12, 10, 1, True, "")

                                '     variabili p_foglio_dis_6
                                p_foglio_dis_6(380, 540, 10, 110, Color.LightSeaGreen, True)
                                ' Repaints MainForm.p right after the sheet is set up and before
                                ' the grid, polygon, letters and cards are drawn on it.
                                MainForm.p.Refresh()

                                '     variabili p_reticolo (piano cartesiano)
                                p_reticolo(20, 360, 20, 20, 17, 26, 5, 5, Color.Black, 1)

                                '     variabili p_pol_bis (forma geometrica)
                                p_pol_bis({160, 260, 360}, {300, 103, 300}, Color.Red, 3)
                                ' A sits 30 units left of its vertex (160 - 30 = 130), B sits 30
                                ' above the apex (103 - 30 = 73), and C sits 10 to the right of
                                ' its vertex (370).
                                p_testo3_7({130, 250, 370}, {300, 73, 300}, {"A", "B", "C"}, {New Font("arial", 18 * rsh, FontStyle.Bold)}, {Brushes.Black})

                                'cartellini gialli da completare con le lunghezze dei lati e il perimetro
                                p_t8({30}, {120}, {"AB = .. cm", "BC = .. cm", "AC = .. cm", "P = .. cm"}, calc_posx(1, 130, 1, 4), calc_posy(500, 38, 1, 4), {Color.Yellow}, {Color.Black}, {New Font("arial", 12 * rsh, FontStyle.Bold)})

                                ' The set-up ends with no expected answer. The student moves on
                                ' with the 'Continue' button mentioned in the prompt.
                                att_niente()
                        End Select

                    ' Re-entering the set-up step only calls att_niente again, and the figure is
                    ' not redrawn.
                    Case Is > 1
                        att_niente()

                End Select

            ' The AB step. The hint ties AB to AC, which is 10 cm in the drawing, so the answer is
            ' 10 + 1 = 11.
            Case 2
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True) 'avanti
                            Case "inizio"
                                p_cons2("Now complete the first yellow card with the length of segment AB. I’ll help you by telling you that side AB is 1 cm longer than side AC. (The rows and columns of the grid are spaced 1 cm apart.)", True)
                                ' Every answer step in this module loads the same explanation text
                                ' before it sets the expected answer.
                                MainForm.t_spieg.Text = spieg_scrivi_tab_mezzo_t_6
                                ' Expects "11" on card 1, the 'AB' card, which is first in the
                                ' p_t8 label list. The prompt matches card numbers to this index.
                                ' The " cm", 2 and True arguments are the same in every answer
                                ' step of this module.
                                att_scrivi_tab_mezzo_t_6({"11"}, {1}, t8_t, {" cm"}, {2}, True)

                        End Select

                    ' On re-entry only the parameterless att_scrivi_tab_mezzo_t_6 runs. The
                    ' prompt, explanation and expected value are not passed again.
                    Case Is > 1

                        att_scrivi_tab_mezzo_t_6()

                End Select


            Case 3
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True) 'avanti
                            Case "inizio"
                                p_cons2("Now complete the second yellow card with the length of segment BC.", True)
                                MainForm.t_spieg.Text = spieg_scrivi_tab_mezzo_t_6

                                ' BC mirrors AB about the apex (100 across, 197 down), so the
                                ' expected value is again 11.
                                att_scrivi_tab_mezzo_t_6({"11"}, {2}, t8_t, {" cm"}, {2}, True)

                        End Select

                    Case Is > 1
                        att_scrivi_tab_mezzo_t_6()

                End Select


            Case 4

                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True) 'avanti
                            Case "inizio"
                                p_cons2("Now complete the third yellow card with the length of segment AC.", True)
                                MainForm.t_spieg.Text = spieg_scrivi_tab_mezzo_t_6

                                ' AC is horizontal: (360 - 160) / 20 = 10.
                                att_scrivi_tab_mezzo_t_6({"10"}, {3}, t8_t, {" cm"}, {2}, True)

                        End Select

                    Case Is > 1
                        att_scrivi_tab_mezzo_t_6()

                End Select

            Case 5
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True) 'avanti
                            Case "inizio"
                                p_cons2("Now complete the fourth yellow card with the measure of the perimeter. The perimeter 'P' is the sum of the lengths of all the sides of the geometric figure.", True)
                                MainForm.t_spieg.Text = spieg_scrivi_tab_mezzo_t_6
                                ' 32 = 11 + 11 + 10, the sum of the three side answers. If a side
                                ' answer changes, this total has to change with it.
                                att_scrivi_tab_mezzo_t_6({"32"}, {4}, t8_t, {" cm"}, {2}, True)

                        End Select

                    Case Is > 1
                        att_scrivi_tab_mezzo_t_6()

                End Select

        End Select
    End Sub

    ''' <summary>
    ''' Rectangle exercise with six steps, matching eserc(2) = 6. It has five cards, so there is one
    ''' more step than in the triangle exercises. The vertices are A (120,300), B (120,100), C
    ''' (360,100) and D (360,300). AB and CD span 200 units, which is 10 cm, and BC and AD span 240
    ''' units, which is 12 cm. calc_posx and calc_posy get 5 as their last argument, equal to the
    ''' five labels.
    ''' </summary>
    Private Sub esercizio02() 'ESERCIZIO N.2: ESEMPIO CON IL RETTANGOLO
        'variabili locali: nessuna
        Select Case [Variant]

            Case 1 'rappresentazione o descrizione della figura
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True) 'dopo aver letto la descrizione l'allievo preme il tasto "avanti" per ricevere la richiesta

                            Case "inizio"
                                scarica_es() 'pulisce il campo attività: cancella tutti gli oggetti presenti (disegni, tabelle e testi)

                                p_cons8("Calculate the perimeter of this figure. To calculate the perimeter, follow step by step the instructions that will appear on this panel after pressing the 'Continue' button.", 100, 12, 10, 1, True, "")

                                '     variabili p_foglio_dis_6
                                p_foglio_dis_6(380, 540, 10, 110, Color.LightSeaGreen, True)
                                MainForm.p.Refresh()

                                '     variabili p_reticolo (piano cartesiano)
                                p_reticolo(20, 360, 20, 20, 17, 26, 5, 5, Color.Black, 1)

                                '     variabili p_pol_bis (forma geometrica)
                                p_pol_bis({120, 120, 360, 360}, {300, 100, 100, 300}, Color.Red, 3)
                                ' A and B sit 30 units left of their corners (120 - 30 = 90), C
                                ' and D sit 10 to the right (370), and B and C sit 30 above the
                                ' top edge (100 - 30 = 70).
                                p_testo3_7({90, 90, 370, 370}, {300, 70, 70, 300}, {"A", "B", "C", "D"}, {New Font("arial", 18 * rsh, FontStyle.Bold)}, {Brushes.Black})

                                'cartellini gialli da completare con le lunghezze dei lati e il perimetro
                                p_t8({30}, {105}, {"AB = .. cm", "BC = .. cm", "CD = .. cm", "AD = .. cm", "P = .. cm"}, calc_posx(1, 110, 1, 5), calc_posy(500, 38, 1, 5), {Color.Yellow}, {Color.Black}, {New Font("arial", 12 * rsh, FontStyle.Bold)})

                                att_niente()
                        End Select

                    Case Is > 1
                        att_niente()

                End Select

            ' Each side step repeats the same pattern and differs only in the prompt, the expected
            ' value and the card index.
            Case 2


                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True) 'avanti
                            Case "inizio"
                                p_cons2("Now complete the first yellow card with the length of segment AB.", True)
                                MainForm.t_spieg.Text = spieg_scrivi_tab_mezzo_t_6
                                ' AB is vertical: (300 - 100) / 20 = 10.
                                att_scrivi_tab_mezzo_t_6({"10"}, {1}, t8_t, {" cm"}, {2}, True)

                        End Select

                    Case Is > 1

                        att_scrivi_tab_mezzo_t_6()

                End Select


            Case 3
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True) 'avanti
                            Case "inizio"
                                p_cons2("Now complete the second yellow card with the length of segment BC.", True)
                                MainForm.t_spieg.Text = spieg_scrivi_tab_mezzo_t_6

                                ' BC is horizontal: (360 - 120) / 20 = 12.
                                att_scrivi_tab_mezzo_t_6({"12"}, {2}, t8_t, {" cm"}, {2}, True)

                        End Select

                    Case Is > 1
                        att_scrivi_tab_mezzo_t_6()

                End Select


            Case 4

                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True) 'avanti
                            Case "inizio"
                                p_cons2("Now complete the third yellow card with the length of segment CD.", True)
                                MainForm.t_spieg.Text = spieg_scrivi_tab_mezzo_t_6

                                ' CD is opposite AB, so the value is again 10.
                                att_scrivi_tab_mezzo_t_6({"10"}, {3}, t8_t, {" cm"}, {2}, True)

                        End Select

                    Case Is > 1
                        att_scrivi_tab_mezzo_t_6()

                End Select

            Case 5

                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True) 'avanti
                            Case "inizio"
                                p_cons2("Now complete the fourth yellow card with the length of segment AD.", True)
                                MainForm.t_spieg.Text = spieg_scrivi_tab_mezzo_t_6
                                ' AD is opposite BC, so the value is again 12.
                                att_scrivi_tab_mezzo_t_6({"12"}, {4}, t8_t, {" cm"}, {2}, True)

                        End Select

                    Case Is > 1
                        att_scrivi_tab_mezzo_t_6()

                End Select

            ' Only the four-sided exercises have this sixth step, because their perimeter goes on
            ' the fifth card.
            Case 6
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True) 'avanti
                            Case "inizio"
                                p_cons2("Now complete the fifth yellow card with the measure of the perimeter.", True)
                                MainForm.t_spieg.Text = spieg_scrivi_tab_mezzo_t_6
                                ' 44 = 10 + 12 + 10 + 12, written on card 5, the 'P' card.
                                att_scrivi_tab_mezzo_t_6({"44"}, {5}, t8_t, {" cm"}, {2}, True)

                        End Select

                    Case Is > 1
                        att_scrivi_tab_mezzo_t_6()

                End Select

        End Select
    End Sub

    ''' <summary>
    ''' Second triangle exercise with five steps, matching eserc(3) = 5. The vertices are A
    ''' (160,340), B (240,50) and C (320,340). AC spans 160 units, which is 8 cm. AB runs 80 across
    ''' and 290 down, about 301 units, so 15 cm, and BC mirrors it. The perimeter is 15 + 15 + 8 =
    ''' 38.
    ''' </summary>
    Private Sub esercizio03() 'ESERCIZIO N.3:  ESEMPIO CON IL TRIANGOLO
        'variabili locali: nessuna
        Select Case [Variant]

            Case 1 'rappresentazione o descrizione della figura
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True) 'dopo aver letto la descrizione l'allievo preme il tasto "avanti" per ricevere la richiesta

                            Case "inizio"
                                scarica_es() 'pulisce il campo attività: cancella tutti gli oggetti presenti (disegni, tabelle e testi)

                                p_cons8("Calculate the perimeter of this figure. To calculate the perimeter, follow step by step the instructions that will appear on this panel after pressing the 'Continue' button.", 100, 12, 10, 1, True, "")

                                '     variabili p_foglio_dis_6
                                p_foglio_dis_6(380, 540, 10, 110, Color.LightSeaGreen, True)
                                MainForm.p.Refresh()

                                '     variabili p_reticolo (piano cartesiano)
                                p_reticolo(20, 360, 20, 20, 17, 26, 5, 5, Color.Black, 1)

                                '     variabili p_pol_bis (forma geometrica)
                                p_pol_bis({160, 240, 320}, {340, 50, 340}, Color.Red, 3)
                                ' A sits 30 units left of its vertex, B sits 15 left and 30 above
                                ' the apex (50 - 30 = 20), and C sits 10 to the right.
                                p_testo3_7({130, 225, 330}, {340, 20, 340}, {"A", "B", "C"}, {New Font("arial", 18 * rsh, FontStyle.Bold)}, {Brushes.Black})

                                'cartellini gialli da completare con le lunghezze dei lati e il perimetro
                                p_t8({30}, {120}, {"AB = .. cm", "BC = .. cm", "AC = .. cm", "P = .. cm"}, calc_posx(1, 130, 1, 4), calc_posy(500, 38, 1, 4), {Color.Yellow}, {Color.Black}, {New Font("arial", 12 * rsh, FontStyle.Bold)})

                                att_niente()
                        End Select

                    Case Is > 1
                        att_niente()

                End Select

            Case 2
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True) 'avanti
                            Case "inizio"
                                ' The hint gives AB as AC plus 7 cm, so 8 + 7 = 15, the value
                                ' expected below.
                                p_cons2("Now complete the first yellow card with the length of segment AB. I’ll help you by telling you that side AB is 7 cm longer than side AC. (The rows and columns of the grid are spaced 1 cm apart.)", True)
                                MainForm.t_spieg.Text = spieg_scrivi_tab_mezzo_t_6
                                att_scrivi_tab_mezzo_t_6({"15"}, {1}, t8_t, {" cm"}, {2}, True)

                        End Select

                    Case Is > 1

                        att_scrivi_tab_mezzo_t_6()

                End Select


            Case 3
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True) 'avanti
                            Case "inizio"
                                p_cons2("Now complete the second yellow card with the length of segment BC.", True)
                                MainForm.t_spieg.Text = spieg_scrivi_tab_mezzo_t_6

                                ' BC is the mirror of AB, so the expected value is again 15.
                                att_scrivi_tab_mezzo_t_6({"15"}, {2}, t8_t, {" cm"}, {2}, True)

                        End Select

                    Case Is > 1
                        att_scrivi_tab_mezzo_t_6()

                End Select


            Case 4

                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True) 'avanti
                            Case "inizio"
                                p_cons2("Now complete the third yellow card with the length of segment AC.", True)
                                MainForm.t_spieg.Text = spieg_scrivi_tab_mezzo_t_6

                                ' AC is horizontal: (320 - 160) / 20 = 8.
                                att_scrivi_tab_mezzo_t_6({"8"}, {3}, t8_t, {" cm"}, {2}, True)

                        End Select

                    Case Is > 1
                        att_scrivi_tab_mezzo_t_6()

                End Select

            Case 5
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True) 'avanti
                            Case "inizio"
                                p_cons2("Now complete the fourth yellow card with the measure of the perimeter.", True)
                                MainForm.t_spieg.Text = spieg_scrivi_tab_mezzo_t_6
                                ' 38 = 15 + 15 + 8. This total has to stay equal to the three side
                                ' answers.
                                att_scrivi_tab_mezzo_t_6({"38"}, {4}, t8_t, {" cm"}, {2}, True)

                        End Select

                    Case Is > 1
                        att_scrivi_tab_mezzo_t_6()

                End Select

        End Select
    End Sub

    ''' <summary>
    ''' Square exercise with six steps, matching eserc(4) = 6. The corners are A (140,300), B
    ''' (140,140), C (300,140) and D (300,300), so every side spans 160 units, which is 8 cm. The
    ''' perimeter is 4 × 8 = 32.
    ''' </summary>
    Private Sub esercizio04() 'ESERCIZIO N.4:  ESEMPIO CON IL QUADRATO
        'variabili locali: nessuna
        Select Case [Variant]

            Case 1 'rappresentazione o descrizione della figura
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True) 'dopo aver letto la descrizione l'allievo preme il tasto "avanti" per ricevere la richiesta

                            Case "inizio"
                                scarica_es() 'pulisce il campo attività: cancella tutti gli oggetti presenti (disegni, tabelle e testi)

                                p_cons8("Calculate the perimeter of this square. To calculate the perimeter, follow step by step the instructions that will appear on this panel after pressing the 'Continue' button.", 100, 12, 10, 1, True, "")

                                '     variabili p_foglio_dis_6
                                p_foglio_dis_6(380, 540, 10, 110, Color.LightSeaGreen, True)
                                MainForm.p.Refresh()

                                '     variabili p_reticolo (piano cartesiano)
                                p_reticolo(20, 360, 20, 20, 17, 26, 5, 5, Color.Black, 1)

                                '     variabili p_pol_bis (forma geometrica)
                                p_pol_bis({140, 140, 300, 300}, {300, 140, 140, 300}, Color.Red, 3)
                                ' Each letter sits 30 units outside its corner horizontally on the
                                ' left side (140 - 30 = 110) and 10 on the right (310). B and C
                                ' also sit 30 above the top edge (110).
                                p_testo3_7({110, 110, 310, 310}, {300, 110, 110, 300}, {"A", "B", "C", "D"}, {New Font("arial", 18 * rsh, FontStyle.Bold)}, {Brushes.Black})

                                'cartellini gialli da completare con le lunghezze dei lati e il perimetro
                                p_t8({30}, {105}, {"AB = .. cm", "BC = .. cm", "CD = .. cm", "AD = .. cm", "P = .. cm"}, calc_posx(1, 110, 1, 5), calc_posy(500, 38, 1, 5), {Color.Yellow}, {Color.Black}, {New Font("arial", 12 * rsh, FontStyle.Bold)})

                                att_niente()
                        End Select

                    Case Is > 1
                        att_niente()

                End Select

            Case 2
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True) 'avanti
                            Case "inizio"
                                p_cons2("Now complete the first yellow card with the length of segment AB.", True)
                                MainForm.t_spieg.Text = spieg_scrivi_tab_mezzo_t_6
                                ' AB is vertical: (300 - 140) / 20 = 8.
                                att_scrivi_tab_mezzo_t_6({"8"}, {1}, t8_t, {" cm"}, {2}, True)

                        End Select

                    Case Is > 1

                        att_scrivi_tab_mezzo_t_6()

                End Select


            Case 3
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True) 'avanti
                            Case "inizio"
                                p_cons2("Now complete the second yellow card with the length of segment BC.", True)
                                MainForm.t_spieg.Text = spieg_scrivi_tab_mezzo_t_6

                                ' BC is horizontal: (300 - 140) / 20 = 8.
                                att_scrivi_tab_mezzo_t_6({"8"}, {2}, t8_t, {" cm"}, {2}, True)

                        End Select

                    Case Is > 1
                        att_scrivi_tab_mezzo_t_6()

                End Select


            Case 4

                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True) 'avanti
                            Case "inizio"
                                p_cons2("Now complete the third yellow card with the length of segment CD.", True)
                                MainForm.t_spieg.Text = spieg_scrivi_tab_mezzo_t_6

                                ' All four side answers in this exercise are the same value, 8.
                                att_scrivi_tab_mezzo_t_6({"8"}, {3}, t8_t, {" cm"}, {2}, True)

                        End Select

                    Case Is > 1
                        att_scrivi_tab_mezzo_t_6()

                End Select

            Case 5

                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True) 'avanti
                            Case "inizio"
                                p_cons2("Now complete the fourth yellow card with the length of segment AD.", True)
                                MainForm.t_spieg.Text = spieg_scrivi_tab_mezzo_t_6
                                att_scrivi_tab_mezzo_t_6({"8"}, {4}, t8_t, {" cm"}, {2}, True)

                        End Select

                    Case Is > 1
                        att_scrivi_tab_mezzo_t_6()

                End Select

            Case 6
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True) 'avanti
                            Case "inizio"
                                p_cons2("Now complete the fifth yellow card with the measure of the perimeter.", True)
                                MainForm.t_spieg.Text = spieg_scrivi_tab_mezzo_t_6
                                ' 32 = 8 + 8 + 8 + 8.
                                att_scrivi_tab_mezzo_t_6({"32"}, {5}, t8_t, {" cm"}, {2}, True)

                        End Select

                    Case Is > 1
                        att_scrivi_tab_mezzo_t_6()

                End Select

        End Select
    End Sub

    ''' <summary>
    ''' Second rectangle exercise with six steps, matching eserc(5) = 6. The corners are A (60,300),
    ''' B (60,200), C (460,200) and D (460,300). The short sides span 100 units, which is 5 cm, and
    ''' the long sides span 400 units, which is 20 cm. The perimeter is 5 + 20 + 5 + 20 = 50.
    ''' </summary>
    Private Sub esercizio05() 'ESERCIZIO N.5:  ESEMPIO CON IL RETTANGOLO
        'variabili locali: nessuna
        Select Case [Variant]

            Case 1 'rappresentazione o descrizione della figura
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True) 'dopo aver letto la descrizione l'allievo preme il tasto "avanti" per ricevere la richiesta

                            Case "inizio"
                                scarica_es() 'pulisce il campo attività: cancella tutti gli oggetti presenti (disegni, tabelle e testi)

                                p_cons8("Calculate the perimeter of this rectangle. To calculate the perimeter, follow step by step the instructions that will appear on this panel after pressing the 'Continue' button.", 100, 12, 10, 1, True, "")

                                '     variabili p_foglio_dis_6
                                p_foglio_dis_6(380, 540, 10, 110, Color.LightSeaGreen, True)
                                MainForm.p.Refresh()

                                '     variabili p_reticolo (piano cartesiano)
                                p_reticolo(20, 360, 20, 20, 17, 26, 5, 5, Color.Black, 1)

                                '     variabili p_pol_bis (forma geometrica)
                                p_pol_bis({60, 60, 460, 460}, {300, 200, 200, 300}, Color.Red, 3)
                                ' A and B sit 30 units left of their corners (60 - 30 = 30), C and
                                ' D sit 10 to the right (470), and B and C sit 30 above the top
                                ' edge (170).
                                p_testo3_7({30, 30, 470, 470}, {300, 170, 170, 300}, {"A", "B", "C", "D"}, {New Font("arial", 18 * rsh, FontStyle.Bold)}, {Brushes.Black})

                                'cartellini gialli da completare con le lunghezze dei lati e il perimetro
                                p_t8({30}, {105}, {"AB = .. cm", "BC = .. cm", "CD = .. cm", "AD = .. cm", "P = .. cm"}, calc_posx(1, 110, 1, 5), calc_posy(500, 38, 1, 5), {Color.Yellow}, {Color.Black}, {New Font("arial", 12 * rsh, FontStyle.Bold)})

                                att_niente()
                        End Select

                    Case Is > 1
                        att_niente()

                End Select

            Case 2
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True) 'avanti
                            Case "inizio"
                                p_cons2("Now complete the first yellow card with the length of segment AB.", True)
                                MainForm.t_spieg.Text = spieg_scrivi_tab_mezzo_t_6
                                ' AB is vertical: (300 - 200) / 20 = 5.
                                att_scrivi_tab_mezzo_t_6({"5"}, {1}, t8_t, {" cm"}, {2}, True)

                        End Select

                    Case Is > 1

                        att_scrivi_tab_mezzo_t_6()

                End Select


            Case 3
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True) 'avanti
                            Case "inizio"
                                p_cons2("Now complete the second yellow card with the length of segment BC.", True)
                                MainForm.t_spieg.Text = spieg_scrivi_tab_mezzo_t_6

                                ' BC is horizontal: (460 - 60) / 20 = 20.
                                att_scrivi_tab_mezzo_t_6({"20"}, {2}, t8_t, {" cm"}, {2}, True)

                        End Select

                    Case Is > 1
                        att_scrivi_tab_mezzo_t_6()

                End Select


            Case 4

                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True) 'avanti
                            Case "inizio"
                                p_cons2("Now complete the third yellow card with the length of segment CD.", True)
                                MainForm.t_spieg.Text = spieg_scrivi_tab_mezzo_t_6

                                ' CD is opposite AB, so the value is 5.
                                att_scrivi_tab_mezzo_t_6({"5"}, {3}, t8_t, {" cm"}, {2}, True)

                        End Select

                    Case Is > 1
                        att_scrivi_tab_mezzo_t_6()

                End Select

            Case 5

                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True) 'avanti
                            Case "inizio"
                                p_cons2("Now complete the fourth yellow card with the length of segment AD.", True)
                                MainForm.t_spieg.Text = spieg_scrivi_tab_mezzo_t_6
                                ' AD is opposite BC, so the value is 20.
                                att_scrivi_tab_mezzo_t_6({"20"}, {4}, t8_t, {" cm"}, {2}, True)

                        End Select

                    Case Is > 1
                        att_scrivi_tab_mezzo_t_6()

                End Select

            Case 6
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True) 'avanti
                            Case "inizio"
                                p_cons2("Now complete the fifth yellow card with the measure of the perimeter.", True)
                                MainForm.t_spieg.Text = spieg_scrivi_tab_mezzo_t_6
                                ' 50 = 5 + 20 + 5 + 20. It has to match the four side answers
                                ' above.
                                att_scrivi_tab_mezzo_t_6({"50"}, {5}, t8_t, {" cm"}, {2}, True)

                        End Select

                    Case Is > 1
                        att_scrivi_tab_mezzo_t_6()

                End Select

        End Select

    End Sub

    ''' <summary>
    ''' Equilateral-triangle exercise with five steps, matching eserc(6) = 5. The vertices are A
    ''' (160,340), B (280,132) and C (400,340). AC spans 240 units, which is 12 cm. AB runs 120
    ''' across and 208 down, about 240 units, so it is also 12 cm. The perimeter is 3 × 12 = 36.
    ''' </summary>
    Private Sub esercizio06() 'ESERCIZIO N.6:  ESEMPIO CON IL Triangolo Equilatero
        'variabili locali: nessuna
        Select Case [Variant]

            Case 1 'rappresentazione o descrizione della figura
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True) 'dopo aver letto la descrizione l'allievo preme il tasto "avanti" per ricevere la richiesta

                            Case "inizio"
                                scarica_es() 'pulisce il campo attività: cancella tutti gli oggetti presenti (disegni, tabelle e testi)

                                p_cons8("Calculate the perimeter of this equilateral triangle. To calculate the perimeter, follow step by step the instructions that will appear on this panel after pressing the 'Continue' button.", 100, 12, 10, 1, True, "")

                                '     variabili p_foglio_dis_6
                                p_foglio_dis_6(380, 540, 10, 110, Color.LightSeaGreen, True)
                                MainForm.p.Refresh()

                                '     variabili p_reticolo (piano cartesiano)
                                p_reticolo(20, 360, 20, 20, 17, 26, 5, 5, Color.Black, 1)

                                '     variabili p_pol_bis (forma geometrica)
                                p_pol_bis({160, 280, 400}, {340, 132, 340}, Color.Red, 3)
                                ' A sits 30 units left of its vertex, B sits 15 left and 30 above
                                ' the apex (132 - 30 = 102), and C sits 10 to the right.
                                p_testo3_7({130, 265, 410}, {340, 102, 340}, {"A", "B", "C"}, {New Font("arial", 18 * rsh, FontStyle.Bold)}, {Brushes.Black})

                                'cartellini gialli da completare con le lunghezze dei lati e il perimetro
                                p_t8({30}, {105}, {"AB = .. cm", "BC = .. cm", "AC = .. cm", "P = .. cm"}, calc_posx(1, 130, 1, 4), calc_posy(500, 38, 1, 4), {Color.Yellow}, {Color.Black}, {New Font("arial", 12 * rsh, FontStyle.Bold)})

                                att_niente()
                        End Select

                    Case Is > 1
                        att_niente()

                End Select

            Case 2
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True) 'avanti
                            Case "inizio"
                                ' The reminder that all sides are equal lets the student reuse AB
                                ' for the next two cards.
                                p_cons2("Now complete the first yellow card with the length of segment AB. I remind you that an equilateral triangle has 3 sides of equal length.", True)
                                MainForm.t_spieg.Text = spieg_scrivi_tab_mezzo_t_6
                                att_scrivi_tab_mezzo_t_6({"12"}, {1}, t8_t, {" cm"}, {2}, True)

                        End Select

                    Case Is > 1

                        att_scrivi_tab_mezzo_t_6()

                End Select


            Case 3
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True) 'avanti
                            Case "inizio"
                                p_cons2("Now complete the second yellow card with the length of segment BC.", True)
                                MainForm.t_spieg.Text = spieg_scrivi_tab_mezzo_t_6

                                ' BC equals AB, so the value is 12.
                                att_scrivi_tab_mezzo_t_6({"12"}, {2}, t8_t, {" cm"}, {2}, True)

                        End Select

                    Case Is > 1
                        att_scrivi_tab_mezzo_t_6()

                End Select


            Case 4

                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True) 'avanti
                            Case "inizio"
                                p_cons2("Now complete the third yellow card with the length of segment AC.", True)
                                MainForm.t_spieg.Text = spieg_scrivi_tab_mezzo_t_6

                                ' AC is horizontal: (400 - 160) / 20 = 12.
                                att_scrivi_tab_mezzo_t_6({"12"}, {3}, t8_t, {" cm"}, {2}, True)

                        End Select

                    Case Is > 1
                        att_scrivi_tab_mezzo_t_6()

                End Select

            Case 5
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True) 'avanti
                            Case "inizio"
                                p_cons2("Now complete the fourth yellow card with the measure of the perimeter.", True)
                                MainForm.t_spieg.Text = spieg_scrivi_tab_mezzo_t_6
                                ' 36 = 12 + 12 + 12.
                                att_scrivi_tab_mezzo_t_6({"36"}, {4}, t8_t, {" cm"}, {2}, True)

                        End Select

                    Case Is > 1
                        att_scrivi_tab_mezzo_t_6()

                End Select

        End Select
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

    ''' <summary>
    ''' Shows the current exercise again when the return button is visible. Otherwise it hands
    ''' control to Preparation.p_schermo and does nothing else.
    ''' </summary>
    Public Sub inizio()
        Dim ritorno_visibile As Boolean

        ' The button's visibility is read once into a local, and both checks below use that copy.
        ritorno_visibile = MainForm.ReturnButton.Visible
        If ritorno_visibile = False Then
            ' When the button is hidden, none of the resets below run.
            Preparation.p_schermo()
            Exit Sub

        End If
        ' After the early exit, ritorno_visibile can only be True here, so this block always runs once
        ' reached.
        If ritorno_visibile = True Then

            ' n_intervento is zeroed before scarica_tutto and ritorno run, so the redisplay starts
            ' from a zero count.
            n_intervento = 0

            'svuota le variabili pubbliche
            scarica_tutto()

            'ripresenta l'esercizio corrente
            ritorno()

        End If
    End Sub


    ''' <summary>
    ''' Each count equals the number of [Variant] cases in the matching esercizioNN. A triangle has
    ''' set-up, three sides and P, which makes 5. A quadrilateral has set-up, four sides and P,
    ''' which makes 6.
    ''' </summary>
    Public Sub prep_int() 'fissa le variabili pubbliche con il numero di passi di ogni esercizio

        'numero di passi di ogni esercizio
        eserc(1) = 5
        eserc(2) = 6
        eserc(3) = 5
        eserc(4) = 6
        eserc(5) = 6
        eserc(6) = 5

        ' Entries 7 to 12 get 0, matching esercizio07 to esercizio12, which contain no steps.
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0

        ' ritorno also reads this to show how many exercises remain. With esercx = 1 the display
        ' shows 6 - 1 = 5, and on exercise 6 it shows 0.
        ult_eserc = 6  'ULTIMO NUM

        'num corr:
        esercx = 1
        'numero del passo
        [Variant] = 1

        ' Setting sotto_es to 1 makes the first call into a step take its set-up branch rather
        ' than a re-entry branch.
        sotto_es = 1
        sotto_sotto_es = 1

        ' Counter is reset together with the exercise and step indices.
        Counter = 0

        ' Called last, so it runs with the exercise, step and counters already at their starting
        ' values.
        Preparation.prep_intervento()
    End Sub


    ''' <summary>
    ''' Public entry point to the private ritorno, for callers outside this module.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub


    ''' <summary>
    ''' Updates the remaining-exercise display, then dispatches on esercx to one exercise. That
    ''' exercise dispatches again on [Variant] and sotto_es, so all three must already be set before
    ''' this call.
    ''' </summary>
    Private Sub ritorno()
        'ripresenta l'esercizio corrente
        MainForm.conta_es.text = ult_eserc - esercx
        ' An esercx outside 1 to 12 matches no case, so nothing is redrawn, although the display
        ' above has already been updated.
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
