''' <summary>
''' Sets up a sequence of measurement exercises on metres, decimetres, centimetres and millimetres,
''' and chooses which one to show from shared state. prep_int sets the run count for each exercise
''' in eserc, sets ult_eserc, and starts esercx, [Variant], sotto_es, sotto_sotto_es and Counter at
''' their first values before calling Preparation.prep_intervento. ritorno then uses esercx to call
''' one esercizioNN routine, which branches on [Variant] and sotto_es. Three kinds of screen are
''' built: matching yellow cards to green cards, typing answers into a table, and picking one of
''' four written choices. inizio either draws the screen or clears the stored state and returns to
''' the current exercise, depending on whether the main form's return button is visible.
''' </summary>
Module ExerciseController5

    ' ****************************************** TUTTI GLI ESERCIZI PER QUESTO INTERVENTO

    ' ****************************************** ESERCIZIO 01 - Numero 1
    Private Sub esercizio01()
        ' Each exercise routine branches twice: first on [Variant], which is the repetition count
        ' set for it in prep_int, then on sotto_es. When sotto_es is 1, the screen is built and
        ' given its answer key. When sotto_es is above 1, only the answer call is repeated.
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1

                        ' The call passes eleven empty arguments and True in the twelfth. Only the
                        ' "inizio" result is handled here, so any other returned value leaves the
                        ' screen as it is.
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                Dim tx0 = "Indicate the value of the words written on the yellow cards by placing next to them the corresponding green card (To move the cards, read the explanations beside them)."
                                ' Every matching exercise passes spieg_ass to p_cons8. The
                                ' typed-answer exercises pass spieg_scrivi_tab_mezzo_t_6 with 3 in
                                ' the fifth argument, and the choice screens pass an empty string
                                ' with 3 in the last argument.
                                p_cons8(tx0, 110, 14, 12, 1, True, spieg_ass, 1)


                                Dim ro, co, rx, cx, py, px, cw, su, sx, cs As Object
                                ' The values in ar_val are listed in the same order as the yellow
                                ' cards in sx. Element 0 belongs to the first yellow card, element
                                ' 1 to the second, and so on.
                                Dim ar_val = {"one tenth of a meter", "one hundredth of a meter", "one thousandth of a meter"}

                                ro = 1 : co = 180 : rx = 130 : cx = 180 : py = 26 : px = 350 : cw = 120 : su = 12
                                sx = {"decimeter =", "centimeter =", "millimeter ="}
                                ' The green cards are a shuffled copy of ar_val: "one hundredth",
                                ' then "one tenth", then "one thousandth".
                                cs = {ar_val(1), ar_val(0), ar_val(2)}
                                Dim mg = {Color.Yellow}, mg2 = {Color.LawnGreen}
                                p_ass_vert_l2_12(ro, co, rx, cx, py, px, cw, su, sx, cs, mg, mg2)
                                ' Each key entry is the ar_val index used at that position of cs,
                                ' plus one. Here cs uses ar_val(1), ar_val(0) and ar_val(2), which
                                ' gives {2, 1, 3}. Reordering cs means rebuilding this key the
                                ' same way.
                                att_ass_l2({2, 1, 3})

                        End Select
                    Case Is > 1
                        ' When sotto_es is past 1, the same key is passed again without redrawing
                        ' the cards. This literal has to match the one given for sotto_es 1, or
                        ' the later passes will use a different pairing.
                        att_ass_l2({2, 1, 3})
                End Select
        End Select
    End Sub

    ' ****************************************** ESERCIZIO 02 - Numero 
    Private Sub esercizio02()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                ' Only the typed-answer screens call scarica_es before they draw.
                                ' The matching and choice screens in this module do not call it.
                                scarica_es()

                                Dim tx1 = "Answer the questions."
                                p_cons8(tx1, 110, 18, 10, 3, True, spieg_scrivi_tab_mezzo_t_6, 1)


                                Dim r1, r2, r3 As Object
                                r1 = "How many decimeters are needed to make one meter?  .."
                                r2 = "How many centimeters are needed to make one meter?  .."
                                r3 = "How many millimeters are needed to make one meter?  .."

                                Dim co, ro, rx, cx, mg As Object
                                Dim sx As Object

                                ' The third argument of calc_posx and calc_posy is 3 here, which
                                ' matches the three questions in sx. Exercises 10 and 11 pass 10
                                ' for their ten rows.
                                co = {550} : ro = {35} : rx = calc_posx(5, 68, 3, 1) : cx = calc_posy(250, 100, 3, 1) : mg = {Color.Yellow}
                                sx = {r1, r2, r3}
                                ' p_t_7 receives the question texts together with the size 14 and
                                ' a yellow colour array. The ".." in each text marks where the
                                ' answer goes.
                                p_t_7(ro, co, rx, cx, sx, 14, mg)


                                Dim a, b, c, d As Object

                                ' The expected answers are listed in question order: 10
                                ' decimetres, 100 centimetres and 1000 millimetres make one metre.
                                ' They are stored as strings.
                                a = {"10", "100", "1000"}
                                ' The numbers in b run 1 to 3 and line up one for one with the
                                ' answers in a. The arrays d and e also have one entry per
                                ' question.
                                b = {1, 2, 3}
                                c = tt
                                ' Here d holds empty strings. Exercises 10 and 11 put " xx" in
                                ' each slot instead.
                                d = {"", "", ""}
                                Dim e = {2, 2, 2}
                                Dim f = True
                                att_scrivi_tab_mezzo_t_6(a, b, c, d, e, f)

                        End Select
                    Case Is > 1
                        ' Later sub-steps pass zeros in every argument instead of the answer
                        ' arrays.
                        att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
                End Select
        End Select
    End Sub

    ' ****************************************** ESERCIZIO 03 - Numero 1
    Private Sub esercizio03()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                Dim tx0 = "Match each word written on the yellow cards with its mathematical symbol."
                                p_cons8(tx0, 110, 14, 12, 1, True, spieg_ass, 1)


                                Dim ro, co, rx, cx, py, px, cw, su, sx, cs As Object
                                Dim ar_val = {"dm", "cm", "mm"}

                                ' These layout numbers differ from exercise 01. Only the card
                                ' texts in sx and cs, and the key, decide the pairing.
                                ro = 20 : co = 180 : rx = 220 : cx = 110 : py = 40 : px = 400 : cw = 120 : su = 20
                                sx = {"decimeter =", "centimeter =", "millimeter ="}
                                ' The cards come out as "cm", "dm", "mm". By the index rule the
                                ' key is {2, 1, 3}: decimeter goes to dm, centimeter to cm and
                                ' millimeter to mm.
                                cs = {ar_val(1), ar_val(0), ar_val(2)}
                                Dim mg = {Color.Yellow}, mg2 = {Color.LawnGreen}
                                p_ass_vert_l2_12(ro, co, rx, cx, py, px, cw, su, sx, cs, mg, mg2)
                                ' This key must stay equal to the one passed when sotto_es is
                                ' above 1.
                                att_ass_l2({2, 1, 3})

                        End Select
                    Case Is > 1
                        att_ass_l2({2, 1, 3})
                End Select
        End Select
    End Sub

    ' ****************************************** ESERCIZIO 04 - Numero13
    Private Sub esercizio04()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                Dim tx0 = "Match each symbol with its value."
                                p_cons8(tx0, 110, 14, 12, 1, True, spieg_ass, 1)


                                Dim ro, co, rx, cx, py, px, cw, su, sx, cs As Object
                                Dim ar_val = {"one tenth of a meter", "one hundredth of a meter", "one thousandth of a meter"}

                                ' The layout values are different again here; co stays 180 as in
                                ' every matching exercise.
                                ro = 20 : co = 180 : rx = 90 : cx = 200 : py = 32 : px = 300 : cw = 120 : su = 14
                                sx = {"dm=", "cm=", "mm="}
                                ' The symbols "dm=", "cm=" and "mm=" are matched to the same
                                ' wordings as in exercise 01, and the shuffle is the same, so the
                                ' key is also {2, 1, 3}.
                                cs = {ar_val(1), ar_val(0), ar_val(2)}
                                Dim mg = {Color.Yellow}, mg2 = {Color.LawnGreen}
                                p_ass_vert_l2_12(ro, co, rx, cx, py, px, cw, su, sx, cs, mg, mg2)
                                att_ass_l2({2, 1, 3})

                        End Select
                    Case Is > 1
                        att_ass_l2({2, 1, 3})
                End Select
        End Select
    End Sub

    ' ****************************************** ESERCIZIO 05 - Numero Completare 14 
    Private Sub esercizio05()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                Dim tx0 = "How long are the things written on the yellow cards? Match each of them with the green card that fits best."
                                p_cons8(tx0, 110, 14, 12, 1, True, spieg_ass, 1)


                                Dim ro, co, rx, cx, py, px, cw, su, sx, cs As Object
                                ' The values are ordered by the yellow cards: table 1 m,
                                ' fingernail 1 cm, chalk 1 dm, gnat 1 mm.
                                Dim ar_val = {"1 m", "1 cm", "1 dm", "1 mm"}

                                ro = 20 : co = 180 : rx = 170 : cx = 90 : py = 32 : px = 300 : cw = 120 : su = 14
                                sx = {"table =", "fingernail =", "chalk =", "gnat ="}
                                ' This is a four-card shuffle: cs holds "1 mm", "1 cm", "1 m", "1
                                ' dm". Because ar_val(3) comes first, the first key entry is 4,
                                ' which is the fourth yellow card, gnat.
                                cs = {ar_val(3), ar_val(1), ar_val(0), ar_val(2)}
                                Dim mg = {Color.Yellow}, mg2 = {Color.LawnGreen}
                                p_ass_vert_l2_12(ro, co, rx, cx, py, px, cw, su, sx, cs, mg, mg2)
                                ' The key {4, 2, 1, 3} comes from the indices 3, 1, 0, 2 used in
                                ' cs, each plus one. The same literal appears again for later
                                ' sub-steps.
                                att_ass_l2({4, 2, 1, 3})

                        End Select
                    Case Is > 1
                        att_ass_l2({4, 2, 1, 3})
                End Select
        End Select
    End Sub

    ' ****************************************** ESERCIZIO 06 - Numero 15
    Private Sub esercizio06()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                Dim tx0 = "Put these measurements in increasing order."
                                p_cons8(tx0, 110, 14, 12, 1, True, spieg_ass, 1)


                                Dim ro, co, rx, cx, py, px, cw, su, sx, cs As Object
                                ' The values are already in increasing order, because 1 dm is 10
                                ' cm and 2 dm is 20 cm. This makes the ar_val index the card's
                                ' rank, and sx shows the ranks 1 to 5.
                                Dim ar_val = {"3 cm", "6 cm", "1 dm", "13 cm", "2 dm"}

                                ' Exercises 06 to 09 use identical layout numbers and differ only
                                ' in their card texts.
                                ro = 50 : co = 180 : rx = 120 : cx = 120 : py = 40 : px = 300 : cw = 80 : su = 20
                                sx = {"1", "2", "3", "4", "5"}
                                ' cs shows "13 cm", "6 cm", "3 cm", "2 dm", "1 dm". The first key
                                ' entry, 4, says that 13 cm belongs in rank slot 4.
                                cs = {ar_val(3), ar_val(1), ar_val(0), ar_val(4), ar_val(2)}
                                Dim mg = {Color.Yellow}, mg2 = {Color.LawnGreen}
                                p_ass_vert_l2_12(ro, co, rx, cx, py, px, cw, su, sx, cs, mg, mg2)
                                ' The key {4, 2, 1, 5, 3} is ar_val indices 3, 1, 0, 4, 2 plus
                                ' one. Exercises 07 and 08 reuse this exact shuffle and key.
                                att_ass_l2({4, 2, 1, 5, 3})

                        End Select
                    Case Is > 1
                        att_ass_l2({4, 2, 1, 5, 3})
                End Select
        End Select
    End Sub

    ' ****************************************** ESERCIZIO 07 - Numero 16
    Private Sub esercizio07()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                Dim tx0 = "Put these measurements in order of magnitude, starting from the smallest."
                                p_cons8(tx0, 110, 14, 12, 1, True, spieg_ass, 1)


                                Dim ro, co, rx, cx, py, px, cw, su, sx, cs As Object
                                ' The values are in increasing order because 1 m is 10 dm, which
                                ' falls between 3 dm and 11 dm, and 2 m is 20 dm.
                                Dim ar_val = {"2 dm", "3 dm", "1 m", "11 dm", "2 m"}

                                ro = 50 : co = 180 : rx = 120 : cx = 120 : py = 40 : px = 300 : cw = 80 : su = 20
                                sx = {"1", "2", "3", "4", "5"}
                                ' With the same shuffle as exercise 06, the green cards read "11
                                ' dm", "3 dm", "2 dm", "2 m", "1 m".
                                cs = {ar_val(3), ar_val(1), ar_val(0), ar_val(4), ar_val(2)}
                                Dim mg = {Color.Yellow}, mg2 = {Color.LawnGreen}
                                p_ass_vert_l2_12(ro, co, rx, cx, py, px, cw, su, sx, cs, mg, mg2)
                                att_ass_l2({4, 2, 1, 5, 3})

                        End Select
                    Case Is > 1
                        att_ass_l2({4, 2, 1, 5, 3})
                End Select
        End Select
    End Sub

    ' ****************************************** ESERCIZIO 08 - Numero 17
    Private Sub esercizio08()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                Dim tx0 = "Put these measurements in increasing order."
                                p_cons8(tx0, 110, 14, 12, 1, True, spieg_ass, 1)


                                Dim ro, co, rx, cx, py, px, cw, su, sx, cs As Object
                                ' The values are in increasing order because 1 cm is 10 mm and 2
                                ' cm is 20 mm.
                                Dim ar_val = {"5 mm", "9 mm", "1 cm", "13 mm", "2 cm"}

                                ro = 50 : co = 180 : rx = 120 : cx = 120 : py = 40 : px = 300 : cw = 80 : su = 20
                                sx = {"1", "2", "3", "4", "5"}
                                cs = {ar_val(3), ar_val(1), ar_val(0), ar_val(4), ar_val(2)}
                                Dim mg = {Color.Yellow}, mg2 = {Color.LawnGreen}
                                p_ass_vert_l2_12(ro, co, rx, cx, py, px, cw, su, sx, cs, mg, mg2)
                                att_ass_l2({4, 2, 1, 5, 3})

                        End Select
                    Case Is > 1
                        att_ass_l2({4, 2, 1, 5, 3})
                End Select
        End Select
    End Sub

    ' ****************************************** ESERCIZIO 09 - Numero 18
    Private Sub esercizio09()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                Dim tx0 = "Put these measurements in increasing order."
                                p_cons8(tx0, 110, 14, 12, 1, True, spieg_ass, 1)


                                Dim ro, co, rx, cx, py, px, cw, su, sx, cs As Object
                                ' There are four cards this time, one for each unit, from smallest
                                ' to largest.
                                Dim ar_val = {"1 mm", "1 cm", "1 dm", "1 m"}

                                ro = 50 : co = 180 : rx = 120 : cx = 120 : py = 40 : px = 300 : cw = 80 : su = 20
                                sx = {"1", "2", "3", "4"}
                                ' cs holds "1 m", "1 cm", "1 mm", "1 dm". For example, "1 m" is
                                ' ar_val(3), so its key entry is 4 and it goes last in order.
                                cs = {ar_val(3), ar_val(1), ar_val(0), ar_val(2)}
                                Dim mg = {Color.Yellow}, mg2 = {Color.LawnGreen}
                                p_ass_vert_l2_12(ro, co, rx, cx, py, px, cw, su, sx, cs, mg, mg2)
                                att_ass_l2({4, 2, 1, 3})

                        End Select
                    Case Is > 1
                        att_ass_l2({4, 2, 1, 3})
                End Select
        End Select
    End Sub

    ' ****************************************** ESERCIZIO 10 - Numero 19
    Private Sub esercizio10()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                ' As in exercise 02, scarica_es runs before this typed-answer
                                ' screen is drawn.
                                scarica_es()

                                Dim tx1 = "Complete these equivalences."
                                p_cons8(tx1, 110, 18, 10, 3, True, spieg_scrivi_tab_mezzo_t_6, 1)


                                Dim r1, r2, r3, r4, r5, r6, r7, r8, r9, r10 As Object
                                ' The first three rows convert metres to decimetres, the next
                                ' three to centimetres and the last four to millimetres.
                                r1 = "3 m = .. dm" : r2 = "12 m = .. dm" : r3 = "123 m = .. dm"
                                r4 = "6 m = .. cm" : r5 = "12 m = .. cm" : r6 = "10 m = .. cm"
                                r7 = "6 m = .. mm" : r8 = "16 m = .. mm" : r9 = "30 m = .. mm" : r10 = "123 m = .. mm"

                                Dim co, ro, rx, cx, mg As Object
                                Dim sx As Object

                                ' The value 10 passed as the third argument matches the ten rows
                                ' in sx.
                                co = {250} : ro = {35} : rx = calc_posx(10, 50, 10, 1) : cx = calc_posy(130, 40, 10, 1) : mg = {Color.Yellow}
                                sx = {r1, r2, r3, r4, r5, r6, r7, r8, r9, r10}
                                p_t_7(ro, co, rx, cx, sx, 14, mg)


                                Dim a, b, c, d As Object

                                ' Each answer is the metre value times the factor for its row: 3 ×
                                ' 10 = 30, 6 × 100 = 600 and 123 × 1000 = 123000. Position i
                                ' answers question ri.
                                a = {"30", "120", "1230", "600", "1200", "1000", "6000", "16000", "30000", "123000"}
                                b = {1, 2, 3, 4, 5, 6, 7, 8, 9, 10}
                                c = tt
                                ' Every slot of d holds " xx", and e holds 2 for each of the ten
                                ' rows.
                                d = {" xx", " xx", " xx", " xx", " xx", " xx", " xx", " xx", " xx", " xx"}
                                Dim e = {2, 2, 2, 2, 2, 2, 2, 2, 2, 2}
                                Dim f = True
                                att_scrivi_tab_mezzo_t_6(a, b, c, d, e, f)

                        End Select
                    Case Is > 1
                        att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
                End Select
            ' Variants 2 to 4 are four-choice questions, each asking for the factor of one
            ' conversion. They are only reached because eserc(10) is 4.
            Case 2
                Select Case sotto_es
                    Case 1

                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                Dim tx0 = "I REFLECT:" & " what operation is used to perform an equivalence between METERS and DECIMETERS?"
                                ' The choice screens pass an empty string and a 3 as the last two
                                ' arguments, where the other screens pass an explanation and 1.
                                p_cons8(tx0, 110, 14, 10, 3, True, "", 3)


                                Dim co1, ro1, rx1, cx1 As Object
                                Dim sxb As Object

                                co1 = {250} : ro1 = {60} : rx1 = calc_posx(300, 180, 4, 1) : cx1 = calc_posy(230, 60, 4, 1)
                                ' The same four choices appear on every question screen. Their
                                ' order sets the meaning of the index passed to att_risposte_c.
                                sxb = {"You multiply by 10.", "You multiply by 100.", "You multiply by 1000.", "You multiply by 2."}
                                SetupChoices(ro1, co1, rx1, cx1, 12, sxb)
                                ' The expected choice is 1, "You multiply by 10.", for metres to
                                ' decimetres. The index counts from 1 through sxb.
                                att_risposte_c({1}, True)

                        End Select
                    Case Is > 1
                        ' Later sub-steps pass 0 twice instead of the expected choice and True.
                        att_risposte_c(0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                ' ******* per prima cosa nascondo i 4 cartellini verdi *****
                                For CardIndex = 1 To 4
                                    ' Variants 3 and 4 hide CardTiles 1 to 4 before drawing, but
                                    ' variant 2 does not. Indexing starts at 1, which matches the
                                    ' For loop bounds.
                                    CardTiles(CardIndex).visible = False
                                Next

                                Dim tx0 = "I REFLECT:" & " what operation is used to perform an equivalence between METERS and CENTIMETERS?"
                                p_cons8(tx0, 110, 14, 10, 3, True, "", 3)

                                Dim co1, ro1, rx1, cx1 As Object
                                Dim sxb As Object

                                co1 = {250} : ro1 = {60} : rx1 = calc_posx(300, 180, 4, 1) : cx1 = calc_posy(230, 60, 4, 1)
                                sxb = {"You multiply by 10.", "You multiply by 100.", "You multiply by 1000.", "You multiply by 2."}
                                SetupChoices(ro1, co1, rx1, cx1, 12, sxb)
                                ' Metres to centimetres uses factor 100, so the expected choice is
                                ' 2.
                                att_risposte_c({2}, True)

                        End Select
                    Case Is > 1
                        att_risposte_c(0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1

                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                ' ******* per prima cosa nascondo i 4 cartellini verdi *****
                                For CardIndex = 1 To 4
                                    CardTiles(CardIndex).visible = False
                                Next

                                Dim tx0 = "I REFLECT:" & " what operation is used to perform an equivalence between METERS and MILLIMETERS?"
                                p_cons8(tx0, 110, 14, 10, 3, True, "", 3)

                                Dim co1, ro1, rx1, cx1 As Object
                                Dim sxb As Object

                                co1 = {250} : ro1 = {60} : rx1 = calc_posx(300, 180, 4, 1) : cx1 = calc_posy(230, 60, 4, 1)
                                sxb = {"You multiply by 10.", "You multiply by 100.", "You multiply by 1000.", "You multiply by 2."}
                                SetupChoices(ro1, co1, rx1, cx1, 12, sxb)
                                ' Metres to millimetres uses factor 1000, so the expected choice
                                ' is 3.
                                att_risposte_c({3}, True)

                        End Select
                    Case Is > 1
                        att_risposte_c(0, 0)
                End Select
        End Select
    End Sub

    ' ****************************************** ESERCIZIO 11 - Numero 21
    Private Sub esercizio11()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"
                                scarica_es()

                                Dim tx1 = "Complete these equivalences."
                                p_cons8(tx1, 110, 18, 10, 3, True, spieg_scrivi_tab_mezzo_t_6, 1)


                                Dim r1, r2, r3, r4, r5, r6, r7, r8, r9, r10 As Object
                                ' The rows mix decimetres to centimetres (×10), centimetres to
                                ' millimetres (×10) and decimetres to millimetres (×100).
                                r1 = "3 dm = .. cm" : r2 = "13 dm = .. cm" : r3 = "4 cm = .. mm"
                                r4 = "6 cm = .. mm" : r5 = "12 dm = .. mm" : r6 = "10 dm = .. mm"
                                r7 = "6 dm = .. mm" : r8 = "17 cm = .. mm" : r9 = "34 dm = .. mm" : r10 = "12 dm = .. mm"

                                Dim co, ro, rx, cx, mg As Object
                                Dim sx As Object

                                co = {250} : ro = {35} : rx = calc_posx(10, 50, 10, 1) : cx = calc_posy(130, 40, 10, 1) : mg = {Color.Yellow}
                                sx = {r1, r2, r3, r4, r5, r6, r7, r8, r9, r10}
                                p_t_7(ro, co, rx, cx, sx, 14, mg)


                                Dim a, b, c, d As Object

                                ' For example, 13 dm × 10 = 130 cm, 17 cm × 10 = 170 mm and 34 dm
                                ' × 100 = 3400 mm. The list has to stay in the same order as r1 to
                                ' r10.
                                a = {"30", "130", "40", "60", "1200", "1000", "600", "170", "3400", "1200"}
                                b = {1, 2, 3, 4, 5, 6, 7, 8, 9, 10}
                                c = tt
                                d = {" xx", " xx", " xx", " xx", " xx", " xx", " xx", " xx", " xx", " xx"}
                                Dim e = {2, 2, 2, 2, 2, 2, 2, 2, 2, 2}
                                Dim f = True
                                att_scrivi_tab_mezzo_t_6(a, b, c, d, e, f)

                        End Select
                    Case Is > 1
                        att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1

                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                Dim tx0 = "I REFLECT:" & " what operation is used to perform an equivalence between DECIMETERS and CENTIMETERS?"
                                p_cons8(tx0, 110, 14, 10, 3, True, "", 3)


                                Dim co1, ro1, rx1, cx1 As Object
                                Dim sxb As Object

                                co1 = {250} : ro1 = {60} : rx1 = calc_posx(300, 180, 4, 1) : cx1 = calc_posy(230, 60, 4, 1)
                                sxb = {"You multiply by 10.", "You multiply by 100.", "You multiply by 1000.", "You multiply by 2."}
                                SetupChoices(ro1, co1, rx1, cx1, 12, sxb)
                                ' Decimetres to centimetres is ×10, so the expected choice is 1.
                                att_risposte_c({1}, True)

                        End Select
                    Case Is > 1
                        att_risposte_c(0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                ' ******* per prima cosa nascondo i 4 cartellini verdi *****
                                For CardIndex = 1 To 4
                                    CardTiles(CardIndex).visible = False
                                Next

                                Dim tx0 = "I REFLECT:" & " what operation is used to perform an equivalence between CENTIMETERS and MILLIMETERS?"
                                p_cons8(tx0, 110, 14, 10, 3, True, "", 3)

                                Dim co1, ro1, rx1, cx1 As Object
                                Dim sxb As Object

                                co1 = {250} : ro1 = {60} : rx1 = calc_posx(300, 180, 4, 1) : cx1 = calc_posy(230, 60, 4, 1)
                                sxb = {"You multiply by 10.", "You multiply by 100.", "You multiply by 1000.", "You multiply by 2."}
                                SetupChoices(ro1, co1, rx1, cx1, 12, sxb)
                                ' Centimetres to millimetres is also ×10, so the expected choice
                                ' is again 1.
                                att_risposte_c({1}, True)

                        End Select
                    Case Is > 1
                        att_risposte_c(0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1

                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                ' ******* per prima cosa nascondo i 4 cartellini verdi *****
                                For CardIndex = 1 To 4
                                    CardTiles(CardIndex).visible = False
                                Next

                                Dim tx0 = "I REFLECT: what operation is used to perform an equivalence between DECIMETERS and MILLIMETERS?"
                                p_cons8(tx0, 110, 14, 10, 3, True, "", 3)

                                Dim co1, ro1, rx1, cx1 As Object
                                Dim sxb As Object

                                co1 = {250} : ro1 = {60} : rx1 = calc_posx(300, 180, 4, 1) : cx1 = calc_posy(230, 60, 4, 1)
                                sxb = {"You multiply by 10.", "You multiply by 100.", "You multiply by 1000.", "You multiply by 2."}
                                SetupChoices(ro1, co1, rx1, cx1, 12, sxb)
                                ' Decimetres to millimetres is ×100, so the expected choice is 2.
                                att_risposte_c({2}, True)

                        End Select
                    Case Is > 1
                        att_risposte_c(0, 0)
                End Select
        End Select
    End Sub

    ' ****************************************** ESERCIZIO 12
    Private Sub esercizio12()
    End Sub


    '*********************************************************************
    '*********************************************************************TUTTE LE SUB SOPRA ***** TUTTE LE SUB SOPRA ***** TUTTE LE SUB SOPRA 
    '*********************************************************************

    Public Sub inizio()

        ' The visibility of the main form's ReturnButton decides the branch. When the button is
        ' hidden, only p_schermo runs. When it is visible, the stored state is cleared and the
        ' current exercise is run again.
        Select Case MainForm.ReturnButton.Visible
            Case False
                '*************** I 3 comandi iniziali per intervento, reset e ritorno ****************
                p_schermo()
            Case True
                ' *************** accumulatore interventi - oppure reset valori se ho costanti assolute
                n_intervento = 0
                ' ################# accumulatore interventi
                ExerciseSession.scarica_tutto()
                ' ritorno runs after n_intervento is zeroed and ExerciseSession.scarica_tutto is
                ' called, so the exercise is rebuilt only after that reset.
                ritorno()
        End Select
    End Sub

    ''' <summary>
    ''' Sets the run count for each exercise and the starting position, then calls
    ''' Preparation.prep_intervento once everything is assigned.
    ''' </summary>
    Public Sub prep_int()
        ' *********************************
        '***** STABILISCI QUI LE RIPETIZIONI PER CIASCUN ESERCIZIO
        '**********************************
        eserc(1) = 1
        eserc(2) = 1
        eserc(3) = 1
        eserc(4) = 1
        eserc(5) = 1
        eserc(6) = 1
        eserc(7) = 1
        eserc(8) = 1
        eserc(9) = 1
        ' Exercises 10 and 11 get 4 because each has four [Variant] branches. The others get 1 and
        ' have only a Case 1 branch.
        eserc(10) = 4
        eserc(11) = 4
        ' Exercise 12 gets 0, and ult_eserc stops at 11, while ritorno still has a branch that
        ' calls esercizio12.
        eserc(12) = 0
        ult_eserc = 11
        ' Starting positions: exercise 1, first variant, first sub-step, with Counter at zero.
        esercx = 1
        [Variant] = 1
        sotto_es = 1
        sotto_sotto_es = 1
        Counter = 0
        ' This runs last, after every value above has been assigned.
        Preparation.prep_intervento()      '################################ si attiva UNA SOLA VOLTA ALL' INIZIO
    End Sub

    ''' <summary>
    ''' Public entry that reruns the current exercise through ritorno without touching any counters.
    ''' </summary>
    Public Sub ritorno_int()
        '############################### si attiva quando l'intervento ad es. zoomma e poi ritorna e ricomincia
        ritorno()
    End Sub

    Private Sub ritorno()
        ' The counter shows how many exercises remain after the current one. With ult_eserc 11 and
        ' esercx 1 it shows 10, and on exercise 11 it shows 0.
        MainForm.conta_es.text = ult_eserc - esercx
        ' esercx picks exactly one exercise routine. A value outside 1 to 12 matches no case and
        ' nothing is drawn. Adding an exercise means adding a routine, a case here, an eserc entry
        ' and a new ult_eserc.
        Select Case esercx
            Case 1
                esercizio01()           ' ******* attenzione al nome dell'es.
            Case 2
                esercizio02()           ' ******* attenzione al nome dell'es.
            Case 3
                esercizio03()           ' ******* attenzione al nome dell'es.
            Case 4
                esercizio04()           ' ******* attenzione al nome dell'es.
            Case 5
                esercizio05()           ' ******* attenzione al nome dell'es.
            Case 6
                esercizio06()           ' ******* attenzione al nome dell'es.
            Case 7
                esercizio07()           ' ******* attenzione al nome dell'es.
            Case 8
                esercizio08()           ' ******* attenzione al nome dell'es.
            Case 9
                esercizio09()           ' ******* attenzione al nome dell'es.
            Case 10
                esercizio10()           ' ******* attenzione al nome dell'es.
            Case 11
                esercizio11()           ' ******* attenzione al nome dell'es.
            Case 12
                ' esercizio12 has an empty body, so reaching this case draws nothing.
                esercizio12()           ' ******* attenzione al nome dell'es.
        End Select
    End Sub
End Module
