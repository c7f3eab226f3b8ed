''' <summary>
''' Runs a sequence of arithmetic exercises on the invariant and commutative properties, one routine
''' per exercise, chosen by esercx. prep_int fills eserc with the number of [Variant] steps each
''' exercise has, resets the counters and calls prep_intervento; ritorno then updates
''' MainForm.conta_es and dispatches to the esercizioNN routine matching esercx. Inside each
''' routine, [Variant] picks the step and sotto_es the sub-step. On sub-step 1 the instruction text,
''' the cells and the expected answers are built, but only when memorizza returns "inizio"; every
''' later sub-step calls the same answer routine with zero arguments. inizio either calls p_schermo
''' or resets n_intervento and re-enters ritorno, depending on whether MainForm.ReturnButton is
''' visible.
''' </summary>
Module IntegerExercises
    ''' <summary>
    ''' Has three steps on one eight-cell grid: rewrite each subtraction with 3 added to both terms,
    ''' then give the result of every cell, then pick the statement that matches what the results
    ''' show.
    ''' </summary>
    Private Sub esercizio01()
        '************************* esercizio1.0.0   int3.4-1  *************************************************************
        Select Case [Variant]
            ' Variant is a reserved word in Visual Basic, so the shared step counter is written in
            ' brackets here and in every other routine.
            Case 1
                ' sotto_es picks the sub-step within the current step; only sub-step 1 builds
                ' anything.
                Select Case sotto_es
                    Case 1
                        'ت¶¶¶¶   parte fissa
                        Select Case memorizza(, , , , , , , , , , , True)
                            ' memorizza is called with only its twelfth argument, True. Setup
                            ' happens only when it returns "inizio"; any other return value leaves
                            ' this sub-step without effect.
                            Case "inizio"
                                '   intestazione e consegna
                                p_cons8(
                                    "Rewrite in the right column the subtractions from the left column by adding 3 to both terms of the subtraction, as you can see in the example in the first row.",
                                    100, 14, 12, 1, True,
                                    spieg_scrivi_tab_t_3,
                                    1
                                )
                                ' The eight strings fill the cells in pairs, with the given
                                ' subtraction first and its rewritten form second. Only the first
                                ' pair is complete (4-2 becomes 7-5, each term plus 3), which
                                ' leaves positions 4, 6 and 8 empty.
                                p_t_7_bis(
                                    {40}, {150},
                                    calc_posx(100, 200, 4, 2), calc_posy(120, 60, 4, 2),
                                    {"4-2=", "7-5=", "5-4=", "", "3-2=", "", "13-7=", ""},
                                    {18},
                                    {Color.Yellow}
                                )
                                ' The expected strings map onto those empty positions through the
                                ' index array: 5-4 plus 3 gives 8-7 for cell 4, 3-2 gives 6-5 for
                                ' cell 6, and 13-7 gives 16-10 for cell 8.
                                att_scrivi_tab_ucase_t_3({"8-7=", "6-5=", "16-10="}, {4, 6, 8}, tt, True)
                        End Select
                    ' Case > 1 behaves the same as the Case Is > 1 form used in later steps. Each
                    ' sub-step after the first passes four zeros in place of answer and cell data.
                    Case > 1
                        att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
                End Select
            ' Step 2 reuses the cells built in step 1 and asks for results instead of rewritten
            ' operations.
            Case 2
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                ' Sets the BackColor of tt entries 1 to 8, which gives every cell
                                ' the same colour, including the four that were empty in step 1.
                                ' The bound of 8 matches this grid's cell count.
                                For CardIndex = 1 To 8
                                    tt(CardIndex).BackColor = Color.Yellow
                                Next
                                p_cons8("Now write the results of the previous operations.", 100, 14, 12, 1, True, spieg_scrivi_tab_t_3, 1)
                                ' Each pair of neighbouring cells expects the same number: 4-2 and
                                ' 7-5 both give 2, and 13-7 and 16-10 both give 6. This equality
                                ' is what step 3 asks the pupil to notice.
                                att_scrivi_tab_ucase_t_3({"2", "2", "1", "1", "1", "1", "6", "6"}, {1, 2, 3, 4, 5, 6, 7, 8}, tt, True)
                        End Select
                    Case Is > 1
                        att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
                End Select
            ' Step 3 is a multiple choice with no grid; the explanation argument passed to p_cons8
            ' is an empty string here.
            Case 3
                '****************** parte fissa
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons8("By observing the results in the left column and those in the right column, what do you notice? Choose the correct answer.", 100, 14, 12, 1, True, "", 1)
                                ' The two choices (in Italian) say that the results stayed the
                                ' same or that they changed. Choice 1 is the one passed as correct
                                ' below.
                                SetupChoices({40}, {460},
                                    calc_posx(50, 180, 2, 1),
                                    calc_posy(400, 40, 2, 1), 14, {"Noto che i risultati sono rimasti uguali.", "Noto che i risultati sono cambiati."})
                                ' The index array lists the correct choices by their position in
                                ' the SetupChoices text array.
                                att_risposte_c({1}, True)
                        End Select
                    ' This follows the same rule as the grid steps: each later sub-step sends
                    ' zeros in place of correct indices.
                    Case Is > 1
                        att_risposte_c(0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Follows the same three steps as esercizio01, but 5 is added to both terms, and the final
    ''' step offers six statements, several of which may be true.
    ''' </summary>
    Private Sub esercizio02()
        '************************* esercizio1.0.0   int3.4-2  *************************************************************
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        'ت¶¶¶¶   parte fissa
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                '   intestazione e consegna
                                p_cons8(
                                    "Rewrite in the right column the subtractions from the left column by adding 5 to both terms of the subtraction, as you can see in the example in the first row.",
                                    100, 14, 12, 1, True,
                                    spieg_scrivi_tab_t_3,
                                    1
                                )
                                ' 9-7 is 4-2 with 5 added to each term. The missing right-hand
                                ' cells are to be built from 6-5, 10-5 and 13-3.
                                p_t_7_bis(
                                    {40}, {150},
                                    calc_posx(100, 200, 4, 2), calc_posy(120, 60, 4, 2),
                                    {"4-2=", "9-7=", "6-5=", "", "10-5=", "", "13-3=", ""},
                                    {18},
                                    {Color.Yellow}
                                )
                                ' 6-5 plus 5 gives 11-10, 10-5 gives 15-10, and 13-3 gives 18-8,
                                ' for cells 4, 6 and 8 respectively.
                                att_scrivi_tab_ucase_t_3({"11-10=", "15-10=", "18-8="}, {4, 6, 8}, tt, True)
                        End Select

                    Case > 1
                        att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                For CardIndex = 1 To 8
                                    tt(CardIndex).BackColor = Color.Yellow
                                Next
                                p_cons8("Now write the results of the previous operations.", 100, 14, 12, 1, True, spieg_scrivi_tab_t_3, 1)
                                ' The results repeat in pairs (2, 2, 1, 1, 5, 5, 10, 10) because
                                ' adding the same amount to both terms leaves the difference
                                ' unchanged.
                                att_scrivi_tab_ucase_t_3({"2", "2", "1", "1", "5", "5", "10", "10"}, {1, 2, 3, 4, 5, 6, 7, 8}, tt, True)
                        End Select
                    Case Is > 1
                        att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
                End Select
            Case 3
                '****************** parte fissa
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons8("Think and click on the statements written in the grey panels that are true.", 100, 14, 12, 1, True, "", 1)
                                ' The six statements come in true/false pairs covering the number
                                ' 5 used here, the number 2, and any number. Each choice gets a
                                ' height of 30 and a font size of 10.
                                SetupChoices({30}, {550},
                                    calc_posx(5, 180, 6, 1),
                                    calc_posy(350, 30, 6, 1), 10, {
                                                                                            "By adding 5, the results stayed the same.",
                                                                                            "By adding 5, the results changed.",
                                                                                            "If I had added 2, the results would have stayed the same.",
                                                                                            "If I had added 2, the results would have changed.",
                                                                                            "If I had added any number, the results would have stayed the same.",
                                                                                            "If I had added any number, the results would not have stayed the same."
                                                                                        })
                                ' Choices 1, 3 and 5 are the "stayed the same" statements, which
                                ' agree with the paired results of step 2.
                                att_risposte_c({1, 3, 5}, True)
                        End Select
                    Case Is > 1
                        att_risposte_c(0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Follows the same three steps as esercizio02, but 2 is subtracted from both terms instead of
    ''' being added.
    ''' </summary>
    Private Sub esercizio03()
        '************************* esercizio1.0.0   int3.4-3  *************************************************************
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        'ت¶¶¶¶   parte fissa
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                '   intestazione e consegna
                                p_cons8(
                                    "Rewrite in the right column the subtractions from the left column by subtracting 2 from both terms of the subtraction, as you can see in the example in the first row.",
                                    100, 14, 12, 1, True,
                                    spieg_scrivi_tab_t_3,
                                    1
                                )
                                ' The example pair takes 9-5 to 7-3. The rows still to rewrite are
                                ' 6-5, 10-5 and 13-3.
                                p_t_7_bis(
                                    {40}, {180},
                                    calc_posx(100, 200, 4, 2), calc_posy(120, 60, 4, 2),
                                    {"9-5=", "7-3=", "6-5=", "", "10-5=", "", "13-3=", ""},
                                    {18},
                                    {Color.Yellow}
                                )
                                ' Subtracting 2 from each term turns 6-5 into 4-3, 10-5 into 8-3
                                ' and 13-3 into 11-1.
                                att_scrivi_tab_ucase_t_3({"4-3=", "8-3=", "11-1="}, {4, 6, 8}, tt, True)
                        End Select

                    Case > 1
                        att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                For CardIndex = 1 To 8
                                    tt(CardIndex).BackColor = Color.Yellow
                                Next
                                p_cons8("Now write the results of the previous operations.", 100, 14, 12, 1, True, spieg_scrivi_tab_t_3, 1)
                                ' Each row keeps its difference, so the expected values are 4, 1,
                                ' 5 and 10, each written twice.
                                att_scrivi_tab_ucase_t_3({"4", "4", "1", "1", "5", "5", "10", "10"}, {1, 2, 3, 4, 5, 6, 7, 8}, tt, True)
                        End Select
                    Case Is > 1
                        att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
                End Select
            Case 3
                '****************** parte fissa
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons8("Think and click on the statements written in the grey panels that are true.", 100, 14, 12, 1, True, "", 1)
                                SetupChoices({30}, {550},
                                    calc_posx(5, 180, 6, 1),
                                    calc_posy(350, 30, 6, 1), 10, {
                                                                                            "By subtracting 2, the results stayed the same.",
                                                                                            "By subtracting 2, the results changed.",
                                                                                            "If I had subtracted 3, the results would have stayed the same.",
                                                                                            "If I had subtracted 3, the results would have changed.",
                                                                                            "If I had subtracted any number, the results would have stayed the same.",
                                                                                            "If I had subtracted any number, the results would not have stayed the same."
                                                                                        })
                                ' As in esercizio02, the first statement of each pair is the true
                                ' one.
                                att_risposte_c({1, 3, 5}, True)
                        End Select
                    Case Is > 1
                        att_risposte_c(0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Has a single step: one multiple choice that names the invariant property and offers two
    ''' definitions of it.
    ''' </summary>
    Private Sub esercizio04()
        '************************* esercizio1.0.0   int3.4-4  *************************************************************
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        'ت¶¶¶¶   parte fissa
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                '   intestazione e consegna
                                p_cons8(
                                    "The characteristic previously observed regarding subtractions is called the INVARIANT PROPERTY. What does this property tell us? Click on the correct answer written in the grey panels.",
                                    120, 14, 12, 1, True,
                                    spieg_scrivi_tab_t_3,
                                    1
                                )
                                ' The choices are 100 high with a font size of 14, which leaves
                                ' room for the long definition sentences.
                                SetupChoices({100}, {550},
                                    calc_posx(5, 180, 2, 1),
                                    calc_posy(150, 100, 2, 1), 14, {
                                                                                            "The INVARIANT PROPERTY says: by adding or subtracting the same number to both terms of the subtraction, the result does not change.",
                                                                                            "The INVARIANT PROPERTY says: by swapping the two terms of the subtraction, the result does not change."
                                                                                        })
                                ' Choice 1, the same-number definition, is the correct answer; the
                                ' second choice describes swapping the terms.
                                att_risposte_c({1}, True)
                        End Select
                    Case > 1
                        att_risposte_c(0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Repeats the rewrite exercise with addition, adding 5 to both addends. Here the sums do
    ''' change, so the correct statements in step 3 are the opposite ones from the subtraction
    ''' exercises.
    ''' </summary>
    Private Sub esercizio05()
        '************************* esercizio1.0.0   int3.4-5  *************************************************************
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        'ت¶¶¶¶   parte fissa
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                '   intestazione e consegna
                                p_cons8(
                                    "Rewrite in the right column the additions from the left column by adding 5 to both terms of the addition, as you can see in the example in the first row.",
                                    100, 14, 12, 1, True,
                                    spieg_scrivi_tab_t_3,
                                    1
                                )
                                ' The example takes 4+2 to 9+7. The rows still to rewrite are 6+5,
                                ' 10+5 and 13+3.
                                p_t_7_bis(
                                    {40}, {180},
                                    calc_posx(100, 200, 4, 2), calc_posy(120, 60, 4, 2),
                                    {"4+2=", "9+7=", "6+5=", "", "10+5=", "", "13+3=", ""},
                                    {18},
                                    {Color.Yellow}
                                )
                                ' Adding 5 to each addend gives 11+10, 15+10 and 18+8 for cells 4,
                                ' 6 and 8.
                                att_scrivi_tab_ucase_t_3({"11+10=", "15+10=", "18+8="}, {4, 6, 8}, tt, True)
                        End Select

                    Case > 1
                        att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                For CardIndex = 1 To 8
                                    tt(CardIndex).BackColor = Color.Yellow
                                Next
                                p_cons8("Now write the results of the previous operations.", 100, 14, 12, 1, True, spieg_scrivi_tab_t_3, 1)
                                ' Each rewritten sum is 10 more than the original (6 and 16, 11
                                ' and 21, 15 and 25, 16 and 26), because 5 is added twice.
                                att_scrivi_tab_ucase_t_3({"6", "16", "11", "21", "15", "25", "16", "26"}, {1, 2, 3, 4, 5, 6, 7, 8}, tt, True)
                        End Select
                    Case Is > 1
                        att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
                End Select
            Case 3
                '****************** parte fissa
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons8("Think and click on the statements written in the grey panels that are true.", 100, 14, 12, 1, True, "", 1)
                                SetupChoices({30}, {550},
                                    calc_posx(5, 180, 6, 1),
                                    calc_posy(350, 30, 6, 1), 10, {
                                                                                            "By adding 5, the results stayed the same.",
                                                                                            "By adding 5, the results changed.",
                                                                                            "If I had added another number, the results would have stayed the same.",
                                                                                            "If I had added another number, the results would have changed.",
                                                                                            "The invariant property also applies to addition.",
                                                                                            "The invariant property does NOT apply to addition."
                                                                                        })
                                ' The correct choices are 2, 4 and 6: the results changed, they
                                ' would change with any other number, and the invariant property
                                ' does not apply to addition.
                                att_risposte_c({2, 4, 6}, True)
                        End Select
                    Case Is > 1
                        att_risposte_c(0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Shows how adding 1 to both terms turns a subtrahend into a round number. It has two steps on
    ''' a twelve-cell grid of six rows.
    ''' </summary>
    Private Sub esercizio06()
        '************************* esercizio1.0.0   int3.4-6  *************************************************************
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        'ت¶¶¶¶   parte fissa
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                '   intestazione e consegna
                                p_cons8(
                                    "Thanks to the invariant property, some calculations that seem difficult become easier. For example, if you add one unit to the terms of these subtractions, they become easier to solve. Try rewriting the subtraction in the right column by adding 1, as in the example.",
                                    120, 14, 12, 1, True,
                                    spieg_scrivi_tab_t_3,
                                    1
                                )
                                ' The twelve strings again come in given/rewritten pairs. Only the
                                ' first pair, 32-19 to 33-20, is complete, so cells 4, 6, 8, 10
                                ' and 12 are empty.
                                p_t_7_bis(
                                    {40}, {240},
                                    calc_posx(40, 250, 6, 2), calc_posy(140, 60, 6, 2),
                                    {"32-19=", "33-20=", "73-39=", "", "159-99=", "", "341-299=", "", "601-99=", "", "3501-999=", ""},
                                    {18},
                                    {Color.Yellow}
                                )
                                ' The expected rewrites each add 1 to both terms, for example
                                ' 159-99 becomes 160-100 and 3501-999 becomes 3502-1000.
                                att_scrivi_tab_ucase_t_3({"74-40=", "160-100=", "342-300=", "602-100=", "3502-1000="}, {4, 6, 8, 10, 12}, tt, True)
                        End Select

                    Case > 1
                        att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                ' The loop runs to 12 here, instead of 8, because this grid has
                                ' twelve cells.
                                For CardIndex = 1 To 12
                                    tt(CardIndex).BackColor = Color.Yellow
                                Next
                                p_cons8("Now write the results of the operations in the right column and then copy the results into the left column.", 100, 14, 12, 1, True, spieg_scrivi_tab_t_3, 1)
                                ' The index array lists the even cells first and then the odd
                                ' cells, so each result appears twice and the two cells of a row
                                ' receive the same value. For example, 3501-999 and 3502-1000 both
                                ' expect 2502 (cells 11 and 12).
                                att_scrivi_tab_ucase_t_3({"13", "34", "60", "42", "502", "2502", "13", "34", "60", "42", "502", "2502"}, {2, 4, 6, 8, 10, 12, 1, 3, 5, 7, 9, 11}, tt, True)
                        End Select
                    Case Is > 1
                        att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Has one step with six complete subtractions. The pupil adds 5 to both terms mentally and
    ''' types only the result.
    ''' </summary>
    Private Sub esercizio07()
        '************************* esercizio1.0.0   int3.4-7  *************************************************************
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        'ت¶¶¶¶   parte fissa
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                '   intestazione e consegna
                                p_cons8(
                                    "Mentally add 5 to the terms of these subtractions and then calculate the result. You will notice that they become easier and can be solved mentally.",
                                    120, 12, 12, 1, True,
                                    spieg_scrivi_tab_t_3,
                                    1
                                )
                                ' The six strings have no empty slots; each cell is answered with
                                ' a number rather than a rewritten operation.
                                p_t_7_bis(
                                    {40}, {220},
                                    calc_posx(150, 240, 6, 1),
                                    calc_posy(140, 60, 6, 1),
                                    {"54-45=", "73-25=", "210-95=", "83-75=", "400-195=", "3000-995="},
                                    {18},
                                    {Color.Yellow}
                                )
                                ' Adding 5 gives the results shown, for example 54-45 becomes
                                ' 59-50 = 9, 210-95 becomes 215-100 = 115, and 3000-995 becomes
                                ' 3005-1000 = 2005.
                                att_scrivi_tab_ucase_t_3({"9", "48", "115", "8", "205", "2005"}, {1, 2, 3, 4, 5, 6}, tt, True)
                        End Select

                    Case > 1
                        att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Has one step, with the same layout as esercizio07, in which 100 is subtracted from both
    ''' terms instead of 5 being added.
    ''' </summary>
    Private Sub esercizio08()
        '************************* esercizio1.0.0   int3.4-8  *************************************************************
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        'ت¶¶¶¶   parte fissa
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                '   intestazione e consegna
                                p_cons8(
                                    "By applying the invariant property, mentally subtract 100 from both terms and write the result.",
                                    120, 12, 12, 1, True,
                                    spieg_scrivi_tab_t_3,
                                    1
                                )
                                ' Every minuend and subtrahend is at least 100, so subtracting 100
                                ' from each never leaves a negative term.
                                p_t_7_bis(
                                    {40}, {250},
                                    calc_posx(120, 240, 6, 1),
                                    calc_posy(140, 60, 6, 1),
                                    {"125-110=", "150-101=", "105-103=", "115-105=", "110-106=", "3100-1100="},
                                    {18},
                                    {Color.Yellow}
                                )
                                ' For example, 125-110 becomes 25-10 = 15, 150-101 becomes 50-1 =
                                ' 49, and 3100-1100 becomes 3000-1000 = 2000.
                                att_scrivi_tab_ucase_t_3({"15", "49", "2", "10", "4", "2000"}, {1, 2, 3, 4, 5, 6}, tt, True)
                        End Select

                    Case > 1
                        att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Reviews the commutative and invariant properties with four red questions, each followed by
    ''' two alternative answers.
    ''' </summary>
    Private Sub esercizio09()
        '************************* esercizio1.0.0   int3.4-9  *************************************************************
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                p_cons8("So far, two important properties of operations have been stated: the COMMUTATIVE property and the INVARIANT property. Read the questions written in red and choose the correct answer.", 120, 14, 12, 2, True, "", 1)
                                ' The four questions are drawn in bold Arial with a size of 10
                                ' scaled by rsh, in red on a transparent background.
                                prep_la.p_l1_11({20}, {550},
                                    {"What does the COMMUTATIVE property say?",
                                    "What does the INVARIANT property say?",
                                    "For which operation does the COMMUTATIVE property stated above hold?",
                                    "For which operation does the INVARIANT property stated above hold?"},
                                    calc_posx(5, 200, 4, 1),
                                    calc_posy(140, 120, 4, 1), {New Font("Arial", 10 * rsh, FontStyle.Bold)}, {1}, {1}, {Color.Red}, {Color.Transparent}
                                )
                                ' The height array gives the first four choices 60 (full
                                ' sentences) and the last four 30 (single words). The texts form
                                ' four pairs that follow the questions in order.
                                SetupChoices({60, 60, 60, 60, 30, 30, 30, 30}, {270},
                                    calc_posx(10, 270, 4, 2),
                                    calc_posy(170, 120, 4, 2), 10, {
                       "If the terms of an operation are swapped, the result does not change.",
                       "If the same number is added to or subtracted from the terms of an operation, the result does not change.",
                       "If the terms of an operation are swapped, the result does not change.",
                       "If the same number is added to or subtracted from the terms of an operation, the result does not change.",
                       "Addition", "Subtraction", "Addition", "Subtraction"
                                    })
                                ' The correct choices are 1, 4, 5 and 8: swapping the terms for
                                ' the commutative property, adding the same number for the
                                ' invariant property, addition for the first, and subtraction for
                                ' the second.
                                att_risposte_c({1, 4, 5, 8}, True)
                        End Select
                    Case Is > 1
                        att_risposte_c(0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Has an empty body. prep_int gives exercise 10 zero steps and sets ult_eserc to 9, but
    ''' ritorno still calls this routine if esercx reaches 10.
    ''' </summary>
    Private Sub esercizio10()
        '************************* esercizio1.0.0   int3.4-10  *************************************************************
    End Sub
    ''' <summary>
    ''' Has an empty body, like esercizio10, and eserc(11) is 0.
    ''' </summary>
    Private Sub esercizio11()
        '************************* esercizio1.0.0   int3.4-11  *************************************************************
    End Sub
    ''' <summary>
    ''' Has an empty body, like esercizio10, and eserc(12) is 0.
    ''' </summary>
    Private Sub esercizio12()
        '************************* esercizio1.0.0   int3.4-12  *************************************************************
    End Sub
    ''' <summary>
    ''' The branch depends only on whether MainForm.ReturnButton is visible. When it is hidden,
    ''' p_schermo runs and nothing is reset.
    ''' </summary>
    Public Sub inizio()
        Select Case MainForm.ReturnButton.Visible
            Case False
                p_schermo()
            Case True
                ' n_intervento is cleared before scarica_tutto and ritorno run, so the redisplayed
                ' exercise starts with that counter at zero.
                n_intervento = 0
                scarica_tutto()
                ritorno()
        End Select
    End Sub
    ''' <summary>
    ''' Must run before ritorno: it sets every counter that ritorno and the exercise routines read.
    ''' </summary>
    Public Sub prep_int()
        ' Each value equals the number of [Variant] cases in the matching routine. For example,
        ' esercizio01 has steps 1 to 3 and esercizio04 has only step 1.
        eserc(1) = 3
        eserc(2) = 3
        eserc(3) = 3
        eserc(4) = 1
        eserc(5) = 3
        eserc(6) = 2
        eserc(7) = 1
        eserc(8) = 1
        eserc(9) = 1
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ' ult_eserc is 9 because exercise 9 is the last one with content.
        ult_eserc = 9
        esercx = 1
        ' [Variant], sotto_es and sotto_sotto_es all start at 1, so the first call lands on the
        ' setup sub-step of the first step.
        [Variant] = 1
        sotto_es = 1
        sotto_sotto_es = 1
        Counter = 0
        ' prep_intervento runs last, after all the counters above are in place.
        prep_intervento()
    End Sub
    ''' <summary>
    ''' Gives other modules access to the private ritorno dispatcher.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub
    ''' <summary>
    ''' Needs esercx and ult_eserc to have been set, for example by prep_int.
    ''' </summary>
    Private Sub ritorno()
        ' Shows how many exercises remain after the current one: 8 when esercx is 1, and 0 when it
        ' is 9. The integer difference is assigned directly to the text property.
        MainForm.conta_es.text = (ult_eserc - esercx)
        ' esercx values from 1 to 12 map to the matching routine; any other value calls nothing.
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
