''' <summary>
''' Runs a series of card exercises on chance. ritorno reads esercx, updates the remaining-exercise
''' counter and calls the matching esercizioNN. Each exercise picks a block by [Variant] and then by
''' sotto_es. On sub-step 1 a block builds its screen only when memorizza returns "inizio": it sets
''' the prompt through p_cons8 and then deals cards, offers multiple-choice answers or asks for
''' cards to be turned. On later sub-steps it calls the same att_ helper with zeros or with its
''' answer key. prep_int seeds the shared counters, and inizio either shows the start screen or
''' clears everything and resumes through ritorno.
''' </summary>
Module ExerciseRunner10

    ''' <summary>
    ''' Exercise 1 repeats a three-step cycle four times. Variants 1, 4, 7 and 10 deal a shuffled
    ''' deck. The next variant (2, 5, 8, 11) asks a multiple-answer question about that deck. The
    ''' one after (3, 6, 9, 12) has every card turned over. That gives twelve variant cases, the
    ''' same number prep_int stores in eserc(1).
    ''' </summary>
    Private Sub esercizio01()

        Select Case [Variant]
            Case 1, 4, 7, 10
                Select Case sotto_es
                    Case 1 'analisi e scomposizione mazzo de' carte
                        ' All setup waits on memorizza returning "inizio", called with only its
                        ' twelfth argument, True. On any other result this sub-step draws nothing.
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            ' Only the shuffle steps call scarica_es before drawing. The question
                            ' and turn-over steps that follow skip it, which fits their prompts
                            ' about "the same cards as before".
                            scarica_es()
                            Dim a1 As Object
                            ' Variant 1 gets the full instruction. Variants 4, 7 and 10 all match
                            ' [Variant] > 1 and get the shorter "shuffle again" text.
                            If [Variant] = 1 Then a1 = "Observe how many aces of spades and aces of hearts there are, then shuffle and deal the cards face down by pressing the 'Enter' key."
                            If [Variant] > 1 Then a1 = "Shuffle again and deal the cards face down by pressing the 'Enter' key."

                            ' The last argument is 0 here and in the turn-over steps, and 3 in
                            ' every question step. Keep that split if a step changes kind.
                            p_cons8(a1, 90, 14, 12, 6, True, "", 0)

                            ' In every p_carte call in this module, ndx times nsx equals the
                            ' number of entries in numeri: 5 × 2 = 10 here, and 4 × 2 = 8 in
                            ' exercise 4.
                            Dim pos As Object = 5
                            Dim li As Object = 250 : Dim sc As Object = 1.2
                            Dim ndx As Object = 5 : Dim nsx As Object = 2
                            Dim dinx As Object = 110 : Dim dsta As Object = 150
                            ' Ten entries: nine repeats of one code and one other code. The length
                            ' has to stay at ten, in step with the ten-entry order arrays passed
                            ' to att_mesc_carte below.
                            Dim numeri As Object = {82, 82, 82, 82, 82, 82, 82, 82, 82, 85}
                            p_carte(pos, li, sc, ndx, nsx, dinx, dsta, numeri)
                            Dim posiz_finale_x As Object
                            ' Each list is a permutation of 1 to 10 that swaps entry 10 with
                            ' exactly one other entry: 4 for variant 1, 1 for variant 4, 2 for
                            ' variant 7 and 6 for variant 10. So the tenth entry lands somewhere
                            ' new on each round.
                            If [Variant] = 1 Then posiz_finale_x = {1, 2, 3, 10, 5, 6, 7, 8, 9, 4}
                            If [Variant] = 4 Then posiz_finale_x = {10, 2, 3, 4, 5, 6, 7, 8, 9, 1}
                            If [Variant] = 7 Then posiz_finale_x = {1, 10, 3, 4, 5, 6, 7, 8, 9, 2}
                            If [Variant] = 10 Then posiz_finale_x = {1, 2, 3, 4, 5, 10, 7, 8, 9, 6}
                            ' The identity order is paired element by element with posiz_finale_x.
                            ' For variant 1, entry 4 pairs with 10 and entry 10 pairs with 4,
                            ' while every other entry pairs with itself.
                            Dim ord_cartine As Object = {1, 2, 3, 4, 5, 6, 7, 8, 9, 10}
                            ' The arrays and the True flag go to att_mesc_carte only on sub-step
                            ' 1.
                            att_mesc_carte(ord_cartine, posiz_finale_x, True)
                        End If
                    Case Is > 1
                        ' For sub-step 2 and above, zeros replace both arrays and the flag, so the
                        ' order lists are never rebuilt after the first call.
                        att_mesc_carte(0, 0, 0)
                End Select
            ' These question variants each follow a shuffle variant and reuse its deck.
            Case 2, 5, 8, 11
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim a1 As Object
                            ' The four prompts differ only in the card asked about. Each prompt is
                            ' matched by its own answer key further down.
                            If [Variant] = 2 Then a1 = "These are the same cards as before, reshuffled and face down. By turning over just one card, will you find the ace of spades? Choose the correct answers."
                            If [Variant] = 5 Then a1 = "These are the same cards as before, reshuffled and face down. By turning over just one card, will you find an ace of hearts? Choose the correct answers."
                            If [Variant] = 8 Then a1 = "These are the same cards as before, reshuffled and face down. By turning over just one card, will you find any ace? Choose the correct answers."
                            If [Variant] = 11 Then a1 = "These are the same cards as before, reshuffled and face down. By turning over just one card, will you find the 2 of hearts? Choose the correct answers."
                            ' A last argument of 3 marks the question steps. The shuffle and
                            ' turn-over steps pass 0.
                            p_cons8(a1, 90, 14, 12, 6, True, "", 3)
                            ' A width of 300 paired with a calc_posx start of 130 gives 130 +
                            ' 300/2 = 280. That is the same value as the 80 + 400/2 used by the
                            ' wider layouts elsewhere.
                            Dim larg As Object = {300}
                            Dim alt As Object = {30}
                            ' In every call here, the third argument of calc_posx and calc_posy
                            ' equals the number of choices in risposte. The value in alt also
                            ' matches the second argument of calc_posy (30), so change them
                            ' together.
                            Dim posx As Object = calc_posx(130, 180, 5, 1)
                            Dim posy As Object = calc_posy(430, 30, 5, 1)
                            ' The order of these strings matters, because the answer keys below
                            ' refer to them by position.
                            Dim risposte As Object = {"It is possible", "It is impossible", "It is certain", "It is unlikely", "It is very likely"}
                            SetupChoices(alt, larg, posx, posy, 14, risposte)
                            ' Keys are read as 1-based positions in risposte. Variant 2 {1, 4}
                            ' gives "It is possible" and "It is unlikely". Variant 5 {1, 5} adds
                            ' "It is very likely" instead. Variant 8 {1, 3} pairs "It is possible"
                            ' with "It is certain". Variant 11 {2} is "It is impossible" alone.
                            If [Variant] = 2 Then att_risposte_c({1, 4}, True)
                            If [Variant] = 5 Then att_risposte_c({1, 5}, True)
                            If [Variant] = 8 Then att_risposte_c({1, 3}, True)
                            If [Variant] = 11 Then att_risposte_c({2}, True)
                        End If
                    Case Is > 1
                        ' On later sub-steps the key is replaced by zeros.
                        att_risposte_c(0, 0)
                End Select
            Case 3, 6, 9, 12
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            ' All four turn-over variants share this text, so no [Variant] test is
                            ' needed here.
                            Dim a1 As Object = "Now turn all the cards over by clicking on each one."

                            p_cons8(a1, 90, 14, 12, 6, True, "", 0)

                            ' The list names every position from 1 to 10, one for each card dealt
                            ' by the shuffle step before it.
                            att_gira_carte({1, 2, 3, 4, 5, 6, 7, 8, 9, 10}, True)
                        End If
                    Case Is > 1
                        ' Later sub-steps pass zeros instead of the card list.
                        att_gira_carte(0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Exercise 2 follows the same deal, question and turn-over cycle as exercise 1. It uses a
    ''' seven-to-three deck and asks single-answer comparison questions, always keyed to the first
    ''' option.
    ''' </summary>
    Private Sub esercizio02()

        Select Case [Variant]
            Case 1, 4, 7, 10
                Select Case sotto_es
                    Case 1 'analisi e scomposizione mazzo de' carte
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            Dim a1 As Object
                            If [Variant] = 1 Then a1 = "Observe how many aces of spades and aces of hearts there are, then shuffle and deal the cards face down by pressing the 'Enter' key."
                            If [Variant] > 1 Then a1 = "Shuffle again and deal the cards face down by pressing the 'Enter' key."

                            p_cons8(a1, 90, 14, 12, 6, True, "", 0)

                            Dim pos As Object = 5
                            Dim li As Object = 250 : Dim sc As Object = 1.2
                            Dim ndx As Object = 5 : Dim nsx As Object = 2
                            Dim dinx As Object = 110 : Dim dsta As Object = 150
                            ' Seven repeats of one code and three of another. These counts match
                            ' the "7 out of 10" and "3 out of 10" quoted in the variant 8 and 11
                            ' answers.
                            Dim numeri As Object = {82, 82, 82, 82, 82, 82, 82, 85, 85, 85}
                            p_carte(pos, li, sc, ndx, nsx, dinx, dsta, numeri)
                            Dim posiz_finale_x As Object
                            ' Each permutation is three pair swaps, and each swap moves one of
                            ' entries 8, 9 or 10. Variant 1 swaps 3↔9, 4↔10 and 6↔8. Variant 4
                            ' swaps 2↔9, 5↔10 and 6↔8. Variant 7 swaps 1↔10, 2↔9 and 3↔8. Variant
                            ' 10 swaps 2↔10, 3↔8 and 6↔9.
                            If [Variant] = 1 Then posiz_finale_x = {1, 2, 9, 10, 5, 8, 7, 6, 3, 4}
                            If [Variant] = 4 Then posiz_finale_x = {1, 9, 3, 4, 10, 8, 7, 6, 2, 5}
                            If [Variant] = 7 Then posiz_finale_x = {10, 9, 8, 4, 5, 6, 7, 3, 2, 1}
                            If [Variant] = 10 Then posiz_finale_x = {1, 10, 8, 4, 5, 9, 7, 3, 6, 2}
                            Dim ord_cartine As Object = {1, 2, 3, 4, 5, 6, 7, 8, 9, 10}
                            att_mesc_carte(ord_cartine, posiz_finale_x, True)
                        End If
                    Case Is > 1
                        att_mesc_carte(0, 0, 0)
                End Select
            Case 2, 5, 8, 11
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim a1 As Object
                            ' Variants 5, 8 and 11 build on the answer to variant 2 and ask why,
                            ' or by how much, one card is more likely.
                            If [Variant] = 2 Then a1 = "Same cards as before, reshuffled and face down. By turning over a single card, is it more likely to find an ace of spades or an ace of hearts? Choose the correct answer."
                            If [Variant] = 5 Then a1 = "Same cards as before. Why is it more likely to find an ace of hearts when turning over one card? Choose the correct answer."
                            If [Variant] = 8 Then a1 = "Same cards as before. How many aces of hearts are there compared to the total number of cards? Choose the correct answer."
                            If [Variant] = 11 Then a1 = "Same cards as before. How many aces of spades are there compared to the total number of cards? Choose the correct answer."

                            p_cons8(a1, 90, 14, 12, 6, True, "", 3)

                            ' The wider column starts at 80 rather than 130 so the longer answer
                            ' strings fit. The start plus half the width still comes to 280.
                            Dim larg As Object = {400}
                            Dim alt As Object = {30}
                            Dim nr_risposte As Object
                            ' nr_risposte equals the number of answers: 2 for variants 2 and 5, and 4
                            ' for variants 8 and 11. It feeds the layout through calc_posx and
                            ' calc_posy.
                            If [Variant] = 2 Then nr_risposte = 2
                            If [Variant] = 5 Then nr_risposte = 2
                            If [Variant] = 8 Then nr_risposte = 4
                            If [Variant] = 11 Then nr_risposte = 4
                            ' nr_risposte drives both calls, so the vertical stack holds either
                            ' two or four rows to match the answer list.
                            Dim posx As Object = calc_posx(80, 180, nr_risposte, 1)
                            Dim posy As Object = calc_posy(430, 30, nr_risposte, 1)
                            Dim risposte1 As Object
                            If [Variant] = 2 Then risposte1 = {"Ace of hearts", "Ace of spades"}
                            If [Variant] = 5 Then risposte1 = {"Because the aces of hearts are more", "Because the aces of hearts are fewer"}
                            ' Each four-option set holds one correct fraction plus decoys that
                            ' swap the numbers or use the wrong total. For example, "7 out of 7"
                            ' and "7 out of 3" sit beside the correct "7 out of 10".
                            If [Variant] = 8 Then risposte1 = {"The aces of hearts are 7 out of 10", "The aces of hearts are 3 out of 10", "The aces of hearts are 7 out of 7", "The aces of hearts are 7 out of 3"}
                            If [Variant] = 11 Then risposte1 = {"The aces of spades are 3 out of 10", "The aces of spades are 7 out of 10", "The aces of spades are 3 out of 3", "The aces of spades are 3 out of 7"}

                            ' The font argument is 14 in exercises 1 and 2 and 12 in exercises 3
                            ' to 5.
                            SetupChoices(alt, larg, posx, posy, 14, risposte1)

                            ' Every variant of this exercise is keyed to option 1, because each
                            ' answer list puts the correct answer first.
                            If [Variant] = 2 Then att_risposte_c({1}, True)
                            If [Variant] = 5 Then att_risposte_c({1}, True)
                            If [Variant] = 8 Then att_risposte_c({1}, True)
                            If [Variant] = 11 Then att_risposte_c({1}, True)
                        End If
                    Case Is > 1
                        ' After the first sub-step only zeros are passed.
                        att_risposte_c(0, 0)

                End Select
            Case 3, 6, 9, 12
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim a1 As Object = "Now turn all the cards over by clicking on each one."

                            p_cons8(a1, 90, 14, 12, 6, True, "", 0)

                            att_gira_carte({1, 2, 3, 4, 5, 6, 7, 8, 9, 10}, True)
                        End If
                    Case Is > 1
                        att_gira_carte(0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Exercise 3 runs once through seven variants. Variant 1 deals a ten-card deck, and variant 2
    ''' asks which card is most likely. Variants 3 to 7 then ask the chance of a named card, using
    ''' the same five options, with the correct option moving from 1 to 5.
    ''' </summary>
    Private Sub esercizio03()

        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1 'analisi e scomposizione mazzo de' carte
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()

                            Dim a1 As Object = "Among these cards there are 6 aces of hearts, 3 aces of spades, and 1 ace of clubs. Shuffle and deal the cards face down by pressing the 'Enter' key."

                            p_cons8(a1, 90, 14, 12, 6, True, "", 0)

                            Dim pos As Object = 5
                            Dim li As Object = 250 : Dim sc As Object = 1.2
                            Dim ndx As Object = 5 : Dim nsx As Object = 2
                            Dim dinx As Object = 110 : Dim dsta As Object = 150
                            ' Six repeats of one code, three of a second and one of a third. These
                            ' are the same counts, 6, 3 and 1, that the prompt text states.
                            Dim numeri As Object = {82, 82, 82, 82, 82, 82, 85, 85, 85, 84}

                            p_carte(pos, li, sc, ndx, nsx, dinx, dsta, numeri)
                            ' A fixed permutation of 1 to 10: 1↔7, 2↔10 and 5↔9 are swapped, and
                            ' 3, 4, 6 and 8 stay put. Exercise 5 reuses the same order.
                            Dim ord_carte As Object = {7, 10, 3, 4, 9, 6, 1, 8, 5, 2}
                            Dim ord_cartine As Object = {1, 2, 3, 4, 5, 6, 7, 8, 9, 10}
                            att_mesc_carte(ord_cartine, ord_carte, True)
                        End If
                    Case Is > 1
                        att_mesc_carte(0, 0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim a1 As Object = "These are the same cards as before, reshuffled and face down. By turning over just one card, which one is more likely to be found?"
                            p_cons8(a1, 90, 14, 12, 6, True, "", 3)

                            Dim larg As Object = {400}
                            Dim alt As Object = {30}
                            ' Three options, so the count passed to calc_posx and calc_posy is 3.
                            Dim posx As Object = calc_posx(80, 180, 3, 1)
                            Dim posy As Object = calc_posy(430, 30, 3, 1)
                            Dim risposte1 As Object = {"Ace of hearts", "Ace of spades", "Ace of clubs"}

                            SetupChoices(alt, larg, posx, posy, 12, risposte1)

                            ' Option 1 is keyed, the card with six copies out of ten.
                            att_risposte_c({1}, True)
                        End If
                    Case Is > 1
                        att_risposte_c({1}, True)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then

                            ' Before each probability question, card tiles are hidden from index 1
                            ' upward: six tiles here, five in variants 4 to 7. CardIndex is not
                            ' declared in this procedure, so the loop uses a variable declared
                            ' outside it.
                            For CardIndex = 1 To 6
                                CardTiles(CardIndex).visible = False
                            Next

                            Dim a1 As Object = "If I turn over one card, how likely is it that it will be an ace of hearts?"

                            p_cons8(a1, 90, 14, 12, 6, True, "", 3)

                            Dim larg As Object = {400}
                            Dim alt As Object = {30}
                            Dim posx As Object = calc_posx(80, 180, 5, 1)
                            Dim posy As Object = calc_posy(430, 30, 5, 1)
                            ' These five strings appear unchanged in variants 3 to 7. Only the key
                            ' differs between them.
                            Dim risposte1 As Object = {"6 chances out of 10", "3 chances out of 10", "1 chance out of 10", "10 chances out of 10", "0 chances out of 10"}

                            SetupChoices(alt, larg, posx, posy, 12, risposte1)

                            ' Six of the ten cards match, so the key is option 1, "6 chances out
                            ' of 10".
                            att_risposte_c({1}, True)
                        End If
                    Case Is > 1
                        att_risposte_c({1}, True)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then

                            For CardIndex = 1 To 5
                                CardTiles(CardIndex).visible = False
                            Next

                            Dim a1 As Object = "If I turn over one card, how likely is it that it will be an ace of spades?"

                            p_cons8(a1, 90, 14, 12, 6, True, "", 3)

                            Dim larg As Object = {400}
                            Dim alt As Object = {30}
                            Dim posx As Object = calc_posx(80, 180, 5, 1)
                            Dim posy As Object = calc_posy(430, 30, 5, 1)
                            Dim risposte1 As Object = {"6 chances out of 10", "3 chances out of 10", "1 chance out of 10", "10 chances out of 10", "0 chances out of 10"}

                            SetupChoices(alt, larg, posx, posy, 12, risposte1)

                            ' Three of ten cards match, giving option 2, "3 chances out of 10".
                            att_risposte_c({2}, True)
                        End If
                    Case Is > 1
                        att_risposte_c(0, 0)
                End Select
            Case 5
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then

                            For CardIndex = 1 To 5
                                CardTiles(CardIndex).visible = False
                            Next

                            Dim a1 As Object = "If I turn over one card, how likely is it that it will be an ace of clubs?"

                            p_cons8(a1, 90, 14, 12, 6, True, "", 3)

                            Dim larg As Object = {400}
                            Dim alt As Object = {30}
                            Dim posx As Object = calc_posx(80, 180, 5, 1)
                            Dim posy As Object = calc_posy(430, 30, 5, 1)
                            Dim risposte1 As Object = {"6 chances out of 10", "3 chances out of 10", "1 chance out of 10", "10 chances out of 10", "0 chances out of 10"}

                            SetupChoices(alt, larg, posx, posy, 12, risposte1)

                            ' One card in ten matches, so the key is option 3.
                            att_risposte_c({3}, True)
                        End If

                    Case Is > 1
                        att_risposte_c(0, 0)
                End Select
            Case 6
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then

                            For CardIndex = 1 To 5
                                CardTiles(CardIndex).visible = False
                            Next

                            Dim a1 As Object = "If I turn over one card, how likely is it that it will be any ace?"

                            p_cons8(a1, 90, 14, 12, 6, True, "", 3)

                            Dim larg As Object = {400}
                            Dim alt As Object = {30}
                            Dim posx As Object = calc_posx(80, 180, 5, 1)
                            Dim posy As Object = calc_posy(430, 30, 5, 1)
                            Dim risposte1 As Object = {"6 chances out of 10", "3 chances out of 10", "1 chance out of 10", "10 chances out of 10", "0 chances out of 10"}

                            SetupChoices(alt, larg, posx, posy, 12, risposte1)

                            ' Every card in the deck is an ace, so option 4, "10 chances out of
                            ' 10", is keyed.
                            att_risposte_c({4}, True)

                        End If
                    Case Is > 1
                        att_risposte_c(0, 0)
                End Select
            Case 7
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then

                            For CardIndex = 1 To 5
                                CardTiles(CardIndex).visible = False
                            Next

                            Dim a1 As Object = "If I turn over one card, how likely is it that it will be the two of hearts?"

                            p_cons8(a1, 90, 14, 12, 6, True, "", 3)

                            Dim larg As Object = {400}
                            Dim alt As Object = {30}
                            Dim posx As Object = calc_posx(80, 180, 5, 1)
                            Dim posy As Object = calc_posy(430, 30, 5, 1)
                            Dim risposte1 As Object = {"6 chances out of 10", "3 chances out of 10", "1 chance out of 10", "10 chances out of 10", "0 chances out of 10"}

                            SetupChoices(alt, larg, posx, posy, 12, risposte1)

                            ' The deck described in the prompt has no two of hearts, so option 5,
                            ' "0 chances out of 10", is keyed.
                            att_risposte_c({5}, True)

                        End If
                    Case Is > 1
                        att_risposte_c(0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Exercise 4 repeats the seven-variant pattern of exercise 3 with an eight-card deck split
    ''' evenly, four and four. Equal counts make variants 2, 3 and 4 turn on the tie.
    ''' </summary>
    Private Sub esercizio04()

        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1 'analisi e scomposizione mazzo de' carte
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()

                            Dim a1 As Object = "Among these cards there are 4 aces of hearts and 4 aces of spades. Shuffle and deal the cards face down by pressing the 'Enter' key."

                            p_cons8(a1, 90, 14, 12, 6, True, "", 0)

                            Dim pos As Object = 5
                            Dim li As Object = 250 : Dim sc As Object = 1.2
                            ' Four columns times two rows gives 8, the length of numeri. The
                            ' spacing value dinx is 130 instead of the 110 used with ten cards.
                            Dim ndx As Object = 4 : Dim nsx As Object = 2
                            Dim dinx As Object = 130 : Dim dsta As Object = 150
                            ' Four repeats each of two codes, matching the "4 aces of hearts and 4
                            ' aces of spades" in the prompt.
                            Dim numeri As Object = {82, 82, 82, 82, 85, 85, 85, 85}

                            p_carte(pos, li, sc, ndx, nsx, dinx, dsta, numeri)
                            ' An eight-entry permutation that swaps 1↔5 and 3↔7 and leaves 2, 4, 6
                            ' and 8 in place. Its length must match numeri and ord_cartine.
                            Dim ord_carte As Object = {5, 2, 7, 4, 1, 6, 3, 8}
                            Dim ord_cartine As Object = {1, 2, 3, 4, 5, 6, 7, 8}
                            att_mesc_carte(ord_cartine, ord_carte, True)
                        End If
                    Case Is > 1
                        att_mesc_carte(0, 0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim a1 As Object = "These are the same cards as before, reshuffled and face down. By turning over just one card, which one is more likely to be found?"
                            p_cons8(a1, 90, 14, 12, 6, True, "", 3)

                            Dim larg As Object = {400}
                            ' The third answer here is long. This step uses 50 both in alt and
                            ' as the calc_posy spacing, with 410 as the start; the other steps use
                            ' 30 and 430.
                            Dim alt As Object = {50}
                            Dim posx As Object = calc_posx(80, 180, 3, 1)
                            Dim posy As Object = calc_posy(410, 50, 3, 1)
                            Dim risposte1 As Object = {"Ace of hearts", "Ace of spades", "None is more likely because they have the same probability"}

                            SetupChoices(alt, larg, posx, posy, 12, risposte1)

                            ' The tie answer, option 3, is keyed because both cards appear four
                            ' times.
                            att_risposte_c({3}, True)
                        End If
                    Case Is > 1
                        att_risposte_c({3}, True)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then

                            For CardIndex = 1 To 6
                                CardTiles(CardIndex).visible = False
                            Next

                            Dim a1 As Object = "If I turn over one card, how likely is it that it will be an ace of hearts?"

                            p_cons8(a1, 90, 14, 12, 6, True, "", 3)

                            Dim larg As Object = {400}
                            Dim alt As Object = {30}
                            Dim posx As Object = calc_posx(80, 180, 5, 1)
                            Dim posy As Object = calc_posy(430, 30, 5, 1)
                            ' Options are written over 8 to match the deck size. "4 chances out of
                            ' 10" is a decoy with the wrong total.
                            Dim risposte1 As Object = {"4 chances out of 8", "4 chances out of 10", "1 chance out of 8", "8 chances out of 8", "0 chances out of 8"}

                            SetupChoices(alt, larg, posx, posy, 12, risposte1)

                            ' Four of eight cards match, so the key is option 1.
                            att_risposte_c({1}, True)
                        End If
                    Case Is > 1
                        att_risposte_c({1}, True)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then

                            For CardIndex = 1 To 5
                                CardTiles(CardIndex).visible = False
                            Next

                            Dim a1 As Object = "If I turn over one card, how likely is it that it will be an ace of spades?"

                            p_cons8(a1, 90, 14, 12, 6, True, "", 3)

                            Dim larg As Object = {400}
                            Dim alt As Object = {30}
                            Dim posx As Object = calc_posx(80, 180, 5, 1)
                            Dim posy As Object = calc_posy(430, 30, 5, 1)
                            Dim risposte1 As Object = {"4 chances out of 8", "4 chances out of 10", "1 chance out of 8", "8 chances out of 8", "0 chances out of 8"}

                            SetupChoices(alt, larg, posx, posy, 12, risposte1)

                            ' Spades also have four of eight cards, so the key is option 1 again,
                            ' the same as for hearts.
                            att_risposte_c({1}, True)
                        End If
                    Case Is > 1
                        att_risposte_c(0, 0)
                End Select
            Case 5
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then

                            For CardIndex = 1 To 5
                                CardTiles(CardIndex).visible = False
                            Next

                            Dim a1 As Object = "If I turn over one card, how likely is it that it will be an ace of clubs?"

                            p_cons8(a1, 90, 14, 12, 6, True, "", 3)

                            Dim larg As Object = {400}
                            Dim alt As Object = {30}
                            Dim posx As Object = calc_posx(80, 180, 5, 1)
                            Dim posy As Object = calc_posy(430, 30, 5, 1)
                            Dim risposte1 As Object = {"4 chances out of 8", "4 chances out of 10", "1 chance out of 8", "8 chances out of 8", "0 chances out of 8"}

                            SetupChoices(alt, larg, posx, posy, 12, risposte1)

                            ' The prompt names no clubs in this deck, giving option 5, "0 chances
                            ' out of 8".
                            att_risposte_c({5}, True)
                        End If

                    Case Is > 1
                        att_risposte_c(0, 0)
                End Select
            Case 6
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then

                            For CardIndex = 1 To 5
                                CardTiles(CardIndex).visible = False
                            Next

                            Dim a1 As Object = "If I turn over one card, how likely is it that it will be any ace?"

                            p_cons8(a1, 90, 14, 12, 6, True, "", 3)

                            Dim larg As Object = {400}
                            Dim alt As Object = {30}
                            Dim posx As Object = calc_posx(80, 180, 5, 1)
                            Dim posy As Object = calc_posy(430, 30, 5, 1)
                            Dim risposte1 As Object = {"4 chances out of 8", "4 chances out of 10", "1 chance out of 8", "8 chances out of 8", "0 chances out of 8"}

                            SetupChoices(alt, larg, posx, posy, 12, risposte1)
                            ' All eight cards are aces, which keys option 4, "8 chances out of 8".
                            att_risposte_c({4}, True)

                        End If
                    Case Is > 1
                        att_risposte_c(0, 0)
                End Select
            Case 7
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then

                            For CardIndex = 1 To 5
                                CardTiles(CardIndex).visible = False
                            Next

                            Dim a1 As Object = "If I turn over one card, how likely is it that it will be the two of hearts?"

                            p_cons8(a1, 90, 14, 12, 6, True, "", 3)

                            Dim larg As Object = {400}
                            Dim alt As Object = {30}
                            Dim posx As Object = calc_posx(80, 180, 5, 1)
                            Dim posy As Object = calc_posy(430, 30, 5, 1)
                            Dim risposte1 As Object = {"4 chances out of 8", "4 chances out of 10", "1 chance out of 8", "8 chances out of 8", "0 chances out of 8"}

                            SetupChoices(alt, larg, posx, posy, 12, risposte1)

                            ' No two of hearts is in the deck, so option 5 is keyed.
                            att_risposte_c({5}, True)

                        End If
                    Case Is > 1
                        att_risposte_c(0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Exercise 5 repeats the seven-variant pattern with a ten-card deck of four distinct groups
    ''' sized 4, 3, 2 and 1. Variants 3 to 7 share one option list whose correct entry steps from 1
    ''' to 5.
    ''' </summary>
    Private Sub esercizio05()

        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1 'analisi e scomposizione mazzo de' carte
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()

                            Dim a1 As Object = "Among these cards there are 4 aces of hearts, 3 aces of spades, 2 aces of clubs, and 1 ace of diamonds. Shuffle and deal the cards face down by pressing the 'Enter' key."

                            p_cons8(a1, 90, 14, 12, 6, True, "", 0)

                            Dim pos As Object = 5
                            Dim li As Object = 250 : Dim sc As Object = 1.2
                            Dim ndx As Object = 5 : Dim nsx As Object = 2
                            Dim dinx As Object = 110 : Dim dsta As Object = 150
                            ' Four, three, two and one repeats of four codes, the same counts the
                            ' prompt gives for the four suits.
                            Dim numeri As Object = {82, 82, 82, 82, 85, 85, 85, 84, 84, 83}

                            p_carte(pos, li, sc, ndx, nsx, dinx, dsta, numeri)
                            Dim ord_carte As Object = {7, 10, 3, 4, 9, 6, 1, 8, 5, 2}
                            Dim ord_cartine As Object = {1, 2, 3, 4, 5, 6, 7, 8, 9, 10}
                            att_mesc_carte(ord_cartine, ord_carte, True)
                        End If
                    Case Is > 1
                        att_mesc_carte(0, 0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim a1 As Object = "These are the same cards as before, reshuffled and face down. By turning over just one card, which one is more likely to be found?"
                            p_cons8(a1, 90, 14, 12, 6, True, "", 3)

                            Dim larg As Object = {400}
                            Dim alt As Object = {30}
                            ' Four options, one for each suit named in the prompt.
                            Dim posx As Object = calc_posx(80, 180, 4, 1)
                            Dim posy As Object = calc_posy(430, 30, 4, 1)
                            Dim risposte1 As Object = {"Ace of hearts", "Ace of spades", "Ace of clubs", "Ace of diamonds"}

                            SetupChoices(alt, larg, posx, posy, 12, risposte1)

                            ' The largest group, four cards, is option 1.
                            att_risposte_c({1}, True)
                        End If
                    Case Is > 1
                        att_risposte_c({1}, True)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then

                            For CardIndex = 1 To 6
                                CardTiles(CardIndex).visible = False
                            Next

                            Dim a1 As Object = "If I turn over one card, how likely is it that it will be an ace of hearts?"

                            p_cons8(a1, 90, 14, 12, 6, True, "", 3)

                            ' This step alone in exercise 5 uses the narrow 300 width with start
                            ' 130. Both layouts give 280 for the start plus half the width.
                            Dim larg As Object = {300}
                            Dim alt As Object = {30}
                            Dim posx As Object = calc_posx(130, 180, 5, 1)
                            Dim posy As Object = calc_posy(430, 30, 5, 1)
                            ' The options run 4, 3, 2 and 1 out of 10, then 10 out of 10. For a
                            ' single suit, the option number is 5 minus that suit's count.
                            Dim risposte1 As Object = {"4 su 10", "3 su 10", "2 su 10", "1 su 10", "10 su 10"}

                            SetupChoices(alt, larg, posx, posy, 12, risposte1)

                            ' Four cards out of ten, so the key is option 1.
                            att_risposte_c({1}, True)
                        End If
                    Case Is > 1
                        att_risposte_c({1}, True)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then

                            For CardIndex = 1 To 5
                                CardTiles(CardIndex).visible = False
                            Next

                            Dim a1 As Object = "If I turn over one card, how likely is it that it will be an ace of spades?"

                            p_cons8(a1, 90, 14, 12, 6, True, "", 3)

                            Dim larg As Object = {400}
                            Dim alt As Object = {30}
                            Dim posx As Object = calc_posx(80, 180, 5, 1)
                            Dim posy As Object = calc_posy(430, 30, 5, 1)
                            Dim risposte1 As Object = {"4 su 10", "3 su 10", "2 su 10", "1 su 10", "10 su 10"}

                            SetupChoices(alt, larg, posx, posy, 12, risposte1)

                            ' Three of ten cards match, which keys option 2.
                            att_risposte_c({2}, True)
                        End If
                    Case Is > 1
                        att_risposte_c(0, 0)
                End Select
            Case 5
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then

                            For CardIndex = 1 To 5
                                CardTiles(CardIndex).visible = False
                            Next

                            Dim a1 As Object = "If I turn over one card, how likely is it that it will be an ace of clubs?"

                            p_cons8(a1, 90, 14, 12, 6, True, "", 3)

                            Dim larg As Object = {400}
                            Dim alt As Object = {30}
                            Dim posx As Object = calc_posx(80, 180, 5, 1)
                            Dim posy As Object = calc_posy(430, 30, 5, 1)
                            Dim risposte1 As Object = {"4 su 10", "3 su 10", "2 su 10", "1 su 10", "10 su 10"}

                            SetupChoices(alt, larg, posx, posy, 12, risposte1)

                            ' Two of ten cards match, which keys option 3.
                            att_risposte_c({3}, True)
                        End If
                    Case Is > 1
                        att_risposte_c(0, 0)
                End Select
            Case 6
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then

                            For CardIndex = 1 To 5
                                CardTiles(CardIndex).visible = False
                            Next

                            Dim a1 As Object = "If I turn over one card, how likely is it that it will be the ace of diamonds?"

                            p_cons8(a1, 90, 14, 12, 6, True, "", 3)

                            Dim larg As Object = {400}
                            Dim alt As Object = {30}
                            Dim posx As Object = calc_posx(80, 180, 5, 1)
                            Dim posy As Object = calc_posy(430, 30, 5, 1)
                            Dim risposte1 As Object = {"4 su 10", "3 su 10", "2 su 10", "1 su 10", "10 su 10"}

                            SetupChoices(alt, larg, posx, posy, 12, risposte1)

                            ' The single diamond is option 4.
                            att_risposte_c({4}, True)

                        End If
                    Case Is > 1
                        att_risposte_c(0, 0)
                End Select
            Case 7
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then

                            For CardIndex = 1 To 5
                                CardTiles(CardIndex).visible = False
                            Next

                            Dim a1 As Object = "If I turn over one card, how likely is it that it will be any ace?"

                            p_cons8(a1, 90, 14, 12, 6, True, "", 3)

                            Dim larg As Object = {400}
                            Dim alt As Object = {30}
                            Dim posx As Object = calc_posx(80, 180, 5, 1)
                            Dim posy As Object = calc_posy(430, 30, 5, 1)
                            Dim risposte1 As Object = {"4 su 10", "3 su 10", "2 su 10", "1 su 10", "10 su 10"}

                            SetupChoices(alt, larg, posx, posy, 12, risposte1)

                            ' Every card is an ace, which keys option 5, "10 su 10".
                            att_risposte_c({5}, True)

                        End If
                    Case Is > 1
                        att_risposte_c(0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Exercises 6 to 12 have empty bodies. prep_int gives them eserc values of 0 and sets
    ''' ult_eserc to 5, yet ritorno still routes esercx values 6 to 12 here, where nothing is drawn.
    ''' </summary>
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

    ''' <summary>
    ''' Chooses between the start screen and resuming, based on whether the main form's return
    ''' button is showing.
    ''' </summary>
    Public Sub inizio()
        Select Case MainForm.ReturnButton.Visible
            Case False
                p_schermo()
            Case True
                ' On the resume path the intervention counter is zeroed, and scarica_tutto runs
                ' before ritorno redraws the current exercise.
                n_intervento = 0
                scarica_tutto()
                ritorno()
        End Select
    End Sub

    ''' <summary>
    ''' Seeds the shared progress state and then calls Preparation.prep_intervento, so that call
    ''' runs with esercx, [Variant] and the sub-step counters already reset.
    ''' </summary>
    Public Sub prep_int()
        ' Each eserc entry equals the number of variant cases the matching esercizioNN handles: 12
        ' for exercises 1 and 2, 7 for exercises 3 to 5, and 0 for the empty ones.
        eserc(1) = 12
        eserc(2) = 12
        eserc(3) = 7
        eserc(4) = 7
        eserc(5) = 7
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ' Exercise 5 is the last one with content, and ritorno subtracts esercx from this value to
        ' show how many remain.
        ult_eserc = 5
        ' The exercise, variant and both sub-step counters all restart at 1, and Counter restarts
        ' at 0.
        esercx = 1
        [Variant] = 1
        sotto_es = 1
        sotto_sotto_es = 1
        Counter = 0
        Preparation.prep_intervento()
    End Sub

    ''' <summary>
    ''' A public entry point to the private ritorno, so code outside the module can redraw the
    ''' current step.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub

    ''' <summary>
    ''' Shows the remaining-exercise count, then runs the exercise that esercx selects.
    ''' </summary>
    Private Sub ritorno()
        ' The counter shows ult_eserc minus esercx. With ult_eserc at 5, exercise 1 shows 4 and
        ' exercise 5 shows 0.
        MainForm.conta_es.text = (ult_eserc - esercx)

        ' There is no Case Else, so an esercx outside 1 to 12 updates the counter but runs no
        ' exercise.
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
