''' <summary>
''' Runs a series of flowchart exercises that share the module-level state [Variant], sotto_es and
''' esercx. Each esercizioNN sub checks [Variant] and sotto_es. On the first sub-step of a question
''' it draws a chart picture with p_im, lays text labels over it with p_l1_11, and then calls
''' att_niente, att_risposte_l1 or attiva.att_spost_l1 for the answer. Exercises one to three ask
''' for clicks on the right labels. Exercises four to seven add a second, shuffled set of labels to
''' drag onto the chart, then compare positions. prep_int resets the counters, and inizio and
''' ritorno_int lead into ritorno, which picks the exercise from esercx. The label indices written
''' into every exercise depend on the order in which p_l1_11 fills l1_t.
''' </summary>
Module FlowchartLesson
    ''' <summary>
    ''' First exercise: five variants on the morning chart. Variant 1 builds the picture and the
    ''' five labels. Variants 2 to 5 only set a new prompt and a new answer list, and they index
    ''' l1_t(1) to l1_t(5), so they assume the labels from variant 1 are still in place.
    ''' </summary>
    Private Sub esercizio01()
        If [Variant] = 1 Then
            If sotto_es = 1 Then
                ' The screen is built only when memorizza returns "inizio". On later sub-steps
                ' (sotto_es > 1) only the waiting call is repeated, so nothing is drawn twice.
                If memorizza(,,,,,,,,,,, True) = "inizio" Then
                    p_cons8("Look at this FLOWCHART. It represents the sequence of actions Luca performs in the morning before going to school. After observing the flowchart, press 'Enter'.", 100, 12, 12, 2, True, "", 1)
                    Dim puls_am
                    Dim modo

                    ' Every setting is passed as an array literal. The single-entry arrays here go
                    ' with the single picture given to p_im.
                    puls_am = {0}
                    modo = {PictureBoxSizeMode.StretchImage}

                    Dim alt
                    Dim larg
                    Dim x
                    Dim y
                    Dim img

                    larg = {250}
                    alt = {450}
                    x = {1}
                    y = {110}
                    ' The chart picture is read from a control on the mag_imm3 form; the later
                    ' exercises take theirs from mag_imm_picturebox by index.
                    img = {mag_imm3.PictureBox58.Image}
                    p_im(alt, larg, x, y, img, modo, puls_am)
                    Dim txt_label
                    Dim sx
                    Dim su
                    alt = {30}
                    larg = {200}
                    ' The order of this array fixes the label indices 1 to 5 that the later
                    ' variants name as answers; for example, {3} means "has breakfast".
                    txt_label = {"start", "Luca gets up", "has breakfast", "goes to school", "end"}
                    ' In every call in this module, the third argument of calc_posx and calc_posy
                    ' equals the number of texts, so both must change together when a label is
                    ' added or removed.
                    sx = calc_posx(26, 200, 5, 1)
                    su = calc_posy(130, 95, 5, 1)
                    Dim stile_font
                    Dim allinea
                    Dim col_testo
                    Dim col_sfondo
                    ' The font size is multiplied by rsh, the same factor applied to the Top
                    ' values of moved labels further on.
                    stile_font = {New Drawing.Font("arial", 12 * rsh, FontStyle.Bold)}
                    allinea = {2}
                    puls_am = {0}
                    col_testo = {Color.Black}
                    col_sfondo = {Color.Transparent}
                    p_l1_11(alt, larg, txt_label, sx, su, stile_font, allinea, puls_am, col_testo, col_sfondo)
                    ' Raises each label above the picture placed by p_im so the text is not
                    ' covered by it.
                    For CardIndex = 1 To 5
                        l1_t(CardIndex).BringToFront()
                    Next
                    ' Variant 1 only shows the chart, so no answer list is passed here.
                    att_niente()
                End If

            ElseIf sotto_es > 1 Then
                att_niente()
            End If
        ElseIf [Variant] = 2 Then
            If sotto_es = 1 Then
                If memorizza(,,,,,,,,,,, True) = "inizio" Then
                    p_cons8("What does Luca do right after getting up? To indicate it, you must click on the flowchart at the point where this action is written.", 100, 12, 12, 1, True, "", 2)
                    ' In the chart, "has breakfast" (label 3) comes right after "Luca gets up", so
                    ' it is the only index listed.
                    att_risposte_l1({3}, False)
                End If
            ElseIf sotto_es > 1 Then
                att_risposte_l1({0}, 0)
            End If
        ElseIf [Variant] = 3 Then
            If sotto_es = 1 Then
                If memorizza(,,,,,,,,,,, True) = "inizio" Then
                    p_cons8("What does Luca do after having breakfast?", 100, 12, 12, 1, True, "", 2)
                    ' Clears any background colour the previous question left on the labels before
                    ' the next answer is asked for.
                    For CardIndex = 1 To 5
                        l1_t(CardIndex).Backcolor = Color.Transparent
                    Next

                    ' Label 4, "goes to school", follows breakfast.
                    att_risposte_l1({4}, False)
                End If
            ElseIf sotto_es > 1 Then
                att_risposte_l1(0, 0)
            End If
        ElseIf [Variant] = 4 Then
            If sotto_es = 1 Then
                If memorizza(,,,,,,,,,,, True) = "inizio" Then
                    p_cons8("Each sequence in a flowchart is called a BLOCK, and the blocks do not all have the same geometric shape. Highlight with a click the words written in the oval blocks (oval blocks are placed only at the beginning and at the end of a flowchart).", 100, 12, 12, 1, True, "", 2)

                    For CardIndex = 1 To 5
                        l1_t(CardIndex).Backcolor = Color.Transparent
                    Next

                    ' Labels 1 and 5 ("start" and "end") are the two oval blocks.
                    att_risposte_l1({1, 5}, False)
                End If
            ElseIf sotto_es > 1 Then
                att_risposte_l1(0, 0)
            End If
        ElseIf [Variant] = 5 Then
            If sotto_es = 1 Then
                If memorizza(,,,,,,,,,,, True) = "inizio" Then
                    p_cons8("Highlight with a click the words written in the rectangular blocks (rectangular blocks indicate an action).", 100, 12, 12, 1, True, "", 2)
                    For CardIndex = 1 To 5
                        l1_t(CardIndex).Backcolor = Color.Transparent
                    Next

                    ' Labels 2, 3 and 4 are the three actions between start and end.
                    att_risposte_l1({2, 3, 4}, False)
                End If
            ElseIf sotto_es > 1 Then
                att_risposte_l1(0, 0)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Second exercise: the same scheme on a chart with a diamond block and seven labels. Unlike
    ''' the first exercise, the later sub-steps repeat the same answer list, and True is passed as
    ''' the second argument of att_risposte_l1.
    ''' </summary>
    Private Sub esercizio02()
        If [Variant] = 1 Then
            If sotto_es = 1 Then

                If memorizza(,,,,,,,,,,, True) = "inizio" Then
                    p_cons8("In this flowchart there is a new diamond‑shaped block. In this type of block there is always a question that opens two paths, just like when you reach a crossroads. After observing the flowchart, press 'Enter'.", 95, 12, 12, 1, True, "", 1)
                    Dim puls_am
                    Dim modo

                    puls_am = {1}
                    modo = {1}

                    Dim alt
                    Dim larg
                    Dim x
                    Dim y
                    Dim img

                    larg = {400}
                    alt = {490}
                    x = {1}
                    y = {100}
                    img = {mag_imm_picturebox(373).image}
                    p_im(alt, larg, x, y, img, modo, puls_am)
                    ' pt(1) is brought forward before the loop raises every label over it. The
                    ' order of these two steps decides which ends up on top.
                    pt(1).BringToFront()
                    Dim txt_label
                    Dim sx
                    Dim su

                    alt = {27}
                    larg = {104}
                    ' Label 4 is the diamond question and label 7, "takes the umbrella", is the
                    ' side branch; the answer lists below refer to these positions 1 to 7.
                    txt_label = {"start", "Luca gets up", "has breakfast", "is it raining?", "goes to school", "end", "takes the umbrella"}
                    sx = calc_posx(36, 200, 7, 1)
                    su = calc_posy(119, 86, 7, 1)
                    Dim stile_font
                    Dim allinea
                    Dim col_testo
                    Dim col_sfondo
                    stile_font = {New Drawing.Font("arial", 9 * rsh, FontStyle.Bold)}
                    allinea = {2}
                    puls_am = {0}
                    col_testo = {Color.Black}
                    col_sfondo = {Color.Transparent}
                    p_l1_11(alt, larg, txt_label, sx, su, stile_font, allinea, puls_am, col_testo, col_sfondo)
                    For CardIndex = 1 To 7
                        l1_t(CardIndex).BringToFront()
                    Next
                    ' Label 7 is moved off the computed column to (205, 376) and widened to 115.
                    ' Left and width are scaled by rs, Top by rsh.
                    l1_t(7).Top = 376 * rsh
                    l1_t(7).Left = 205 * rs
                    l1_t(7).width = 115 * rs

                    att_niente()
                End If
            ElseIf sotto_es > 1 Then
                att_niente()
            End If
        ElseIf [Variant] = 2 Then
            If sotto_es = 1 Then

                If memorizza(,,,,,,,,,,, True) = "inizio" Then
                    p_cons8("Look at the diamond‑shaped block. What does Luca do if it rains? (to know this, you must follow the 'yes' arrow). To indicate it, you must click on the flowchart at the point where this action is written.", 95, 12, 12, 1, True, "", 2)
                    ' Following the "yes" arrow from label 4 leads to label 7.
                    att_risposte_l1({7}, True)
                End If
            ElseIf sotto_es > 1 Then
                att_risposte_l1({7}, True)
            End If
        ElseIf [Variant] = 3 Then
            If sotto_es = 1 Then
                If memorizza(,,,,,,,,,,, True) = "inizio" Then
                    p_cons8("What does Luca do if it does not rain?", 95, 12, 12, 1, True, "", 2)

                    For CardIndex = 1 To 7
                        l1_t(CardIndex).backcolor = Color.Transparent
                    Next

                    ' With no rain the path goes on to label 5, "goes to school".
                    att_risposte_l1({5}, True)
                End If
            ElseIf sotto_es > 1 Then
                att_risposte_l1({5}, True)
            End If
        ElseIf [Variant] = 4 Then
            If sotto_es = 1 Then
                If memorizza(,,,,,,,,,,, True) = "inizio" Then
                    p_cons8("Highlight with a click the words written in the rectangular blocks (rectangular blocks indicate an action).", 95, 12, 12, 1, True, "", 2)


                    For CardIndex = 1 To 7
                        l1_t(CardIndex).backcolor = Color.Transparent
                    Next

                    ' The actions are gets up, has breakfast, goes to school and takes the
                    ' umbrella, which are labels 2, 3, 5 and 7.
                    att_risposte_l1({2, 3, 5, 7}, True)
                End If
            ElseIf sotto_es > 1 Then
                att_risposte_l1({2, 3, 5, 7}, True)
            End If
        ElseIf [Variant] = 5 Then
            If sotto_es = 1 Then
                If memorizza(,,,,,,,,,,, True) = "inizio" Then
                    p_cons8("Diamond‑shaped blocks contain a question that must have at least two answers, meaning two possible paths. Highlight with a click the words written in these blocks.", 95, 12, 12, 1, True, "", 2)

                    For CardIndex = 1 To 7
                        l1_t(CardIndex).backcolor = Color.Transparent
                    Next

                    ' Label 4, "is it raining?", is the only diamond.
                    att_risposte_l1({4}, True)
                End If
            ElseIf sotto_es > 1 Then
                att_risposte_l1({4}, True)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Third exercise: seven variants on the pasta chart, whose eight labels are built in variant
    ''' 1. The two diamonds are labels 3 and 6, and variants 2 to 5 ask about the "yes" and "no"
    ''' branch of each one.
    ''' </summary>
    Private Sub esercizio03()
        If [Variant] = 1 Then
            If sotto_es = 1 Then

                If memorizza(,,,,,,,,,,, True) = "inizio" Then
                    p_cons8("This flowchart represents the steps Walter’s mother follows to cook pasta. After observing the flowchart, press 'Enter'.", 95, 12, 12, 2, True, "", 1)
                    Dim puls_am
                    Dim modo

                    puls_am = {0}
                    modo = {PictureBoxSizeMode.StretchImage}

                    Dim alt
                    Dim larg
                    Dim x
                    Dim y
                    Dim img

                    larg = {320}
                    alt = {490}
                    x = {1}
                    y = {100}
                    img = {mag_imm4.PictureBox74.Image}
                    p_im(alt, larg, x, y, img, modo, puls_am)

                    Dim txt_label
                    Dim sx
                    Dim su
                    alt = {25}
                    larg = {80}
                    ' The order of this array fixes the indices 1 to 8 used in every answer list
                    ' of this exercise. Exercise four builds its target labels from the same texts
                    ' in the same order.
                    txt_label = {"start", "mom weighs the pasta", "is the quantity right?", "she puts it to cook", "she stirs it from time to time", "is the pasta cooked?", "she seasons it and brings it to the table", "end"}
                    sx = calc_posx(76, 200, 8, 1)
                    su = calc_posy(110, 64, 8, 1)
                    Dim stile_font
                    Dim allinea
                    Dim col_testo
                    Dim col_sfondo
                    stile_font = {New Drawing.Font("arial", 6 * rsh, FontStyle.Bold)}
                    allinea = {2}
                    puls_am = {0}
                    col_testo = {Color.Black}
                    col_sfondo = {Color.Transparent}
                    p_l1_11(alt, larg, txt_label, sx, su, stile_font, allinea, puls_am, col_testo, col_sfondo)
                    For CardIndex = 1 To 8
                        l1_t(CardIndex).bringtofront()
                    Next

                    att_niente()
                End If
            ElseIf sotto_es > 1 Then
                att_niente()
            End If
        ElseIf [Variant] = 2 Then
            If sotto_es = 1 Then

                If memorizza(,,,,,,,,,,, True) = "inizio" Then
                    p_cons8("Look at the diamond‑shaped block. What does Walter’s mother do if the amount of pasta is correct? (to know this, you must follow the 'yes' arrow).", 95, 12, 12, 2, True, "", 2)
                    ' "Yes" on "is the quantity right?" (label 3) leads to label 4, "she puts it
                    ' to cook".
                    att_risposte_l1({4}, False)
                End If
            ElseIf sotto_es > 1 Then
                att_risposte_l1({4}, False)
            End If
        ElseIf [Variant] = 3 Then
            If sotto_es = 1 Then

                If memorizza(,,,,,,,,,,, True) = "inizio" Then
                    p_cons8("What does Walter’s mother do if the amount of pasta is not correct?", 95, 12, 12, 2, True, "", 2)
                    For CardIndex = 1 To 8
                        l1_t(CardIndex).backcolor = Color.Transparent
                    Next
                    ' "No" goes back to label 2, weighing the pasta again.
                    att_risposte_l1({2}, False)

                End If
            ElseIf sotto_es > 1 Then
                att_risposte_l1({2}, False)
            End If
        ElseIf [Variant] = 4 Then
            If sotto_es = 1 Then

                If memorizza(,,,,,,,,,,, True) = "inizio" Then
                    p_cons8("What does Walter’s mother do if the pasta is cooked?", 95, 12, 12, 2, True, "", 2)
                    For CardIndex = 1 To 8
                        l1_t(CardIndex).backcolor = Color.Transparent
                    Next
                    ' A cooked pasta leads to label 7, seasoning and serving.
                    att_risposte_l1({7}, False)

                End If
            ElseIf sotto_es > 1 Then
                att_risposte_l1({7}, False)
            End If
        ElseIf [Variant] = 5 Then
            If sotto_es = 1 Then

                If memorizza(,,,,,,,,,,, True) = "inizio" Then
                    p_cons8("What does Walter’s mother do if the pasta is not cooked?", 95, 12, 12, 2, True, "", 2)
                    For CardIndex = 1 To 8
                        l1_t(CardIndex).backcolor = Color.Transparent
                    Next
                    ' Pasta that is not cooked loops back to label 5, stirring.
                    att_risposte_l1({5}, False)
                End If
            ElseIf sotto_es > 1 Then
                att_risposte_l1({5}, False)
            End If
        ElseIf [Variant] = 6 Then
            If sotto_es = 1 Then

                If memorizza(,,,,,,,,,,, True) = "inizio" Then
                    p_cons8("Highlight with a click the words written in the rectangular blocks (rectangular blocks indicate an action).", 95, 12, 12, 2, True, "", 2)
                    For CardIndex = 1 To 8
                        l1_t(CardIndex).backcolor = Color.Transparent
                    Next
                    ' The four actions are labels 2, 4, 5 and 7.
                    att_risposte_l1({2, 4, 5, 7}, False)
                End If
            ElseIf sotto_es > 1 Then
                att_risposte_l1({2, 4, 5, 7}, False)
            End If
        ElseIf [Variant] = 7 Then
            If sotto_es = 1 Then

                If memorizza(,,,,,,,,,,, True) = "inizio" Then
                    p_cons8("Diamond‑shaped blocks contain a question that must have at least two answers, meaning two possible paths. Highlight with a click the words written in these blocks.", 95, 12, 12, 2, True, "", 2)
                    For CardIndex = 1 To 8
                        l1_t(CardIndex).backcolor = Color.Transparent
                    Next
                    ' Labels 3 and 6 are the two questions.
                    att_risposte_l1({3, 6}, False)
                End If
            ElseIf sotto_es > 1 Then
                att_risposte_l1({3, 6}, False)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Fourth exercise: one variant split into sub-steps. Step 1 builds the chart and two label
    ''' sets, steps 2 and 3 enable dragging again, step 4 checks where the cards are, and step 5
    ''' ends. A failed check sets sotto_es back to 2; a passing one calls p_inizio(5, True).
    ''' </summary>
    Private Sub esercizio04()
        If [Variant] = 1 Then
            If sotto_es = 1 Then
                If memorizza(,,,,,,,,,,, True) = "inizio" Then
                    p_cons8("This is the flowchart from the previous exercise, from which the sentences have been removed. Put the sentences back in the correct places in the right sequence and then press 'Enter'.", 95, 12, 12, 1, True, spieg_spost_im, 2)
                    Dim puls_am
                    Dim modo

                    puls_am = {0}
                    modo = {1}

                    Dim alt
                    Dim larg
                    Dim x
                    Dim y
                    Dim img

                    larg = {320}
                    alt = {490}
                    x = {1}
                    y = {100}
                    img = {mag_imm_picturebox(374).image}
                    p_im(alt, larg, x, y, img, modo, puls_am)
                    Dim txt_label
                    Dim sx
                    Dim su
                    alt = {25}
                    larg = {80}
                    txt_label = {"start", "mom weighs the pasta", "is the quantity right?", "she puts it to cook", "she stirs it from time to time", "is the pasta cooked?", "she seasons it and brings it to the table", "end"}
                    sx = calc_posx(76, 200, 8, 1)
                    su = calc_posy(110, 64, 8, 1)
                    Dim stile_font
                    Dim allinea
                    Dim col_testo
                    Dim col_sfondo
                    stile_font = {New Drawing.Font("arial", 6 * rsh, FontStyle.Bold)}
                    allinea = {2}
                    ' The first set, l1_t(1) to l1_t(8), reuses the texts and positions of
                    ' exercise three. These labels only mark the target slots and are hidden
                    ' further on.
                    puls_am = {1}
                    col_testo = {Color.Black}
                    col_sfondo = {Color.Transparent}
                    p_l1_11(alt, larg, txt_label, sx, su, stile_font, allinea, puls_am, col_testo, col_sfondo)

                    alt = {25}
                    larg = {80}
                    ' The same eight texts in shuffled order become l1_t(9) to l1_t(16), placed in
                    ' a column at x 400. These are the cards that get dragged.
                    txt_label = {"is the quantity right?", "mom weighs the pasta", "she seasons it and brings it to the table", "Start", "End", "she stirs it from time to time", "she puts it to cook", "is the pasta cooked?"}
                    sx = calc_posx(400, 200, 8, 1)
                    su = calc_posy(110, 64, 8, 1)

                    stile_font = {New Drawing.Font("arial", 6 * rsh, FontStyle.Bold)}
                    allinea = {2}
                    puls_am = {0}
                    col_testo = {Color.Black}
                    col_sfondo = {Color.Transparent}
                    p_l1_11(alt, larg, txt_label, sx, su, stile_font, allinea, puls_am, col_testo, col_sfondo)
                    ' Hiding the slot labels keeps their Top and Left values, which step 4
                    ' compares the dragged cards against.
                    For CardIndex = 1 To 8
                        l1_t(CardIndex).visible = False
                    Next
                    ' Only the eight shuffled cards are passed to att_spost_l1.
                    attiva.att_spost_l1({9, 10, 11, 12, 13, 14, 15, 16})
                End If
            ElseIf sotto_es = 2 Then
                attiva.att_spost_l1({9, 10, 11, 12, 13, 14, 15, 16})

            ElseIf sotto_es = 3 Then
                attiva.att_spost_l1({9, 10, 11, 12, 13, 14, 15, 16})
            ElseIf sotto_es = 4 Then
                ' The position check runs only when memorizza returns "ok".
                If memorizza(,,,,,,,,,,, True) = "ok" Then
                    Dim array_or, array_pt, ordine, spost, toll_top, toll_left, conta_ok
                    ' Both names refer to the same l1_t array. array_or is indexed by chart slot,
                    ' and array_pt by the card's index in l1_t.
                    array_or = l1_t
                    array_pt = l1_t
                    ' ordine(i - 1) is the place, within the shuffled set, of the card that
                    ' belongs in chart slot i. For example, slot 1 "start" pairs with shuffled
                    ' entry 4, "Start".
                    ordine = {4, 2, 1, 7, 6, 8, 3, 5}
                    ' spost is the size of one set, 8, and adding it turns a shuffled place into
                    ' an l1_t index: entry 4 becomes l1_t(12).
                    spost = UBound(ordine) + 1
                    ' A card counts as placed when it is less than 15 units from its slot
                    ' vertically and less than 50 units horizontally. These tolerances are not
                    ' multiplied by rs or rsh.
                    toll_top = 15
                    toll_left = 50
                    conta_ok = False

                    ' Example: for CardIndex 1, ordine(0) = 4, so l1_t(12) must lie within both
                    ' tolerances of l1_t(1). A matching card is snapped exactly onto its slot and
                    ' counted; any other card is left where it was dropped.
                    For CardIndex = 1 To UBound(ordine) + 1
                        If Math.Abs(array_or(CardIndex).Top - array_pt(ordine(CardIndex - 1) + spost).Top) < toll_top And Math.Abs(array_or(CardIndex).Left - array_pt(ordine(CardIndex - 1) + spost).Left) < toll_left Then
                            array_pt(ordine(CardIndex - 1) + spost).Top = array_or(CardIndex).Top
                            array_pt(ordine(CardIndex - 1) + spost).Left = array_or(CardIndex).Left
                            conta_ok += 1
                        End If
                    Next


                    ' The check passes only if all 8 slots match. Otherwise the error runs and
                    ' sotto_es returns to 2, so the next round enables dragging again. The two
                    ' tests below exclude each other, so exactly one branch runs.
                    If conta_ok <> UBound(ordine) + 1 Then
                        errore()
                        sotto_es = 2
                    End If
                    If conta_ok = UBound(ordine) + 1 Then
                        esatto()
                        p_inizio(5, True)
                    End If
                End If
            ElseIf sotto_es = 5 Then
                ' Step 5 finishes the exercise once memorizza returns "inizio".
                If memorizza(,,,,,,,,,,, True) = "inizio" Then
                    fine()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fifth exercise: the same step scheme as the fourth, with seven slots. Slot 2 is shown as
    ''' given, so six cards need placing.
    ''' </summary>
    Private Sub esercizio05()
        If [Variant] = 1 Then
            If sotto_es = 1 Then
                If memorizza(,,,,,,,,,,, True) = "inizio" Then
                    p_cons8("Luca’s dad has a keychain with 5 keys, and every time he has to open the front door he doesn’t remember which one is the right key." +
                            vbCr +
                            "Complete the flowchart by placing the missing sentences in the correct positions and then press 'Enter'.", 95, 12, 12, 0, True, spieg_spost_im, 2)

                    Dim puls_am
                    Dim modo
                    puls_am = {0}
                    modo = {1}

                    Dim alt
                    Dim larg
                    Dim x
                    Dim y
                    Dim img
                    larg = {320}
                    alt = {490}
                    x = {1}
                    y = {100}
                    img = {mag_imm_picturebox(375).image}
                    p_im(alt, larg, x, y, img, modo, puls_am)
                    Dim txt_label
                    Dim sx
                    Dim su
                    Dim stile_font
                    Dim allinea
                    Dim col_testo
                    Dim col_sfondo

                    alt = {25}
                    larg = {80}
                    ' A leading vbLf starts these texts on a second line inside their label.
                    txt_label = {vbLf + "Start", "he takes the first key", "he inserts it into the lock", vbLf + "does it open the door?", vbLf + "he enters the house", vbLf + "End", "he takes another key"}
                    sx = calc_posx(30, 200, 7, 1)
                    su = calc_posy(114, 86, 7, 1)
                    stile_font = {New Drawing.Font("arial", 6 * rsh, FontStyle.Bold)}
                    allinea = {2}
                    puls_am = {1}
                    ' The slot texts get the form's back colour instead of black. Only l1_t(2) is
                    ' switched to black below, which makes "he takes the first key" the given
                    ' block.
                    col_testo = {MainForm.BackColor}
                    col_sfondo = {Color.Transparent}
                    p_l1_11(alt, larg, txt_label, sx, su, stile_font, allinea, puls_am, col_testo, col_sfondo)
                    ' Slot 7, "he takes another key", is moved off the column to (185, 369), on
                    ' the loop branch.
                    l1_t(7).Top = 369 * rsh
                    l1_t(7).Left = 185 * rs

                    l1_t(2).bringtofront()
                    l1_t(2).forecolor = Color.Black
                    alt = {25}
                    larg = {80}
                    ' The shuffled cards become l1_t(8) to l1_t(14).
                    txt_label = {"he inserts it into the lock", "he takes another key", vbLf + "Start", vbLf + "he enters the house", vbLf + "does it open the door?", vbLf + "End", "he takes the first key"}
                    sx = calc_posx(400, 200, 7, 1)
                    su = calc_posy(114, 86, 7, 1)
                    stile_font = {New Drawing.Font("arial", 6 * rsh, FontStyle.Bold)}
                    allinea = {2}
                    puls_am = {0}
                    col_testo = {Color.Black}
                    col_sfondo = {Color.Transparent}
                    p_l1_11(alt, larg, txt_label, sx, su, stile_font, allinea, puls_am, col_testo, col_sfondo)

                    l1_t(2).Visible = True
                    ' l1_t(14) is the shuffled copy of the given slot 2, so it is hidden and stays
                    ' in the right-hand column.
                    l1_t(14).Visible = False
                    attiva.att_spost_l1({8, 9, 10, 11, 12, 13, 14})
                End If
            ElseIf sotto_es = 2 Then
                attiva.att_spost_l1({8, 9, 10, 11, 12, 13, 14})

            ElseIf sotto_es = 3 Then
                attiva.att_spost_l1({8, 9, 10, 11, 12, 13, 14})
            ElseIf sotto_es = 4 Then
                If memorizza(,,,,,,,,,,, True) = "ok" Then
                    Dim array_or, array_pt, ordine, spost, toll_top, toll_left, conta_ok
                    array_or = l1_t
                    array_pt = l1_t
                    ' Slot 2 pairs with shuffled entry 7, which is the hidden l1_t(14). Because
                    ' that card never moves, this pair is not expected to match.
                    ordine = {3, 7, 1, 5, 4, 6, 2}
                    spost = UBound(ordine) + 1
                    toll_top = 15
                    toll_left = 50
                    conta_ok = False

                    For CardIndex = 1 To UBound(ordine) + 1
                        If Math.Abs(array_or(CardIndex).Top - array_pt(ordine(CardIndex - 1) + spost).Top) < toll_top And Math.Abs(array_or(CardIndex).Left - array_pt(ordine(CardIndex - 1) + spost).Left) < toll_left Then
                            array_pt(ordine(CardIndex - 1) + spost).Top = array_or(CardIndex).Top
                            array_pt(ordine(CardIndex - 1) + spost).Left = array_or(CardIndex).Left
                            conta_ok += 1
                        End If
                    Next

                    ' The check passes with exactly 6 matches: seven slots minus the given one.
                    If conta_ok <> UBound(ordine) + 1 - 1 Then
                        errore()
                        sotto_es = 2
                    End If
                    If conta_ok = UBound(ordine) + 1 - 1 Then
                        esatto()
                        p_inizio(5, True)
                    End If
                End If
            ElseIf sotto_es = 5 Then
                If memorizza(,,,,,,,,,,, True) = "inizio" Then
                    fine()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sixth exercise: twelve slots, of which slot 12, "she collects the change", is given, leaving
    ''' eleven cards to place. It uses the same steps and check as exercise four.
    ''' </summary>
    Private Sub esercizio06()
        If [Variant] = 1 Then
            If sotto_es = 1 Then

                If memorizza(,,,,,,,,,,, True) = "inizio" Then
                    p_cons8("Elisa goes to the newsstand to buy a magazine." +
                            vbCr +
                            "Complete the flowchart by inserting the missing sentences in the correct places and then press 'Enter'.", 95, 12, 12, 0, True, spieg_spost_im, 2)
                    Dim puls_am
                    Dim modo

                    puls_am = {0}
                    modo = {1}

                    Dim alt
                    Dim larg
                    Dim x
                    Dim y
                    Dim img

                    larg = {380}
                    alt = {490}
                    x = {1}
                    y = {100}
                    img = {mag_imm_picturebox(376).image}
                    p_im(alt, larg, x, y, img, modo, puls_am)
                    Dim txt_label
                    Dim sx
                    Dim su
                    Dim stile_font
                    Dim allinea
                    Dim col_testo
                    Dim col_sfondo

                    alt = {20}
                    larg = {80}
                    ' The order of this array fixes slot indices 1 to 12. Slot 12 is the side
                    ' branch after "is there change?" and is moved to (220, 428) after the labels
                    ' are created.
                    txt_label = {"Start", "Elisa goes to the newsstand", "she enters", "she asks for the magazine", "is it available?", "she takes the magazine", "she pays", "is there change?", "she says goodbye", "she leaves", "End", "she collects the change"}
                    sx = calc_posx(70, 200, 12, 1)
                    su = calc_posy(106, 46, 12, 1)
                    stile_font = {New Drawing.Font("arial", 6 * rsh, FontStyle.Bold)}
                    allinea = {2}
                    puls_am = {1}
                    ' The slot texts use the form's back colour; further on, only l1_t(12) is made
                    ' black and shown as the given block.
                    col_testo = {MainForm.BackColor}
                    col_sfondo = {Color.Transparent}

                    p_l1_11(alt, larg, txt_label, sx, su, stile_font, allinea, puls_am, col_testo, col_sfondo)
                    l1_t(12).Top = 428 * rsh
                    l1_t(12).Left = 220 * rs
                    For CardIndex = 1 To 12
                        l1_t(CardIndex).bringtofront()
                    Next

                    l1_t(12).forecolor = Color.Black
                    alt = {20}
                    larg = {80}
                    ' The shuffled copies become l1_t(13) to l1_t(24). The last one, l1_t(24),
                    ' repeats the given slot 12 and is hidden, which is why only 13 to 23 are made
                    ' draggable.
                    txt_label = {"she enters", "she pays", "Start", "is it available?", "is there change?", "End", "she asks for the magazine", "she takes the magazine", "she says goodbye", "she leaves", "Elisa goes to the newsstand", "she collects the change"}
                    sx = calc_posx(400, 200, 12, 1)
                    su = calc_posy(104, 46, 12, 1)
                    stile_font = {New Drawing.Font("arial", 6 * rsh, FontStyle.Bold)}
                    allinea = {2}
                    puls_am = {0}
                    col_testo = {Color.Black}
                    col_sfondo = {Color.Transparent}

                    p_l1_11(alt, larg, txt_label, sx, su, stile_font, allinea, puls_am, col_testo, col_sfondo)

                    l1_t(24).Visible = False

                    attiva.att_spost_l1({13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23})
                End If
            ElseIf sotto_es = 2 Then
                attiva.att_spost_l1({13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23})

            ElseIf sotto_es = 3 Then

                attiva.att_spost_l1({13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23})
            ElseIf sotto_es = 4 Then
                If memorizza(,,,,,,,,,,, True) = "ok" Then
                    Dim array_or, array_pt, ordine, spost, toll_top, toll_left, conta_ok
                    array_or = l1_t
                    array_pt = l1_t
                    ' For example, slot 2 "Elisa goes to the newsstand" pairs with entry 11, which
                    ' is l1_t(23). ordine(11) = 12 pairs slot 12 with the hidden l1_t(24), which
                    ' cannot match.
                    ordine = {3, 11, 1, 7, 4, 8, 2, 5, 9, 10, 6, 12}
                    spost = UBound(ordine) + 1
                    toll_top = 15
                    toll_left = 50
                    conta_ok = False

                    For CardIndex = 1 To UBound(ordine) + 1
                        If Math.Abs(array_or(CardIndex).Top - array_pt(ordine(CardIndex - 1) + spost).Top) < toll_top And Math.Abs(array_or(CardIndex).Left - array_pt(ordine(CardIndex - 1) + spost).Left) < toll_left Then
                            array_pt(ordine(CardIndex - 1) + spost).Top = array_or(CardIndex).Top
                            array_pt(ordine(CardIndex - 1) + spost).Left = array_or(CardIndex).Left

                            conta_ok += 1
                        End If
                    Next
                    ' The check passes with exactly 11 matches: twelve slots minus the given one.
                    If conta_ok <> UBound(ordine) + 1 - 1 Then
                        errore()
                        sotto_es = 2
                    End If

                    If conta_ok = UBound(ordine) + 1 - 1 Then
                        esatto()
                        p_inizio(5, True)

                    End If

                End If
            ElseIf sotto_es = 5 Then
                If memorizza(,,,,,,,,,,, True) = "inizio" Then
                    fine()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Seventh exercise: thirteen slots, with slots 9, 12 and 13 given, leaving ten cards to place.
    ''' It uses the same steps and check as exercise four.
    ''' </summary>
    Private Sub esercizio07()
        If [Variant] = 1 Then
            If sotto_es = 1 Then

                If memorizza(,,,,,,,,,,, True) = "inizio" Then
                    p_cons8("Paolo often uses the tram to get around." +
                            vbCr +
                            "Complete the flowchart by inserting the missing sentences in the correct places and then press 'Enter'.", 95, 12, 12, 0, True, spieg_spost_im, 2)

                    Dim puls_am
                    Dim modo

                    puls_am = {0}
                    modo = {1}

                    Dim alt
                    Dim larg
                    Dim x
                    Dim y
                    Dim img

                    larg = {380}
                    alt = {490}
                    x = {1}
                    y = {100}
                    img = {mag_imm_picturebox(377).image}
                    p_im(alt, larg, x, y, img, modo, puls_am)

                    Dim txt_label
                    Dim sx
                    Dim su
                    Dim stile_font
                    Dim allinea
                    Dim col_testo
                    Dim col_sfondo

                    alt = {20}
                    larg = {80}
                    ' Slots 12 and 13 both read "he waits"; they are moved off the column to (215,
                    ' 338) and (215, 472).
                    txt_label = {"Start", "Paolo waits for the tram", "has it arrived?", "he gets on the tram", "he sits down", "have we arrived?", "he rings the bell", "he moves toward the exit", "is the tram stopped?", "he gets off", "End", "he waits", "he waits"}
                    sx = calc_posx(40, 200, 13, 1)
                    su = calc_posy(106, 46, 13, 1)
                    stile_font = {New Drawing.Font("arial", 6 * rsh, FontStyle.Bold)}
                    allinea = {2}
                    puls_am = {1}
                    col_testo = {MainForm.BackColor}
                    col_sfondo = {Color.Transparent}

                    p_l1_11(alt, larg, txt_label, sx, su, stile_font, allinea, puls_am, col_testo, col_sfondo)
                    l1_t(12).Top = 338 * rsh
                    l1_t(12).Left = 215 * rs
                    l1_t(13).Top = 472 * rsh
                    l1_t(13).Left = 215 * rs

                    For CardIndex = 1 To 13
                        l1_t(CardIndex).bringtofront()
                    Next

                    ' Slots 9, 12 and 13 keep black text and form the given blocks.
                    l1_t(9).forecolor = Color.Black
                    l1_t(12).forecolor = Color.Black
                    l1_t(13).forecolor = Color.Black

                    alt = {20}
                    larg = {80}
                    ' The shuffled copies become l1_t(14) to l1_t(26). Entries 11 to 13 repeat the
                    ' given slots and are hidden below, so only l1_t(14) to l1_t(23) can be
                    ' dragged.
                    txt_label = {"has it arrived?", "he rings the bell", "Start", "he sits down", "he moves toward the exit", "End", "he gets on the tram", "have we arrived?", "he gets off", "Paolo waits for the tram", "is the tram stopped?", "he waits", "he waits"}
                    sx = calc_posx(400, 200, 13, 1)
                    su = calc_posy(104, 46, 13, 1)
                    stile_font = {New Drawing.Font("arial", 6 * rsh, FontStyle.Bold)}
                    allinea = {2}
                    puls_am = {0}
                    col_testo = {Color.Black}
                    col_sfondo = {Color.Transparent}
                    p_l1_11(alt, larg, txt_label, sx, su, stile_font, allinea, puls_am, col_testo, col_sfondo)
                    l1_t(24).Visible = False
                    l1_t(25).Visible = False
                    l1_t(26).Visible = False
                    attiva.att_spost_l1({14, 15, 16, 17, 18, 19, 20, 21, 22, 23})
                End If
            ElseIf sotto_es = 2 Then
                attiva.att_spost_l1({14, 15, 16, 17, 18, 19, 20, 21, 22, 23})

            ElseIf sotto_es = 3 Then

                attiva.att_spost_l1({14, 15, 16, 17, 18, 19, 20, 21, 22, 23})
            ElseIf sotto_es = 4 Then
                If memorizza(,,,,,,,,,,, True) = "ok" Then
                    Dim array_or, array_pt, ordine, spost, toll_top, toll_left, conta_ok
                    array_or = l1_t
                    array_pt = l1_t
                    ' Slot 9 pairs with entry 11, and slots 12 and 13 with entries 12 and 13.
                    ' These are the hidden l1_t(24) to l1_t(26), so those three pairs are not
                    ' expected to match.
                    ordine = {3, 10, 1, 7, 4, 8, 2, 5, 11, 9, 6, 12, 13}
                    spost = UBound(ordine) + 1
                    toll_top = 15
                    toll_left = 50
                    conta_ok = False

                    For CardIndex = 1 To UBound(ordine) + 1
                        If Math.Abs(array_or(CardIndex).Top - array_pt(ordine(CardIndex - 1) + spost).Top) < toll_top And Math.Abs(array_or(CardIndex).Left - array_pt(ordine(CardIndex - 1) + spost).Left) < toll_left Then
                            array_pt(ordine(CardIndex - 1) + spost).Top = array_or(CardIndex).Top
                            array_pt(ordine(CardIndex - 1) + spost).Left = array_or(CardIndex).Left

                            conta_ok += 1
                        End If

                    Next
                    ' The check passes with exactly 10 matches: thirteen slots minus the three
                    ' given ones.
                    If conta_ok <> UBound(ordine) + 1 - 3 Then
                        errore()
                        sotto_es = 2
                    End If
                    If conta_ok = UBound(ordine) + 1 - 3 Then
                        esatto()
                        p_inizio(5, True)
                    End If
                End If
            ElseIf sotto_es = 5 Then
                If memorizza(,,,,,,,,,,, True) = "inizio" Then
                    fine()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Empty body. prep_int gives this exercise eserc(8) = 0, and ritorno reaches it only when
    ''' esercx is 8.
    ''' </summary>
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
    ''' When the return button is hidden, the screen is prepared by Preparation.p_schermo. When it
    ''' is visible, n_intervento is zeroed, scarica_tutto runs and the current exercise is shown
    ''' again through ritorno. The two tests cover both Boolean values.
    ''' </summary>
    Sub inizio()
        If MainForm.ReturnButton.Visible = False Then
            Preparation.p_schermo()
        ElseIf MainForm.ReturnButton.Visible = True Then
            n_intervento = 0
            scarica_tutto()
            ritorno()
        End If
    End Sub
    Sub prep_int()
        ' Each entry equals the number of [Variant] branches the matching exercise handles: 5, 5
        ' and 7 for the click exercises, 1 for the drag exercises, and 0 for the empty subs 8 to
        ' 12.
        eserc(1) = 5
        eserc(2) = 5
        eserc(3) = 7
        eserc(4) = 1
        eserc(5) = 1
        eserc(6) = 1
        eserc(7) = 1
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ' ult_eserc = 7 is the last exercise with content. ritorno displays ult_eserc - esercx,
        ' which is 6 at the start.
        ult_eserc = 7
        esercx = 1

        ' The shared step state is reset before Preparation.prep_intervento, so work starts at
        ' exercise 1, variant 1, sub-step 1 with Counter at 0.
        [Variant] = 1
        sotto_es = 1
        sotto_sotto_es = 1
        Counter = 0
        Preparation.prep_intervento()

    End Sub
    ''' <summary>
    ''' A module-level Sub that gives outside callers a way into the private ritorno.
    ''' </summary>
    Sub ritorno_int()
        ritorno()
    End Sub
    Private Sub ritorno()
        ' Shows how many exercises follow the current one; for example, at esercx 3 it reads 4.
        MainForm.conta_es.text = ult_eserc - esercx

        ' Each exercise sub reads [Variant] and sotto_es itself. An esercx value outside 1 to 12
        ' matches no case, so nothing runs.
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
