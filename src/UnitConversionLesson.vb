''' <summary>
''' Runs a lesson of exercises on converting lengths between millimeters, centimeters, decimeters,
''' meters and larger units. prep_int resets the shared counters: esercx, [Variant], sotto_es and
''' the eserc table. ritorno then dispatches on esercx to one of the esercizioNN routines, and each
''' routine branches on [Variant] and sotto_es. On the first sub-step an exercise builds its prompt,
''' cards and answer key, but only after memorizza, called with a twelfth argument of True, returns
''' "inizio". On later sub-steps the exercise calls the same att_ routine with zero arguments. Three
''' kinds of exercise recur: typed answers in a table, a single choice among buttons, and matching
''' two columns of cards.
''' </summary>
Module UnitConversionLesson
    ''' <summary>
    ''' Has four variants. Variant 1 asks for ten typed conversions into meters, and variants 2 to 4
    ''' ask which operation turns dm, cm and mm into meters. prep_int sets eserc(1) to 4, which
    ''' matches these four branches.
    ''' </summary>
    Private Sub esercizio01()
        If [Variant] = 1 Then
            If sotto_es = 1 Then
                ' Every setup path in this module is gated the same way: the prompt, cards and key
                ' are built only when this call returns "inizio". Any other return leaves this
                ' sub-step without a new setup.
                Dim r = memorizza(, , , , , , , , , , , True)
                If r = "inizio" Then
                    scarica_es()
                    ' scarica_es is called before any new text or cards are placed here; the
                    ' choice variants 2 to 4 do not call it.
                    Dim testo = "Complete these equivalences."
                    Dim scritto = spieg_scrivi_tab_mezzo_t_6
                    p_cons8(testo, 110, 18, 10, 3, True, scritto, 1)
                    ' There are ten prompts, one per card. A prompt's position in this array is
                    ' the row number that righe refers to below, so reordering the prompts means
                    ' reordering the answers as well.
                    Dim parole = {"20 dm = .. m", "40 dm = .. m", "400 dm = .. m", "350 dm = .. m", "200 cm = .. m", "400 cm = .. m", "7500 cm = .. m",
                                  "2000 mm = .. m", "25000 mm = .. m", "325000 mm = .. m"}
                    Dim dim_x = {250}
                    Dim dim_y = {35}
                    ' calc_posx and calc_posy get 10 as their third argument, the same as the
                    ' number of prompts. dim_x, dim_y and col hold a single entry each, which
                    ' serves all ten cards.
                    Dim pos_x = calc_posx(10, 50, 10, 1)
                    Dim pos_y = calc_posy(130, 40, 10, 1)

                    Dim col = {Color.Yellow}
                    p_t_7(dim_y, dim_x, pos_x, pos_y, parole, 14, col)

                    'PREPARA TAB SCRITTURA
                    parole = {"2", "4", "40", "35", "2", "4", "75", "2", "25", "325"}
                    ' The answers above follow the prompts row by row, e.g. 7500 cm / 100 = 75 m
                    ' and 325000 mm / 1000 = 325 m. parole, righe, segni and larg all have ten
                    ' entries, one per prompt row.
                    Dim righe = {1, 2, 3, 4, 5, 6, 7, 8, 9, 10}
                    ' Every segni entry here is one space followed by one x. In esercizio06 to 08
                    ' the entries grow longer on the rows whose prompt carries a hinted result.
                    Dim segni = {" x", " x", " x", " x", " x", " x", " x", " x", " x", " x"}
                    Dim larg = {2, 2, 2, 2, 2, 2, 2, 2, 2, 2}
                    ' The arrays are passed side by side: parole(i) is the expected answer for
                    ' prompt row righe(i). For example, row 3 "400 dm = .. m" expects "40".
                    att_scrivi_tab_mezzo_t_6(parole, righe, tt, segni, larg, True)
                End If
            ElseIf sotto_es > 1 Then
                ' Later sub-steps pass only zeros, so no prompt, answer or row data is rebuilt on
                ' them.
                att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
            End If
        ElseIf [Variant] = 2 Then
            If sotto_es = 1 Then
                Dim r = memorizza(, , , , , , , , , , , True)
                If r = "inizio" Then
                    ' This is a single-choice question. chiave holds the 1-based position of the
                    ' right option in parole, here 1 for "You divide by 10", because 1 m = 10 dm;
                    ' for example, 40 dm / 10 = 4 m.
                    Dim domanda = "I REFLECT: what operation is used to perform an equivalence between DECIMETERS and METERS?"
                    Dim commento = ""
                    p_cons8(domanda, 110, 14, 10, 3, True, commento, 3)
                    Dim dim_x = {250}
                    Dim dim_y = {60}
                    Dim pos_x = calc_posx(300, 180, 4, 1)
                    Dim pos_y = calc_posy(230, 60, 4, 1)
                    Dim r1 = "You divide by 10"
                    Dim r2 = "You divide by 100"
                    Dim r3 = "You divide by 1000"
                    ' The multiply option uses the same factor as the correct division, so the
                    ' choice turns on the direction of the operation rather than the factor.
                    Dim r4 = "You multiply by 10"
                    Dim parole = {r1, r2, r3, r4}
                    Dim chiave = {1}
                    Dim gr_scr = 12

                    SetupChoices(dim_y, dim_x, pos_x, pos_y, gr_scr, parole)
                    att_risposte_c(chiave, True)
                End If
            ElseIf sotto_es > 1 Then
                ' Later sub-steps only call att_risposte_c; SetupChoices is not repeated.
                att_risposte_c(0, 0)
            End If
        ElseIf [Variant] = 3 Then

            If sotto_es = 1 Then
                Dim r = memorizza(, , , , , , , , , , , True)
                If r = "inizio" Then
                    ' Hides CardTiles 1 through 4 before the choices are built. Do...Loop Until
                    ' tests after the body, so indices 1, 2, 3 and 4 are each visited once and
                    ' CardIndex is left at 5. Variant 2 does not hide the tiles.
                    CardIndex = 1
                    Do
                        CardTiles(CardIndex).visible = False
                        CardIndex = CardIndex + 1
                    Loop Until CardIndex > 4
                    Dim domanda = "I REFLECT: what operation is used to perform an equivalence between CENTIMETERS and METERS?"
                    Dim commento = ""
                    p_cons8(domanda, 110, 14, 10, 3, True, commento, 3)
                    Dim dim_x = {250}
                    Dim dim_y = {60}
                    Dim pos_x = calc_posx(300, 180, 4, 1)
                    Dim pos_y = calc_posy(230, 60, 4, 1)
                    Dim r1 = "You divide by 10"
                    Dim r2 = "You divide by 100"
                    Dim r3 = "You divide by 1000"
                    Dim r4 = "You multiply by 100"
                    Dim parole = {r1, r2, r3, r4}
                    ' Key 2 selects "You divide by 100", because 1 m = 100 cm; for example, 7500
                    ' cm / 100 = 75 m.
                    Dim chiave = {2}
                    Dim gr_scr = 12
                    SetupChoices(dim_y, dim_x, pos_x, pos_y, gr_scr, parole)
                    att_risposte_c(chiave, True)
                End If
            ElseIf sotto_es > 1 Then
                att_risposte_c(0, 0)
            End If

        ElseIf [Variant] = 4 Then
            If sotto_es = 1 Then
                Dim r = memorizza(, , , , , , , , , , , True)
                If r = "inizio" Then
                    ' Hides CardTiles 1 to 4 in the same way as variant 3, leaving CardIndex at 5.
                    CardIndex = 1
                    Do
                        CardTiles(CardIndex).visible = False
                        CardIndex = CardIndex + 1
                    Loop Until CardIndex > 4
                    Dim domanda = "I REFLECT: what operation is used to perform an equivalence between MILLIMETERS and METERS?"
                    Dim commento = ""
                    p_cons8(domanda, 110, 14, 10, 3, True, commento, 3)
                    Dim dim_x = {250}
                    Dim dim_y = {60}
                    Dim pos_x = calc_posx(300, 180, 4, 1)
                    Dim pos_y = calc_posy(230, 60, 4, 1)
                    Dim r1 = "You divide by 10"
                    Dim r2 = "You divide by 100"
                    Dim r3 = "You divide by 1000"
                    Dim r4 = "You multiply by 1000"
                    Dim parole = {r1, r2, r3, r4}
                    ' Key 3 selects "You divide by 1000", because 1 m = 1000 mm; for example,
                    ' 25000 mm / 1000 = 25 m.
                    Dim chiave = {3}
                    Dim gr_scr = 12
                    SetupChoices(dim_y, dim_x, pos_x, pos_y, gr_scr, parole)
                    att_risposte_c(chiave, True)
                End If
            ElseIf sotto_es > 1 Then
                att_risposte_c(0, True)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Has the same four-variant shape as esercizio01, but the targets are dm and cm instead of
    ''' meters. Variant 1 takes ten typed answers, and variants 2 to 4 ask for the operation for cm
    ''' to dm, mm to dm and mm to cm.
    ''' </summary>
    Private Sub esercizio02()
        If [Variant] = 1 Then
            If sotto_es = 1 Then
                Dim r = memorizza(, , , , , , , , , , , True)
                If r = "inizio" Then
                    'PREPARA TESTO
                    scarica_es()
                    Dim testo = "Complete these equivalences."
                    Dim scritto = spieg_scrivi_tab_mezzo_t_6
                    p_cons8(testo, 110, 18, 10, 3, True, scritto, 1)
                    Dim parole = {"20 cm = .. dm", "40 cm = .. dm", "400 cm = .. dm", "300 mm = .. dm", "200 mm = .. dm", "600 mm = .. dm", "1300 mm = .. dm",
                                  "350 mm = .. cm", "500 mm = .. cm", "320 mm = .. cm"}
                    Dim dim_x = {250}
                    Dim dim_y = {35}
                    Dim pos_x = calc_posx(10, 50, 10, 1)
                    Dim pos_y = calc_posy(130, 40, 10, 1)
                    Dim col = {Color.Yellow}
                    p_t_7(dim_y, dim_x, pos_x, pos_y, parole, 14, col)

                    'PREPARA TAB SCRITTURA
                    parole = {"2", "4", "40", "3", "2", "6", "13",
                              "35", "50", "32"}
                    ' The answers by row are as follows. Converting cm to dm divides by 10 (400 cm
                    ' gives 40), mm to dm divides by 100 (1300 mm gives 13), and mm to cm divides
                    ' by 10 (350 mm gives 35).
                    Dim righe = {1, 2, 3, 4, 5, 6, 7, 8, 9, 10}
                    Dim segni = {" xx", " xx", " xx", " xx", " xx", " xx", " xx", " xx", " xx", " xx"}
                    Dim larg = {2, 2, 2, 2, 2, 2, 2, 2, 2, 2}
                    att_scrivi_tab_mezzo_t_6(parole, righe, tt, segni, larg, True)
                End If

            ElseIf sotto_es > 1 Then
                att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
            End If
        ElseIf [Variant] = 2 Then
            If sotto_es = 1 Then
                Dim r = memorizza(, , , , , , , , , , , True)
                If r = "inizio" Then
                    Dim domanda = "I REFLECT: what operation is used to perform an equivalence between CENTIMETERS and DECIMETERS?"
                    Dim commento = ""
                    p_cons8(domanda, 110, 14, 10, 3, True, commento, 3)
                    Dim dim_x = {250}
                    Dim dim_y = {60}
                    Dim pos_x = calc_posx(300, 180, 4, 1)
                    Dim pos_y = calc_posy(230, 60, 4, 1)
                    Dim r1 = "You divide by 10"
                    Dim r2 = "You divide by 100"
                    Dim r3 = "You divide by 1000"
                    Dim r4 = "You multiply by 10"
                    Dim parole = {r1, r2, r3, r4}
                    ' Key 1 means divide by 10, because 1 dm = 10 cm; for example, 40 cm / 10 = 4
                    ' dm.
                    Dim chiave = {1}
                    Dim gr_scr = 12
                    SetupChoices(dim_y, dim_x, pos_x, pos_y, gr_scr, parole)
                    att_risposte_c(chiave, True)
                End If
            ElseIf sotto_es > 1 Then
                att_risposte_c(0, 0)
            End If

        ElseIf [Variant] = 3 Then
            If sotto_es = 1 Then
                Dim r = memorizza(, , , , , , , , , , , True)
                If r = "inizio" Then
                    ' Hides CardTiles 1 to 4 in the same way as esercizio01 variants 3 and 4;
                    ' CardIndex ends at 5.
                    CardIndex = 1
                    Do
                        CardTiles(CardIndex).visible = False
                        CardIndex = CardIndex + 1
                    Loop Until CardIndex > 4
                    Dim domanda = "I REFLECT: what operation is used to perform an equivalence between MILLIMETERS and DECIMETERS?"
                    Dim commento = ""
                    p_cons8(domanda, 110, 14, 10, 3, True, commento, 3)
                    Dim dim_x = {250}
                    Dim dim_y = {60}
                    Dim pos_x = calc_posx(300, 180, 4, 1)
                    Dim pos_y = calc_posy(230, 60, 4, 1)
                    Dim r1 = "You divide by 10"
                    Dim r2 = "You divide by 100"
                    Dim r3 = "You divide by 1000"
                    Dim r4 = "You multiply by 100"
                    Dim parole = {r1, r2, r3, r4}
                    ' Key 2 means divide by 100, because 1 dm = 100 mm; for example, 1300 mm / 100
                    ' = 13 dm.
                    Dim chiave = {2}
                    Dim gr_scr = 12
                    SetupChoices(dim_y, dim_x, pos_x, pos_y, gr_scr, parole)
                    att_risposte_c(chiave, True)
                End If
            ElseIf sotto_es > 1 Then
                att_risposte_c(0, 0)
            End If
        ElseIf [Variant] = 4 Then
            If sotto_es = 1 Then
                Dim r = memorizza(, , , , , , , , , , , True)
                If r = "inizio" Then
                    CardIndex = 1
                    Do
                        CardTiles(CardIndex).visible = False
                        CardIndex = CardIndex + 1
                    Loop Until CardIndex > 4
                    Dim domanda = "I REFLECT: what operation is used to perform an equivalence between MILLIMETERS and CENTIMETERS?"
                    Dim commento = ""
                    p_cons8(domanda, 110, 14, 10, 3, True, commento, 3)
                    Dim dim_x = {250}
                    Dim dim_y = {60}
                    Dim pos_x = calc_posx(300, 180, 4, 1)
                    Dim pos_y = calc_posy(230, 60, 4, 1)
                    Dim r1 = "You divide by 10"
                    Dim r2 = "You divide by 100"
                    Dim r3 = "You divide by 1000"
                    Dim r4 = "You multiply by 1000"
                    Dim parole = {r1, r2, r3, r4}
                    ' Key 1 means divide by 10, because 1 cm = 10 mm; for example, 350 mm / 10 =
                    ' 35 cm. In this variant the factor of the multiply option, 1000, differs from
                    ' the correct divisor.
                    Dim chiave = {1}
                    Dim gr_scr = 12
                    SetupChoices(dim_y, dim_x, pos_x, pos_y, gr_scr, parole)
                    att_risposte_c(chiave, True)
                End If
            ElseIf sotto_es > 1 Then
                att_risposte_c(0, True)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Has two variants about the direction of a conversion. Variant 1 has the learner click every
    ''' prompt that needs a division, and variant 2 asks for the general rule for when to multiply.
    ''' </summary>
    Private Sub esercizio03()
        If [Variant] = 1 Then
            If sotto_es = 1 Then
                Dim r = memorizza(, , , , , , , , , , , True)
                If r = "inizio" Then
                    scarica_es()
                    Dim testo = "To solve an equivalence you must multiply by 10, 100, 1000 etc., or divide by 10, 100, 1000 etc. Indicate with a click the equivalences in which you must divide."
                    Dim scritto = spieg_scrivi_tab_mezzo_t_6
                    p_cons8(testo, 110, 14, 10, 3, True, scritto, 1)
                    ' The first five prompts go from a smaller unit to a larger one (cm or mm to
                    ' dm) and need a division. The last five go from larger to smaller (dm to cm,
                    ' cm to mm, dm to mm) and need a multiplication; for example, 12 dm = 1200 mm.
                    Dim parole = {"20 cm = .. dm", "40 cm = .. dm", "400 cm = .. dm", "300 mm = .. dm", "200 mm = .. dm",
                                  "3 dm = .. cm", "13 dm = .. cm", "4 cm = .. mm", "6 cm = .. mm", "12 dm = .. mm"}
                    Dim dim_x = {250}
                    Dim dim_y = {35}
                    Dim pos_x = calc_posx(10, 50, 10, 1)
                    Dim pos_y = calc_posy(130, 40, 10, 1)
                    Dim gr_scr = 12
                    ' Unlike the typed exercises, these ten prompts go through SetupChoices, the
                    ' same call the single-choice questions use.
                    SetupChoices(dim_y, dim_x, pos_x, pos_y, gr_scr, parole)
                    ' Lists five correct positions, one for each division prompt, whereas the
                    ' single-choice variants list only one.
                    Dim risp = {1, 2, 3, 4, 5}
                    att_risposte_c(risp, True)

                End If
            ElseIf sotto_es > 1 Then
                att_risposte_c(0, 0)
            End If
        ElseIf [Variant] = 2 Then
            If sotto_es = 1 Then
                Dim r = memorizza(, , , , , , , , , , , True)
                If r = "inizio" Then
                    Dim domanda = "I REFLECT: to solve an equivalence you must multiply or divide by 10, 100, 1000 etc. When must you multiply? Choose the correct answer among the two buttons on the right."
                    Dim commento = ""
                    p_cons8(domanda, 110, 14, 10, 3, True, commento, 3)
                    Dim parole = {"When in the first term of the equivalence there is a unit of measurement larger than the one in the second term.",
                                  "When in the first term of the equivalence there is a unit of measurement smaller than the one in the second term."}
                    Dim dim_x = {250}
                    Dim dim_y = {120}
                    ' There are only two buttons, so the count passed to calc_posx and calc_posy
                    ' drops to 2. dim_y is 120 here, against 60 in the four-option questions.
                    Dim pos_x = calc_posx(300, 180, 2, 1)
                    Dim pos_y = calc_posy(230, 120, 2, 1)
                    ' Key 1 picks the first sentence: going from a larger unit to a smaller one
                    ' means multiplying; for example, 3 dm = 30 cm.
                    Dim chiave = {1}
                    Dim gr_scr = 12
                    SetupChoices(dim_y, dim_x, pos_x, pos_y, gr_scr, parole)
                    att_risposte_c(chiave, True)
                End If

            ElseIf sotto_es > 1 Then
                att_risposte_c(0, 0)
            End If
        End If

    End Sub
    ''' <summary>
    ''' A matching exercise: six yellow decimal measurements are paired with six green written
    ''' readings, shown in a shuffled order.
    ''' </summary>
    Private Sub esercizio04()
        If [Variant] = 1 Then
            If sotto_es = 1 Then
                Dim r = memorizza(, , , , , , , , , , , True)
                If r = "inizio" Then
                    Dim testo = "How are the measurements written on the yellow cards read? Match each yellow card with the corresponding green card."
                    Dim scritto = spieg_ass_im
                    p_cons8(testo, 90, 14, 10, 9, True, scritto, 3)
                    Dim pos_x_a = 10
                    Dim pos_y_a = 130
                    Dim larg_a = 100
                    Dim alt_a = 200
                    Dim spazio_y = 25
                    Dim pos_x_b = 330
                    Dim larg_b = 70
                    Dim gr_scr = 12
                    Dim parole_a = {"0.1 m =", "0.01 m =", "0.001 m =", "0.2 m =", "0.02 m =", "0.002 m ="}
                    Dim parole_b = {"one tenth of a meter", "one hundredth of a meter", "one thousandth of a meter", "two tenths of a meter",
                                    "two hundredths of a meter", "two thousandths of a meter"}
                    ' parole_b1 reorders parole_b by the indices 1, 0, 2, 4, 3, 5. As a result,
                    ' green card 1 reads "one hundredth of a meter" and green card 2 reads "one
                    ' tenth of a meter".
                    Dim parole_b1 = {parole_b(1), parole_b(0), parole_b(2), parole_b(4), parole_b(3), parole_b(5)}
                    Dim col_a = {Color.Yellow}
                    Dim col_b = {Color.GreenYellow}
                    p_ass_vert_l2_12(pos_x_a, pos_y_a, larg_a, alt_a, spazio_y, pos_x_b, larg_b, gr_scr, parole_a, parole_b1, col_a, col_b)
                    ' The key has one entry per green card, in display order, giving the yellow
                    ' card that card matches; each entry equals the parole_b index used above plus
                    ' one. For example, green 2 "one tenth" points at yellow 1 "0.1 m". Because
                    ' this shuffle only swaps pairs, reading the key by yellow card gives the same
                    ' pairs. Changing the shuffle means rebuilding the key.
                    att_ass_l2({2, 1, 3, 5, 4, 6})

                End If
            ElseIf sotto_es > 1 Then
                ' Later sub-steps call att_ass_l2 with 0 and no key.
                att_ass_l2(0)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Uses the same matching layout as esercizio04, with wider cards and a larger text size, and
    ''' pairs decimal meters with whole dm, cm and mm.
    ''' </summary>
    Private Sub esercizio05()
        If [Variant] = 1 Then
            If sotto_es = 1 Then
                Dim r = memorizza(, , , , , , , , , , , True)
                If r = "inizio" Then
                    Dim testo = "Match each yellow card with the green card that indicates the same measurement."
                    Dim scritto = spieg_ass_im
                    p_cons8(testo, 90, 14, 10, 9, True, scritto, 3)
                    Dim pos_x_a = 60
                    Dim pos_y_a = 130
                    Dim larg_a = 120
                    Dim alt_a = 120
                    Dim spazio_y = 30
                    Dim pos_x_b = 330
                    Dim larg_b = 70
                    Dim gr_scr = 14
                    Dim parole_a = {"0.1 m =", "0.01 m =", "0.001 m =", "0.2 m =", "0.02 m =", "0.002 m ="}
                    Dim parole_b = {"1 dm", "1 cm", "1 mm", "2 dm", "2 cm", "2 mm"}
                    ' The shuffle by indices 3, 0, 2, 4, 1, 5 shows the green cards "2 dm", "1
                    ' dm", "1 mm", "2 cm", "1 cm", "2 mm". Unlike the shuffle in esercizio04, this
                    ' order is not its own inverse.
                    Dim parole_b1 = {parole_b(3), parole_b(0), parole_b(2), parole_b(4), parole_b(1), parole_b(5)}
                    Dim col_a = {Color.Yellow}
                    Dim col_b = {Color.GreenYellow}
                    p_ass_vert_l2_12(pos_x_a, pos_y_a, larg_a, alt_a, spazio_y, pos_x_b, larg_b, gr_scr, parole_a, parole_b1, col_a, col_b)
                    ' Read the key per green card. Green 1 "2 dm" goes with yellow 4 "0.2 m",
                    ' green 2 "1 dm" with yellow 1 "0.1 m", and green 5 "1 cm" with yellow 2 "0.01
                    ' m". Each entry again equals the parole_b index at that position plus one.
                    att_ass_l2({4, 1, 3, 5, 2, 6})
                End If
            ElseIf sotto_es > 1 Then
                att_ass_l2(0)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Typed conversions from dm to m; every answer is the prompt value divided by 10.
    ''' </summary>
    Private Sub esercizio06()
        If [Variant] = 1 Then
            If sotto_es = 1 Then
                Dim r = memorizza(, , , , , , , , , , , True)
                If r = "inizio" Then
                    scarica_es()
                    Dim testo = "Carry out these equivalences between decimeters and meters. Remember that you only need to divide by 10. (In 2 equivalences the result is suggested.)"
                    Dim scritto = spieg_scrivi_tab_mezzo_t_6
                    p_cons8(testo, 110, 14, 10, 3, True, scritto, 1)
                    ' Row 1 is already solved ("2 dm = 0,2 m"), and rows 5 and 6 show their result
                    ' in parentheses. The prompts write decimals with a comma.
                    Dim parole = {"2 dm = 0,2 m", "4 dm = .. m", "6 dm = .. m", "9 dm = .. m", "10 dm = .. m (1)", "12 dm = .. m (1,2)", "17 dm = .. m",
                                  "28 dm = .. m", "67 dm = .. m", "80 dm = .. m"}
                    Dim dim_x = {250}
                    Dim dim_y = {35}
                    Dim pos_x = calc_posx(10, 50, 10, 1)
                    Dim pos_y = calc_posy(130, 40, 10, 1)
                    Dim col = {Color.Yellow}
                    p_t_7(dim_y, dim_x, pos_x, pos_y, parole, 14, col)

                    'PREPARA TAB SCRITTURA
                    parole = {"0.4", "0.6", "0.9", "1", "1.2", "1.7",
                              "2.8", "6.7", "8"}
                    ' The rows start at 2 because row 1 is the solved example. The nine answers
                    ' map 4 dm to 0.4, 10 dm to 1 and 80 dm to 8, and parole, righe, segni and
                    ' larg each hold nine entries.
                    Dim righe = {2, 3, 4, 5, 6, 7, 8, 9, 10}
                    ' The two long entries sit at rows 5 and 6, the prompts that carry a hint in
                    ' parentheses; every other row uses a single x.
                    Dim segni = {" x", " x", " x", " xxxxx", " xxxxxxx", " x", " x", " x", " x"}
                    Dim larg = {2, 2, 2, 2, 2, 2, 2, 2, 2}
                    att_scrivi_tab_mezzo_t_6(parole, righe, tt, segni, larg, True)
                End If
            ElseIf sotto_es > 1 Then
                att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses the same layout as esercizio06 for cm to m; every answer is the prompt value divided by
    ''' 100.
    ''' </summary>
    Private Sub esercizio07()
        If [Variant] = 1 Then
            If sotto_es = 1 Then
                Dim r = memorizza(, , , , , , , , , , , True)
                If r = "inizio" Then
                    scarica_es()
                    Dim testo = "Carry out these equivalences between centimeters and meters. Remember that you only need to divide by 100. (In 2 equivalences the result is suggested.)"
                    Dim scritto = spieg_scrivi_tab_mezzo_t_6
                    p_cons8(testo, 110, 14, 10, 3, True, scritto, 1)
                    Dim parole = {"2 cm = 0,02 m", "4 cm = .. m", "6 cm = .. m", "9 cm = .. m", "10 cm = .. m (0,1)", "12 cm = .. m (0,12)", "17 cm = .. m",
                                  "28 cm = .. m", "67 cm = .. m", "80 cm = .. m"}
                    Dim dim_x = {250}
                    Dim dim_y = {35}
                    Dim pos_x = calc_posx(10, 50, 10, 1)
                    Dim pos_y = calc_posy(130, 40, 10, 1)
                    Dim col = {Color.Yellow}
                    p_t_7(dim_y, dim_x, pos_x, pos_y, parole, 14, col)

                    'PREPARA TAB SCRITTURA
                    parole = {"0.04", "0.06", "0.09", "0.1", "0.12", "0.17",
                              "0.28", "0.67", "0.8"}
                    ' Row 1 is again the solved example, so the nine answers cover rows 2 to 10;
                    ' for example, 67 cm / 100 = 0.67 and 80 cm / 100 = 0.8.
                    Dim righe = {2, 3, 4, 5, 6, 7, 8, 9, 10}
                    ' Rows 5 and 6 again get the longer entries, each one x longer than in
                    ' esercizio06, and their hinted prompts (0,1) and (0,12) are also longer.
                    Dim segni = {" x", " x", " x", " xxxxxxx", " xxxxxxxx", " x", " x", " x", " x"}
                    Dim larg = {2, 2, 2, 2, 2, 2, 2, 2, 2}
                    att_scrivi_tab_mezzo_t_6(parole, righe, tt, segni, larg, True)
                End If
            ElseIf sotto_es > 1 Then
                att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Uses the same layout for mm to m; every answer is the prompt value divided by 1000.
    ''' </summary>
    Private Sub esercizio08()
        If [Variant] = 1 Then
            If sotto_es = 1 Then
                Dim r = memorizza(, , , , , , , , , , , True)
                If r = "inizio" Then
                    scarica_es()
                    Dim testo = "Carry out these equivalences between millimeters and meters. Remember that you only need to divide by 1000. (In 2 equivalences the result is suggested.)"
                    Dim scritto = spieg_scrivi_tab_mezzo_t_6
                    p_cons8(testo, 110, 14, 10, 3, True, scritto, 1)
                    Dim parole = {"2 mm = 0,002 m", "4 mm = .. m", "6 mm = .. m", "9 mm = .. m", "10 mm = .. m (0,01)", "12 mm = .. m (0,012)", "17 mm = .. m",
                                  "28 mm = .. m", "67 mm = .. m", "80 mm = .. m"}
                    Dim dim_x = {250}
                    Dim dim_y = {35}
                    Dim pos_x = calc_posx(10, 50, 10, 1)
                    Dim pos_y = calc_posy(130, 40, 10, 1)
                    Dim col = {Color.Yellow}
                    p_t_7(dim_y, dim_x, pos_x, pos_y, parole, 14, col)

                    'PREPARA TAB SCRITTURA
                    parole = {"0.004", "0.006", "0.009", "0.01", "0.012", "0.017",
                              "0.028", "0.067", "0.08"}
                    ' The nine answers again cover rows 2 to 10; for example, 12 mm / 1000 = 0.012
                    ' and 80 mm / 1000 = 0.08.
                    Dim righe = {2, 3, 4, 5, 6, 7, 8, 9, 10}
                    ' The entries for rows 5 and 6 grow by one more x than in esercizio07,
                    ' matching their longer hinted prompts.
                    Dim segni = {" x", " x", " x", " xxxxxxxx", " xxxxxxxxx", " x", " x", " x", " x"}
                    Dim larg = {2, 2, 2, 2, 2, 2, 2, 2, 2}
                    att_scrivi_tab_mezzo_t_6(parole, righe, tt, segni, larg, True)
                End If
            ElseIf sotto_es > 1 Then
                att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Orders seven length units by size with the matching layout. The yellow cards hold the ranks
    ''' 1 to 7, and the green cards hold the units in a shuffled order.
    ''' </summary>
    Private Sub esercizio09()
        If [Variant] = 1 Then
            If sotto_es = 1 Then
                Dim r = memorizza(, , , , , , , , , , , True)
                If r = "inizio" Then
                    Dim testo = "Put these measurements in order of magnitude, starting from the smallest."
                    Dim scritto = spieg_ass_im
                    p_cons8(testo, 90, 14, 10, 9, True, scritto, 3)
                    Dim pos_x_a = 60
                    Dim pos_y_a = 130
                    Dim larg_a = 120
                    Dim alt_a = 120
                    Dim spazio_y = 30
                    Dim pos_x_b = 330
                    Dim larg_b = 70
                    Dim gr_scr = 14
                    Dim parole_a = {"1", "2", "3", "4", "5", "6", "7"}
                    ' parole_b lists the units from smallest to largest, so a unit's index plus
                    ' one is its rank: mm is 1, m is 4 and km is 7.
                    Dim parole_b = {"mm", "cm", "dm", "m", "dam", "hm", "km"}
                    Dim parole_b1 = {parole_b(3), parole_b(0), parole_b(6), parole_b(2), parole_b(4), parole_b(1), parole_b(5)}
                    Dim col_a = {Color.Yellow}
                    Dim col_b = {Color.GreenYellow}
                    p_ass_vert_l2_12(pos_x_a, pos_y_a, larg_a, alt_a, spazio_y, pos_x_b, larg_b, gr_scr, parole_a, parole_b1, col_a, col_b)
                    ' For each green card, the key gives the rank of that unit: green 1 "m" is
                    ' rank 4, green 3 "km" is rank 7 and green 6 "cm" is rank 2. Each entry is the
                    ' parole_b index used at that position plus one.
                    att_ass_l2({4, 1, 7, 3, 5, 2, 6})
                End If
            ElseIf sotto_es > 1 Then
                att_ass_l2(0)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Empty. prep_int gives exercises 10 to 12 zero variants and sets ult_eserc to 9.
    ''' </summary>
    Private Sub esercizio10()
    End Sub
    Private Sub esercizio11()
    End Sub
    Private Sub esercizio12()
    End Sub
    ''' <summary>
    ''' Starts or resumes the lesson depending on whether MainForm.ReturnButton is visible. When it
    ''' is hidden, only p_schermo runs. When it is shown, n_intervento is reset to 0, scarica_tutto
    ''' runs, and ritorno calls the exercise routine at the current esercx.
    ''' </summary>
    Public Sub inizio()
        Dim b As Boolean = MainForm.ReturnButton.Visible
        ' A Boolean holds only two values, so exactly one of the two branches runs.
        If b = False Then
            p_schermo()
        ElseIf b = True Then
            n_intervento = 0
            scarica_tutto()
            ritorno()
        End If
    End Sub
    ''' <summary>
    ''' Resets the lesson to its first exercise, variant and sub-step, then hands control to
    ''' prep_intervento.
    ''' </summary>
    Public Sub prep_int()
        ' eserc(n) matches the number of [Variant] branches in esercizio n: 4 for the first two, 2
        ' for the third, 1 for the fourth to the ninth, and 0 for the empty tenth to twelfth.
        eserc(1) = 4
        eserc(2) = 4
        eserc(3) = 2
        eserc(4) = 1
        eserc(5) = 1
        eserc(6) = 1
        eserc(7) = 1
        eserc(8) = 1
        eserc(9) = 1
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ' 9 is the last exercise that has content, and ritorno shows ult_eserc - esercx as the
        ' number left.
        ult_eserc = 9
        ' These assignments come before the call to prep_intervento, so it runs with esercx,
        ' [Variant] and both sub-step counters at 1 and Counter at 0.
        esercx = 1
        [Variant] = 1
        sotto_es = 1
        sotto_sotto_es = 1

        Counter = 0

        prep_intervento()

    End Sub
    ''' <summary>
    ''' Gives other code a public way to reach the private ritorno and run the routine for the
    ''' current exercise.
    ''' </summary>
    Public Sub ritorno_int()

        ritorno()

    End Sub
    ''' <summary>
    ''' Updates the exercise counter label, then calls the routine for esercx. A value outside 1 to
    ''' 12 matches no Case, so only the label changes.
    ''' </summary>
    Private Sub ritorno()

        ' Shows how many exercises remain after this one: with ult_eserc at 9, esercx 1 shows 8
        ' and esercx 9 shows 0. The integer result is assigned to text through Visual Basic's
        ' implicit conversion.
        MainForm.conta_es.text = ult_eserc - esercx
        Select Case esercx
            Case Is = 1
                esercizio01()
            Case Is = 2
                esercizio02()
            Case Is = 3
                esercizio03()
            Case Is = 4
                esercizio04()
            Case Is = 5
                esercizio05()
            Case Is = 6
                esercizio06()
            Case Is = 7
                esercizio07()
            Case Is = 8
                esercizio08()
            Case Is = 9
                esercizio09()
            ' Cases 10 to 12 reach empty routines, so only the label changes for them.
            Case Is = 10
                esercizio10()
            Case Is = 11
                esercizio11()
            Case Is = 12
                esercizio12()
        End Select
    End Sub
End Module
