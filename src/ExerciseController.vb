''' <summary>
''' Runs a sequence of set exercises. ritorno uses esercx to pick one esercizioNN method, and that
''' method branches on [Variant] (the step) and then on sotto_es (the sub-step). Only sub-step 1
''' builds a screen. Higher sub-steps call the same activation routine again, either with the same
''' answer data or with zeros. Each build step places numbered or word items and passes the 1-based
''' item indices expected in set A and set B. Later steps reuse those items, or two CardTiles, for
''' click or typed answers. prep_int fills eserc with the step count of each exercise and sets
''' esercx, [Variant] and sotto_es to 1. inizio either calls p_schermo or unloads everything and
''' calls ritorno.
''' </summary>
Module ExerciseController
    ''' <summary>
    ''' Exercise 1 uses the sixteen numbers 1 to 16. Variant 1 sorts them into A and B, and Variants
    ''' 2 to 8 ask for clicks on A, B, and the union, intersection and differences derived from
    ''' those two lists.
    ''' </summary>
    Private Sub esercizio01()
        ' There are eight steps, and the 8 that prep_int stores in eserc(1) matches the eight Case
        ' branches below.
        Select Case [Variant]                                       'sottogruppo 2 (Variant=2)(ad ogni caso corrisponde un intervento)
            Case 1
                Select Case sotto_es                        'sotto esercizio
                    ' A sotto_es of 0 or less matches neither this branch nor Case Is > 1, so
                    ' nothing runs for it.
                    Case 1
                        ' Only the stored value "inizio"
                        ' builds the screen; any other value builds nothing. Every Variant below
                        ' follows the same pattern.
                        Dim stato As Object = memorizza(, , , , , , , , , , , True)
                        Select Case stato
                            ' Labels "1" to "16" are passed in order, so each answer index equals
                            ' the number shown. The move check expects A = 1 to 11 (below 12) and
                            ' B = 8 to 16 (above 7), so 8, 9, 10 and 11 sit in both lists, as the
                            ' instruction warns.
                            Case "inizio"
                                'isieme2
                                p_cons8("Put the numbers smaller than 12 in set A and the numbers greater than 7 in set B. Note: a number may belong to both sets; where will you place it? To move an element, read the explanations beside it.", 100, 12, 12, 9, True, spieg_spost_im_ins1_ok, 1)

                                ' Every build step in this module passes red and deep sky blue
                                ' here. Only the third and fourth arguments differ, 100 in
                                ' exercises 1, 2 and 6 and 120 elsewhere.
                                p_2elliss(10, 190, 100, 100, 260, 260, 360, 360, Color.Red, Color.DeepSkyBlue, 4)
                                ' Both lin_t entries are hidden straight after p_2elliss, and each
                                ' build step in the module repeats this pair in the same order.
                                lin_t(1).visible = False
                                lin_t(2).visible = False


                                ' Every argument is a one-element array. The same call recurs in
                                ' each build step, with the fourth value 120 instead of 100 in
                                ' exercises 5, 7 and 8.
                                p_p1_t_2({280}, {550}, {10}, {100}, {PictureBoxSizeMode.StretchImage}, {1}, {Color.Transparent}, {94})


                                'inserimento_nome
                                p_nome_ins(30, 140, 500, 140, Color.Cyan)


                                'elenco_numeri
                                p_l1_11({30}, {44}, {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16"}, calc_posx(1, 70, 2, 8), calc_posy(400, 60, 2, 8), {New Font("arial", 18 * rsh, FontStyle.Bold)}, {2}, New Integer(0) {}, {Color.Black}, {Color.Transparent})


                                'attivazione_spostamenti_verifica_verifica_ok
                                att_spost_cart_ins1_ins2_ok({1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11}, {8, 9, 10, 11, 12, 13, 14, 15, 16}, True)


                        End Select
                    ' Later sub-steps pass the same two lists again without rebuilding, so any
                    ' change to the lists in the build branch must be copied here as well.
                    Case Is > 1
                        'attivazione_spostamenti_verifica_verifica_ok
                        att_spost_cart_ins1_ins2_ok({1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11}, {8, 9, 10, 11, 12, 13, 14, 15, 16}, True)
                End Select


            ' Step 2 asks for set A, so the accepted clicks are 1 to 11, the same list given as
            ' set A in step 1. No colour reset precedes this first click step.
            Case 2                                                  'Verifica
                Select Case sotto_es
                    Case 1
                        Dim stato As Object = memorizza(, , , , , , , , , , , True)
                        Select Case stato
                            Case "inizio"
                                'consegna_evidenziata_spiegazione
                                p_cons8("Click on the elements that belong to set A.", 90, 12, 12, 9, True, "", 3)


                                'attivazione_risposte
                                att_risposte_l1({1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11}, True)
                        End Select
                    ' In click steps the later sub-steps pass 0, 0 in place of an index list and a
                    ' flag, while the move steps repeat their full lists.
                    Case Is > 1
                        'attivazione_risposte
                        att_risposte_l1(0, 0)
                End Select


            ' Step 3 accepts the set B list from step 1, which is 8 to 16.
            Case 3
                Select Case sotto_es
                    Case 1
                        Dim stato As Object = memorizza(, , , , , , , , , , , True)
                        Select Case stato
                            Case "inizio"
                                'consegna_evidenziata_spiegazione
                                p_cons8("Click on the elements that belong to set B.", 90, 12, 12, 9, True, "", 3)
                                ' This sets each of the sixteen labels back to the transparent
                                ' background they were built with, so colours left by the previous
                                ' step do not carry into this question. The bound 16 must equal
                                ' the label count of this exercise.
                                For CardIndex = 1 To 16
                                    l1_t(CardIndex).Backcolor = Color.Transparent
                                Next

                                'attivazione_risposte
                                att_risposte_l1({8, 9, 10, 11, 12, 13, 14, 15, 16}, True)
                        End Select
                    Case Is > 1
                        'attivazione_risposte
                        att_risposte_l1(0, 0)
                End Select


            ' The intersection holds the numbers present in both 1 to 11 and 8 to 16, which leaves
            ' 8, 9, 10 and 11.
            Case 4
                Select Case sotto_es
                    Case 1
                        Dim stato As Object = memorizza(, , , , , , , , , , , True)
                        Select Case stato
                            Case "inizio"
                                'consegna_evidenziata_spiegazione
                                p_cons8("Select the elements that belong to the INTERSECTION of A and B (this means they belong to both set A and set B).", 90, 12, 12, 9, True, "", 3)
                                ' The same sixteen-label reset as in step 3 is repeated before
                                ' each later click step of this exercise.
                                For CardIndex = 1 To 16
                                    l1_t(CardIndex).Backcolor = Color.Transparent
                                Next

                                'attivazione_risposte
                                att_risposte_l1({8, 9, 10, 11}, True)
                        End Select
                    Case Is > 1
                        'attivazione_risposte
                        att_risposte_l1(0, 0)
                End Select


            ' The union of 1 to 11 and 8 to 16 covers every label, so all sixteen indices are
            ' accepted.
            Case 5
                Select Case sotto_es
                    Case 1
                        Dim stato As Object = memorizza(, , , , , , , , , , , True)
                        Select Case stato
                            Case "inizio"
                                'consegna_evidenziata_spiegazione
                                p_cons8("Select the elements that belong to the UNION of A and B (this means they belong to set A or to set B).", 90, 12, 12, 9, True, "", 3)
                                For CardIndex = 1 To 16
                                    l1_t(CardIndex).Backcolor = Color.Transparent
                                Next

                                'attivazione_risposte
                                att_risposte_l1({1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16}, True)
                        End Select
                    Case Is > 1
                        'attivazione_risposte
                        att_risposte_l1(0, 0)
                End Select


            ' Removing 8 to 16 from 1 to 11 leaves 1 to 7, which is the A-but-not-B answer.
            Case 6
                Select Case sotto_es
                    Case 1
                        Dim stato As Object = memorizza(, , , , , , , , , , , True)
                        Select Case stato
                            Case "inizio"
                                'consegna_evidenziata_spiegazione
                                p_cons8("Select the elements that belong to set A but not to set B.", 90, 12, 12, 9, True, "", 3)
                                For CardIndex = 1 To 16
                                    l1_t(CardIndex).Backcolor = Color.Transparent
                                Next

                                'attivazione_risposte
                                att_risposte_l1({1, 2, 3, 4, 5, 6, 7}, True)
                        End Select
                    Case Is > 1
                        'attivazione_risposte
                        att_risposte_l1(0, 0)
                End Select


            ' Removing 1 to 11 from 8 to 16 leaves 12 to 16, which is the B-but-not-A answer.
            Case 7
                Select Case sotto_es
                    Case 1
                        Dim stato As Object = memorizza(, , , , , , , , , , , True)
                        Select Case stato
                            Case "inizio"
                                'consegna_evidenziata_spiegazione
                                p_cons8("Select the elements that belong to set B but not to set A.", 90, 12, 12, 9, True, "", 3)
                                For CardIndex = 1 To 16
                                    l1_t(CardIndex).Backcolor = Color.Transparent
                                Next

                                'attivazione_risposte
                                att_risposte_l1({12, 13, 14, 15, 16}, True)
                        End Select
                    Case Is > 1
                        'attivazione_risposte
                        att_risposte_l1(0, 0)
                End Select

            ' The numbers in exactly one set are 1 to 7 together with 12 to 16. These are the
            ' steps 6 and 7 answers combined, and only the intersection 8 to 11 is excluded.
            Case 8
                Select Case sotto_es
                    Case 1
                        Dim stato As Object = memorizza(, , , , , , , , , , , True)
                        Select Case stato
                            Case "inizio"
                                'consegna_evidenziata_spiegazione
                                p_cons8("Select the elements that belong to set A or to set B but not to both.", 90, 12, 12, 9, True, "", 3)
                                For CardIndex = 1 To 16
                                    l1_t(CardIndex).Backcolor = Color.Transparent
                                Next

                                'attivazione_risposte
                                att_risposte_l1({1, 2, 3, 4, 5, 6, 7, 12, 13, 14, 15, 16}, True)
                        End Select
                    Case Is > 1
                        'attivazione_risposte
                        att_risposte_l1(0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Exercise 2 uses the twenty-four numbers 1 to 24, with each index equal to its number. Step 1
    ''' sorts multiples of 2 and multiples of 3, and two click steps follow for intersection and
    ''' union.
    ''' </summary>
    Private Sub esercizio02()
        ' There are three steps, matching eserc(2) = 3 in prep_int.
        Select Case [Variant]                                       'sottogruppo 2 (Variant=2)(ad ogni caso corrisponde un intervento)
            Case 1
                Select Case sotto_es                        'sotto esercizio
                    Case 1
                        Dim stato As Object = memorizza(, , , , , , , , , , , True)
                        Select Case stato
                            ' A expects the twelve even numbers from 2 to 24 and B the eight
                            ' multiples of 3. The numbers 6, 12, 18 and 24 are in both lists, and
                            ' 1, 5, 7, 11, 13, 17, 19 and 23 are in neither. calc_posx and
                            ' calc_posy get 3 and 8 here, whose product is the 24 labels, just as
                            ' 2 and 8 give 16 in exercise 1.
                            Case "inizio"
                                'consegna_evidenziata_spiegazione
                                p_cons8("Put in set A the numbers that are multiples of 2 and in set B the numbers that are multiples of 3 (the multiples of 2 are the numbers that belong to the box of 2, and the multiples of 3 are those that belong to the box of 3).", 100, 12, 12, 1, True, spieg_spost_im_ins1_ok, 1)

                                p_2elliss(10, 190, 100, 100, 260, 260, 360, 360, Color.Red, Color.DeepSkyBlue, 4)
                                lin_t(1).visible = False
                                lin_t(2).visible = False


                                p_p1_t_2({280}, {550}, {10}, {100}, {PictureBoxSizeMode.StretchImage}, {1}, {Color.Transparent}, {94})


                                'inserimento_nome
                                p_nome_ins(30, 140, 500, 140, Color.Cyan)


                                'elenco_numeri
                                p_l1_11({30}, {44}, {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24"}, calc_posx(1, 70, 3, 8), calc_posy(400, 60, 3, 8), {New Font("arial", 18 * rsh, FontStyle.Bold)}, {2}, New Integer(0) {}, {Color.Black}, {Color.Transparent})

                                'attivazione_spostamenti_verifica_verifica_ok
                                att_spost_cart_ins1_ins2_ok({2, 4, 6, 8, 10, 12, 14, 16, 18, 20, 22, 24}, {3, 6, 9, 12, 15, 18, 21, 24}, True)
                        End Select
                    ' The lists here must stay identical to those in the build branch above.
                    Case Is > 1
                        'attivazione_spostamenti_verifica_verifica_ok
                        att_spost_cart_ins1_ins2_ok({2, 4, 6, 8, 10, 12, 14, 16, 18, 20, 22, 24}, {3, 6, 9, 12, 15, 18, 21, 24}, True)
                End Select


            ' The intersection answers are the multiples of 6 up to 24, the indices shared by both
            ' lists of step 1. As in exercise 1, the first click step has no colour reset.
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim stato As Object = memorizza(, , , , , , , , , , , True)
                        Select Case stato
                            Case "inizio"
                                'consegna_evidenziata_spiegazione
                                p_cons8("Select the elements that belong to the INTERSECTION of A and B (this means they belong to both set A and set B).", 90, 12, 12, 1, True, "", 3)


                                'attivazione_risposte
                                att_risposte_l1({6, 12, 18, 24}, True)
                        End Select
                    Case Is > 1
                        'attivazione_risposte
                        att_risposte_l1(0, 0)
                End Select


            ' Of the 24 numbers, 8 are in neither list of step 1, so 24 − 8 = 16 indices are
            ' accepted for the union.
            Case 3
                Select Case sotto_es
                    Case 1
                        Dim stato As Object = memorizza(, , , , , , , , , , , True)
                        Select Case stato
                            Case "inizio"
                                'consegna_evidenziata_spiegazione
                                p_cons8("Indica con un clic gli elementi che appartengono all'UNIONE di A e di B (vuol dire che appartengono all'insieme A oppure all'insieme B.", 90, 12, 12, 1, True, "", 3)
                                ' The reset runs to 24 because this exercise builds twenty-four
                                ' labels.
                                For CardIndex = 1 To 24
                                    l1_t(CardIndex).Backcolor = Color.Transparent
                                Next

                                'attivazione_risposte
                                att_risposte_l1({2, 3, 4, 6, 8, 9, 10, 12, 14, 15, 16, 18, 20, 21, 22, 24}, True)
                        End Select
                    Case Is > 1
                        'attivazione_risposte
                        att_risposte_l1(0, 0)
                End Select


        End Select
    End Sub

    ''' <summary>
    ''' Exercise 3 has one step. It sorts 1 to 24 into A (1 to 5) and B (7 to 24).
    ''' </summary>
    Private Sub esercizio03()
        ' eserc(3) = 1 in prep_int, so only Variant 1 exists here.
        Select Case [Variant]                                       'sottogruppo 2 (Variant=2)(ad ogni caso corrisponde un intervento)
            Case 1
                Select Case sotto_es                        'sotto esercizio
                    Case 1
                        Dim stato As Object = memorizza(, , , , , , , , , , , True)
                        Select Case stato
                            ' The number 6 is in neither list, being neither smaller nor greater
                            ' than 6, so leaving it outside both sets is the expected placement.
                            Case "inizio"
                                'consegna_evidenziata_spiegazione
                                p_cons8("Put in set A the numbers smaller than 6 and in set B the numbers greater than 6.", 100, 12, 12, 1, True, spieg_spost_im_ins1_ok, 1)

                                p_2elliss(10, 190, 120, 120, 260, 260, 360, 360, Color.Red, Color.DeepSkyBlue, 4)
                                lin_t(1).visible = False
                                lin_t(2).visible = False


                                p_p1_t_2({280}, {550}, {10}, {100}, {PictureBoxSizeMode.StretchImage}, {1}, {Color.Transparent}, {94})


                                'inserimento_nome
                                p_nome_ins(30, 140, 500, 140, Color.Cyan)


                                'elenco_numeri
                                p_l1_11({30}, {44}, {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24"}, calc_posx(1, 70, 3, 8), calc_posy(400, 60, 3, 8), {New Font("arial", 18 * rsh, FontStyle.Bold)}, {2}, New Integer(0) {}, {Color.Black}, {Color.Transparent})

                                'attivazione_spostamenti_verifica_verifica_ok
                                att_spost_cart_ins1_ins2_ok({1, 2, 3, 4, 5}, {7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24}, True)
                        End Select
                    ' The lists here must match the build branch, including the absence of 6.
                    Case Is > 1
                        'attivazione_spostamenti_verifica_verifica_ok
                        att_spost_cart_ins1_ins2_ok({1, 2, 3, 4, 5}, {7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24}, True)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Exercise 4 sorts eight animal names. Indices follow the order of the name array, so 1 is
    ''' dolphin and 8 is toad.
    ''' </summary>
    Private Sub esercizio04()
        Select Case [Variant]                                       'sottogruppo 2 (Variant=2)(ad ogni caso corrisponde un intervento)
            Case 1
                Select Case sotto_es                        'sotto esercizio
                    Case 1
                        Dim stato As Object = memorizza(, , , , , , , , , , , True)
                        Select Case stato
                            ' A expects 1, 3, 5, 7, 8 (dolphin, shark, frog, whale, toad) and B
                            ' expects 2, 4, 5, 6, 8 (cow, rabbit, frog, wolf, toad), so frog and
                            ' toad appear in both. calc_posx and calc_posy get 2 and 4 for the
                            ' eight names.
                            Case "inizio"
                                'consegna_evidenziata_spiegazione
                                p_cons8("Put in set A the animals that live in water and in set B the animals that live on land.", 100, 12, 12, 2, True, spieg_spost_im_ins1_ok, 1)

                                p_2elliss(10, 190, 120, 120, 260, 260, 360, 360, Color.Red, Color.DeepSkyBlue, 4)
                                lin_t(1).visible = False
                                lin_t(2).visible = False


                                p_p1_t_2({280}, {550}, {10}, {100}, {PictureBoxSizeMode.StretchImage}, {1}, {Color.Transparent}, {94})


                                'inserimento_nome
                                p_nome_ins(30, 140, 500, 140, Color.Cyan)


                                'elenco_numeri
                                p_l1_11({40}, {130}, {"dolphin", "cow", "shark", "rabbit", "frog", "wolf", "whale", "toad"}, calc_posx(1, 140, 2, 4), calc_posy(400, 60, 2, 4), {New Font("arial", 24 * rsh, FontStyle.Bold)}, {2}, New Integer(0) {}, {Color.Black}, {Color.Transparent})

                                'attivazione_spostamenti_verifica_verifica_ok
                                att_spost_cart_ins1_ins2_ok({1, 3, 5, 7, 8}, {2, 4, 5, 6, 8}, True)
                        End Select
                    Case Is > 1
                        'attivazione_spostamenti_verifica_verifica_ok
                        att_spost_cart_ins1_ins2_ok({1, 3, 5, 7, 8}, {2, 4, 5, 6, 8}, True)
                End Select


            ' For the intersection step, 5 and 8 are the only indices shared by the two lists of
            ' step 1.
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim stato As Object = memorizza(, , , , , , , , , , , True)
                        Select Case stato
                            Case "inizio"
                                'consegna_evidenziata_spiegazione
                                p_cons8("Select the elements that belong to the INTERSECTION of A and B (this means they belong to both set A and set B).", 90, 12, 12, 2, True, "", 3)


                                'attivazione_risposte
                                att_risposte_l1({5, 8}, True)
                        End Select
                    ' This later sub-step passes the answer list and True again, where the other
                    ' click steps in the module pass 0, 0.
                    Case Is > 1
                        'attivazione_risposte
                        att_risposte_l1({5, 8}, True)
                End Select


        End Select
    End Sub
    ''' <summary>
    ''' Exercise 5 sorts 1 to 16 into odd and even numbers, then asks a yes/no question that is
    ''' answered by typing.
    ''' </summary>
    Private Sub esercizio05()
        Select Case [Variant]                                       'sottogruppo 2 (Variant=2)(ad ogni caso corrisponde un intervento)
            Case 1
                Select Case sotto_es                        'sotto esercizio
                    Case 1
                        Dim stato As Object = memorizza(, , , , , , , , , , , True)
                        Select Case stato
                            ' A expects the eight odd indices and B the eight even ones. No index
                            ' is in both lists, so the two sets share nothing.
                            Case "inizio"
                                'consegna_evidenziata_spiegazione
                                p_cons8("Put in set A the odd numbers and in set B the even numbers, then press 'Enter'.", 100, 12, 12, 2, True, spieg_spost_im_ins1_ok, 1)

                                p_2elliss(10, 190, 120, 120, 260, 260, 360, 360, Color.Red, Color.DeepSkyBlue, 4)
                                lin_t(1).visible = False
                                lin_t(2).visible = False


                                p_p1_t_2({280}, {550}, {10}, {120}, {PictureBoxSizeMode.StretchImage}, {1}, {Color.Transparent}, {94})


                                'inserimento_nome
                                p_nome_ins(30, 140, 500, 140, Color.Cyan)


                                'elenco_numeri
                                p_l1_11({30}, {44}, {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16"}, calc_posx(1, 70, 2, 8), calc_posy(400, 60, 2, 8), {New Font("arial", 18 * rsh, FontStyle.Bold)}, {2}, New Integer(0) {}, {Color.Black}, {Color.Transparent})

                                'attivazione_spostamenti_verifica_verifica_ok
                                att_spost_cart_ins1_ins2_ok({1, 3, 5, 7, 9, 11, 13, 15}, {2, 4, 6, 8, 10, 12, 14, 16}, True)
                        End Select
                    Case Is > 1
                        'attivazione_spostamenti_verifica_verifica_ok
                        att_spost_cart_ins1_ins2_ok({1, 3, 5, 7, 9, 11, 13, 15}, {2, 4, 6, 8, 10, 12, 14, 16}, True)
                End Select
            ' In this typed-answer step, p_t_7 shows the question and att_scrivi_tab_ucase_t_3
            ' receives "No" as the expected text. That matches the disjoint lists of step 1.
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim stato As Object = memorizza(, , , , , , , , , , , True)
                        Select Case stato
                            Case "inizio"
                                'consegna_evidenziata_spiegazione
                                p_cons8("Answer the question with yes or no.", 90, 12, 12, 2, True, spieg_scrivi_tab_t_3, 3)

                                'scrivi_testo
                                p_t_7({60}, {550}, {5}, {400}, {"Do sets A and B have elements that belong to both sets?    "}, 12, {Color.Yellow})


                                'scrivi_risposte
                                att_scrivi_tab_ucase_t_3({"No"}, {1}, tt, True)
                        End Select
                    ' Later sub-steps pass four zeros instead of the expected text and its
                    ' companion arguments.
                    Case Is > 1
                        'scrivi_risposte
                        att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Exercise 6 sorts twelve words and then asks four two-choice questions. They use CardTiles 1
    ''' and 2, which step 2 brings to front after calling p_c with two labels and which steps 3 to 5
    ''' relabel.
    ''' </summary>
    Private Sub esercizio06()
        ' There are five steps, matching eserc(6) = 5 in prep_int.
        Select Case [Variant]                                       'sottogruppo 2 (Variant=2)(ad ogni caso corrisponde un intervento)
            Case 1
                Select Case sotto_es                        'sotto esercizio
                    Case 1
                        Dim stato As Object = memorizza(, , , , , , , , , , , True)
                        Select Case stato
                            ' The answer lists index the twelve-word array. Indices 5, 6 and 10
                            ' are in both lists, so step 2 expects the first choice. calc_posx and
                            ' calc_posy get 2 and 6 for twelve words.
                            Case "inizio"
                                'consegna_evidenziata_spiegazione
                                p_cons8("Put in set A the words that contain the letter 'A' and in set B the words that contain the letter 'O'.", 100, 14, 12, 2, True, spieg_spost_im_ins1_ok, 1)

                                p_2elliss(10, 190, 100, 100, 260, 260, 360, 360, Color.Red, Color.DeepSkyBlue, 4)
                                lin_t(1).visible = False
                                lin_t(2).visible = False


                                p_p1_t_2({280}, {550}, {10}, {100}, {PictureBoxSizeMode.StretchImage}, {1}, {Color.Transparent}, {94})


                                'inserimento_nome
                                p_nome_ins(30, 140, 500, 140, Color.Cyan)


                                'elenco_numeri
                                p_l1_11({35}, {90}, {"dog", "sun", "grape", "pen", "goose", "cat", "pepper", "pine", "salt", "rubber", "bridge", "foot"}, calc_posx(1, 95, 2, 6), calc_posy(400, 60, 2, 6), {New Font("arial", 14 * rsh, FontStyle.Bold)}, {2}, New Integer(0) {}, {Color.Black}, {Color.Transparent})

                                'attivazione_spostamenti_verifica_verifica_ok
                                att_spost_cart_ins1_ins2_ok({1, 3, 4, 5, 6, 9, 10}, {2, 5, 6, 8, 10, 11}, True)
                        End Select
                    ' Both lists must match the build branch exactly.
                    Case Is > 1
                        'attivazione_spostamenti_verifica_verifica_ok
                        att_spost_cart_ins1_ins2_ok({1, 3, 4, 5, 6, 9, 10}, {2, 5, 6, 8, 10, 11}, True)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim stato As Object = memorizza(, , , , , , , , , , , True)
                        Select Case stato
                            ' p_c receives "Sì" and then "No", so the answer index 1 given to
                            ' att_risposte_c stands for "Sì". That is consistent with the shared
                            ' indices 5, 6 and 10.
                            Case "inizio"
                                'consegna_evidenziata_spiegazione
                                p_cons8("Do sets A and B have elements that belong to both sets? Choose the correct answer.", 90, 14, 12, 2, True, spieg_scrivi_tab_t_3, 3)


                                'scrivi_risposte
                                p_c({40}, {250}, {"Sì", "No"}, calc_posx(170, 70, 2, 1), calc_posy(400, 40, 2, 1), {Color.DarkGray}, {New Font("arial", 12 * rsh, FontStyle.Bold)})
                                CardTiles(1).bringtofront()
                                CardTiles(2).bringtofront()

                                att_risposte_c({1}, True)
                        End Select
                    ' Later sub-steps repeat the answer index with False, rather than the 0, 0
                    ' used by the label click steps.
                    Case Is > 1
                        'scrivi_risposte
                        att_risposte_c({1}, False)
                End Select
            ' This step builds no tiles. It recolours tiles 1 and 2 and relabels them "Joined" and
            ' "Disjoint", so they must already exist from step 2. Answer 1, Joined, follows from
            ' the shared indices of step 1.
            Case 3
                Select Case sotto_es
                    Case 1
                        Dim stato As Object = memorizza(, , , , , , , , , , , True)
                        Select Case stato
                            Case "inizio"
                                'consegna_evidenziata_spiegazione
                                p_cons8("If two sets have one or more elements in common, then they are JOINED." & vbCr & "How are sets A and B? Choose the correct answer.", 90, 14, 12, 2, True, spieg_scrivi_tab_t_3, 3)


                                'scrivi_risposte
                                CardTiles(1).BackColor = Color.LightGray
                                CardTiles(2).BackColor = Color.LightGray
                                CardTiles(1).text = "Joined"
                                CardTiles(2).text = "Disjoint"
                                CardTiles(1).bringtofront()
                                CardTiles(2).bringtofront()


                                att_risposte_c({1}, True)
                        End Select
                    Case Is > 1
                        'scrivi_risposte
                        att_risposte_c({1}, False)
                End Select
            ' The same two tiles are relabelled, with the UNION text on tile 1, and that tile is
            ' the expected answer.
            Case 4
                Select Case sotto_es
                    Case 1
                        Dim stato As Object = memorizza(, , , , , , , , , , , True)
                        Select Case stato
                            Case "inizio"
                                'consegna_evidenziata_spiegazione
                                p_cons8("What is the name of the set formed by all the elements of A and B?", 90, 14, 12, 2, True, spieg_scrivi_tab_t_3, 3)


                                'scrivi_risposte
                                CardTiles(1).BackColor = Color.LightGray
                                CardTiles(2).BackColor = Color.LightGray
                                CardTiles(1).text = "UNION of A and B."
                                CardTiles(2).text = "INTERSECTION of A and B."
                                CardTiles(1).bringtofront()
                                CardTiles(2).bringtofront()


                                att_risposte_c({1}, True)
                        End Select
                    Case Is > 1
                        'scrivi_risposte
                        att_risposte_c({1}, False)
                End Select
            ' The labels and order are the same as in step 4, but the answer is 2, the
            ' INTERSECTION text, because this question asks for elements in both sets.
            Case 5
                Select Case sotto_es
                    Case 1
                        Dim stato As Object = memorizza(, , , , , , , , , , , True)
                        Select Case stato
                            Case "inizio"
                                'consegna_evidenziata_spiegazione
                                p_cons8("What is the name of the set formed only by the elements that belong simultaneously to set A and set B? Choose the correct answer.", 90, 14, 12, 2, True, spieg_scrivi_tab_t_3, 3)


                                'scrivi_risposte
                                CardTiles(1).BackColor = Color.LightGray
                                CardTiles(2).BackColor = Color.LightGray
                                CardTiles(1).text = "UNION of A and B."
                                CardTiles(2).text = "INTERSECTION of A and B."
                                CardTiles(1).bringtofront()
                                CardTiles(2).bringtofront()


                                att_risposte_c({2}, True)
                        End Select
                    Case Is > 1
                        'scrivi_risposte
                        att_risposte_c({2}, False)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Exercise 7 sorts twelve nouns given as singular and plural pairs in alternating positions,
    ''' then asks whether the sets are joined.
    ''' </summary>
    Private Sub esercizio07()
        Select Case [Variant]                                       'sottogruppo 2 (Variant=2)(ad ogni caso corrisponde un intervento)
            Case 1
                Select Case sotto_es                        'sotto esercizio
                    Case 1
                        Dim stato As Object = memorizza(, , , , , , , , , , , True)
                        Select Case stato
                            ' B expects the even indices 2 to 12, which are the plural positions
                            ' in this alternating order. A's list shares 2, 8, 10 and 12 with B,
                            ' so step 2 expects answer 1.
                            Case "inizio"
                                'consegna_evidenziata_spiegazione
                                p_cons8("Form the following sets:" & vbCr & "A: masculine nouns" & vbCr & "B: plural nouns", 100, 14, 12, 2, True, spieg_spost_im_ins1_ok, 1)

                                p_2elliss(10, 190, 120, 120, 260, 260, 360, 360, Color.Red, Color.DeepSkyBlue, 4)
                                lin_t(1).visible = False
                                lin_t(2).visible = False


                                p_p1_t_2({280}, {550}, {10}, {120}, {PictureBoxSizeMode.StretchImage}, {1}, {Color.Transparent}, {94})


                                'inserimento_nome
                                p_nome_ins(30, 140, 500, 140, Color.Cyan)


                                'elenco_numeri
                                p_l1_11({30}, {90}, {"notebook", "notebooks", "pen", "pens", "eraser", "erasers", "pencil case", "pencil cases", "color", "colors", "book", "books"}, calc_posx(1, 95, 2, 6), calc_posy(400, 60, 2, 6), {New Font("arial", 12 * rsh, FontStyle.Bold)}, {2}, New Integer(0) {}, {Color.Black}, {Color.Transparent})

                                'attivazione_spostamenti_verifica_verifica_ok
                                att_spost_cart_ins1_ins2_ok({1, 2, 7, 8, 9, 10, 11, 12}, {2, 4, 6, 8, 10, 12}, True)
                        End Select
                    ' The lists must stay identical to the build branch.
                    Case Is > 1
                        'attivazione_spostamenti_verifica_verifica_ok
                        att_spost_cart_ins1_ins2_ok({1, 2, 7, 8, 9, 10, 11, 12}, {2, 4, 6, 8, 10, 12}, True)
                End Select
            ' Here p_c receives "Joined" and "Disjoint" directly, so answer index 1 means Joined.
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim stato As Object = memorizza(, , , , , , , , , , , True)
                        Select Case stato
                            Case "inizio"
                                'consegna_evidenziata_spiegazione
                                p_cons8("Are sets A and B joined or disjoint? Choose the correct answer.", 90, 14, 12, 2, True, spieg_scrivi_tab_t_3, 3)


                                'scrivi_risposte
                                p_c({40}, {250}, {"Joined", "Disjoint"}, calc_posx(170, 70, 2, 1), calc_posy(400, 40, 2, 1), {Color.DarkGray}, {New Font("arial", 12 * rsh, FontStyle.Bold)})
                                CardTiles(1).bringtofront()
                                CardTiles(2).bringtofront()

                                att_risposte_c({1}, True)
                        End Select
                    Case Is > 1
                        'scrivi_risposte
                        att_risposte_c({1}, False)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Exercise 8 sorts twelve animal names, then asks two questions on two answer tiles.
    ''' </summary>
    Private Sub esercizio08()
        Select Case [Variant]                                       'sottogruppo 2 (Variant=2)(ad ogni caso corrisponde un intervento)
            Case 1
                Select Case sotto_es                        'sotto esercizio
                    Case 1
                        Dim stato As Object = memorizza(, , , , , , , , , , , True)
                        Select Case stato
                            ' A expects 1, 4, 5, 7, 8 and B expects 2, 3, 5, 10, 11. Index 5,
                            ' shark, is the only one in both, so steps 2 and 3 both expect answer
                            ' 1.
                            Case "inizio"
                                'consegna_evidenziata_spiegazione
                                p_cons8("Form the following sets:" & vbCr & "A: animals that live in water" & vbCr & "B: fierce animals", 100, 14, 12, 2, True, spieg_spost_im_ins1_ok, 1)

                                p_2elliss(10, 190, 120, 120, 260, 260, 360, 360, Color.Red, Color.DeepSkyBlue, 4)
                                lin_t(1).visible = False
                                lin_t(2).visible = False


                                p_p1_t_2({280}, {550}, {10}, {120}, {PictureBoxSizeMode.StretchImage}, {1}, {Color.Transparent}, {94})


                                'inserimento_nome
                                p_nome_ins(30, 140, 500, 140, Color.Cyan)


                                'elenco_numeri
                                p_l1_11({35}, {90}, {"dolphin", "tiger", "lion", "trout", "shark", "cat", "salmon", "eel", "sheep", "puma", "leopard", "lamb"}, calc_posx(1, 95, 2, 6), calc_posy(400, 60, 2, 6), {New Font("arial", 12 * rsh, FontStyle.Bold)}, {2}, New Integer(0) {}, {Color.Black}, {Color.Transparent})

                                'attivazione_spostamenti_verifica_verifica_ok
                                att_spost_cart_ins1_ins2_ok({1, 4, 5, 7, 8}, {2, 3, 5, 10, 11}, True)
                        End Select
                    ' The lists must stay identical to the build branch.
                    Case Is > 1
                        'attivazione_spostamenti_verifica_verifica_ok
                        att_spost_cart_ins1_ins2_ok({1, 4, 5, 7, 8}, {2, 3, 5, 10, 11}, True)
                End Select
            ' p_c receives "Sì" and then "No", so the expected index 1 is "Sì".
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim stato As Object = memorizza(, , , , , , , , , , , True)
                        Select Case stato
                            Case "inizio"
                                'consegna_evidenziata_spiegazione
                                p_cons8("Do sets A and B have elements that belong to both sets? Choose the correct answer.", 90, 14, 12, 2, True, spieg_scrivi_tab_t_3, 3)


                                'scrivi_risposte
                                p_c({40}, {250}, {"Sì", "No"}, calc_posx(170, 70, 2, 1), calc_posy(400, 40, 2, 1), {Color.DarkGray}, {New Font("arial", 12 * rsh, FontStyle.Bold)})
                                CardTiles(1).bringtofront()
                                CardTiles(2).bringtofront()

                                att_risposte_c({1}, True)
                        End Select
                    Case Is > 1
                        'scrivi_risposte
                        att_risposte_c({1}, False)
                End Select
            ' The tiles from step 2 are relabelled Joined and Disjoint and recoloured dark gray.
            ' This step does not bring them to front, unlike step 3 of exercise 6.
            Case 3
                Select Case sotto_es
                    Case 1
                        Dim stato As Object = memorizza(, , , , , , , , , , , True)
                        Select Case stato
                            Case "inizio"
                                'consegna_evidenziata_spiegazione
                                p_cons8("Are sets A and B joined or disjoint? Choose the correct answer.", 90, 14, 12, 2, True, spieg_scrivi_tab_t_3, 3)


                                'scrivi_risposte
                                CardTiles(1).BackColor = Color.DarkGray
                                CardTiles(2).BackColor = Color.DarkGray
                                CardTiles(1).text = "Joined"
                                CardTiles(2).text = "Disjoint"
                                att_risposte_c({1}, True)
                        End Select
                    Case Is > 1
                        'scrivi_risposte
                        att_risposte_c({1}, False)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' This body is empty. ritorno still routes esercx = 9 here, and prep_int gives this exercise a
    ''' count of 0 while setting ult_eserc to 8.
    ''' </summary>
    Private Sub esercizio09()

    End Sub

    ''' <summary>
    ''' This body is empty and is reached only when esercx is 10.
    ''' </summary>
    Private Sub esercizio10()

    End Sub

    ''' <summary>
    ''' This body is empty and is reached only when esercx is 11.
    ''' </summary>
    Private Sub esercizio11()

    End Sub

    ''' <summary>
    ''' This body is empty and is reached only when esercx is 12.
    ''' </summary>
    Private Sub esercizio12()

    End Sub
    ''' <summary>
    ''' This is the public entry that either prepares the full screen or reloads the current
    ''' exercise from scratch.
    ''' </summary>
    Public Sub inizio()


        ' If ReturnButton is hidden, only p_schermo runs and no exercise is drawn. If it is
        ' visible, the current exercise is rebuilt.
        Select Case MainForm.ReturnButton.Visible
            Case False                                              'schermo_intero___variabili_______________________________
                p_schermo()
            Case True
                n_intervento = 0                                    'azzeramento intervento non settato precedentemente
                scarica_tutto()                                     'prima istruzione da eseguire in tutto il codice per eliminare (make, text,picture ,label,immagini, ecc. che possono esistere all'interno del codice in istruzioni precedentemente eseguite )
                ' ritorno runs after scarica_tutto, so the controls it creates are not removed by
                ' the unload.
                ritorno()
        End Select


    End Sub

    ''' <summary>
    ''' This sets the step counts and the starting position, then calls prep_intervento once
    ''' everything it may read has been assigned.
    ''' </summary>
    Public Sub prep_int()
        ' The counts 8, 3, 1, 2, 2, 5, 2 and 3 in eserc(1) to eserc(8) equal the number of Variant
        ' branches in esercizio01 to esercizio08.
        eserc(1) = 8                                            'n. di esercizi per sottogruppo
        eserc(2) = 3                                            'non devi mai mettere zero(0)
        eserc(3) = 1                                            'ad ogni caso del case della sub ritorno corriponde un sottogruppo (eserc(x)=1 vuol dire 1 solo esercizio per quel sottogruppo)
        eserc(4) = 2                                            'se il sottogruppo ha 4 esercizi metti 4 trattini dopo eserc(x) (formato eserc(x)=4)
        eserc(5) = 2
        eserc(6) = 5
        eserc(7) = 2
        eserc(8) = 3
        ' Exercises 9 to 12 have empty bodies and get a count of 0.
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ' ult_eserc is the last exercise with content, and ritorno uses it to compute the
        ' remaining-exercise display.
        ult_eserc = 8

        esercx = 1                                              'esercizio in corso

        ' [Variant] and sotto_es both start at 1, which selects the build branch of step 1 in the
        ' first exercise.
        [Variant] = 1                                           'esercizio iniziale del sottogruppo
        sotto_es = 1                                            'inizializzazione nuovi esercizi
        sotto_sotto_es = 1                                      'inizializzazione nuovi esercizi


        Counter = 0                                             'numeri di intervento massimo
        ' prep_intervento runs last, after every counter and index above is set.
        prep_intervento()
    End Sub

    ''' <summary>
    ''' This public wrapper gives outside code access to the private ritorno.
    ''' </summary>
    Public Sub ritorno_int()                                    'non toccare, tramite questa sub potrai eseguire le istruzioni (ministruzioni) senza attendere ogni volta la pressione dell'utente
        ritorno()
    End Sub

    ''' <summary>
    ''' This dispatches to the esercizioNN method for the current esercx. That method then reads
    ''' [Variant] and sotto_es to decide what to build or activate.
    ''' </summary>
    Private Sub ritorno()
        ' The value shown is ult_eserc − esercx, so with ult_eserc = 8 the first exercise shows 7
        ' and the eighth shows 0.
        MainForm.conta_es.text = ult_eserc - esercx
        ' An esercx outside 1 to 12 matches no case, so nothing is built.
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
