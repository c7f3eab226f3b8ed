' Runs a sequence of mass-unit exercises: six drag-and-match card exercises and one fill-in table
' of equivalences, with routines 8 to 12 left empty. prep_int resets the shared progress state
' (eserc flags, ult_eserc, esercx, [Variant], sotto_es, sotto_sotto_es, Counter) and then calls
' prep_intervento. ritorno reads esercx to pick which exercise routine runs and updates the
' remaining-count label on MainForm. Each exercise routine builds its screen only when [Variant]
' and sotto_es are 1 and memorizza returns "inizio"; on later sub-steps it only calls its checking
' routine with zeros. inizio either draws the start screen or, when the return button is visible,
' clears everything and resumes the current exercise through ritorno.
Imports MathExercises.attiva
Imports MathExercises.attiva_scrivi

Module ExerciseFlow3
    ''' <summary>
    ''' Matches nine mass-unit names (sx, yellow cards) with their values in grams (dx, green
    ''' cards). Only [Variant] 1 builds anything; any other [Variant] falls through every Select
    ''' Case and does nothing.
    ''' </summary>
    Private Sub esercizio01()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        ' memorizza is called with only its twelfth argument set; the screen is
                        ' built only when it returns "inizio", and any other return does nothing
                        ' here.
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                Dim consegna = "Indicate the value of the words written on the yellow cards by placing next to them the corresponding green card. (You must drag the green cards into the central column, placing them in the correct position.)"

                                ' Exercises 1 to 6 pass these same numeric arguments and
                                ' spieg_ass_im; exercise 7 passes different ones for its table.
                                p_cons8(consegna, 90, 12, 10, 9, True, spieg_ass_im, 1)

                                Dim pos1 = 5, pos2 = 130, pos4 = 130, pos5 = 180, item_h = 24, pos_vert = 330
                                Dim larg_vert = 50, pos_oriz = 10

                                ' sx and sx1 are aligned by index: sx(i) is the unit whose value
                                ' is sx1(i). For example, sx(6) "kilogram =" pairs with sx1(6)
                                ' "one thousand grams". The answer key below depends on this
                                ' alignment.
                                Dim sx = New String() {
                                    "milligram =",
                                    "centigram =",
                                    "decigram =",
                                    "gram =",
                                    "decagram =",
                                    "hectogram =",
                                    "kilogram =",
                                    "quintal =",
                                    "tonne ="
                                }

                                ' Declared with no type and no initializer, so dx is Object and
                                ' later holds an Object array.
                                Dim dx
                                ' One-element colour arrays, yellow and green-yellow, matching the
                                ' two card colours named in the prompt.
                                Dim c_v = {Color.Yellow}
                                Dim c_d = {Color.GreenYellow}

                                Dim sx1 = New String() {
                                    "one thousandth of a gram",
                                    "one hundredth of a gram",
                                    "one tenth of a gram",
                                    "one gram",
                                    "ten grams",
                                    "one hundred grams",
                                    "one thousand grams",
                                    "one hundred kilograms",
                                    "one thousand kilograms"
                                }
                                ' dx shows the green cards in a fixed shuffled order: position k
                                ' holds sx1(p(k)) with p = {3, 0, 2, 4, 1, 5, 8, 7, 6}. Reordering
                                ' dx requires rewriting the key passed to att_ass_l2.
                                dx = New Object() {
                                    sx1(3),
                                    sx1(0),
                                    sx1(2),
                                    sx1(4),
                                    sx1(1),
                                    sx1(5),
                                    sx1(8),
                                    sx1(7),
                                    sx1(6)
                                }

                                ' Receives the layout numbers above together with both card arrays
                                ' and both colour arrays. Across the card exercises, these layout
                                ' numbers and the texts are what change.
                                p_ass_vert_l2_12(pos1, pos2, pos4, pos5, item_h, pos_vert, larg_vert, pos_oriz, sx, dx, c_v, c_d)

                                ' Each key entry is p(k) + 1, the 1-based row in sx of the green
                                ' card at dx position k. For example, dx(0) is sx1(3) "one gram",
                                ' which belongs beside sx(3) "gram =", row 4, so the key starts
                                ' with 4; dx(6) is sx1(8), row 9.
                                att_ass_l2({4, 1, 3, 5, 2, 6, 9, 8, 7})

                        End Select
                    ' On any later sub-step nothing is rebuilt; the checking routine is called
                    ' with 0 in place of a key.
                    Case Is > 1
                        att_ass_l2(0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Same flow as esercizio01, this time pairing unit names with their symbols.
    ''' </summary>
    Private Sub esercizio02()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                Dim consegna = "Match each word written on the yellow cards with its mathematical symbol."

                                p_cons8(consegna, 90, 12, 10, 9, True, spieg_ass_im, 1)

                                Dim pos1 = 50, pos2 = 120, pos4 = 180, pos5 = 100, item_h = 30
                                Dim pos_vert = 300, larg_vert = 50, pos_oriz = 14

                                Dim sx = New String() {
                                    "milligram =",
                                    "centigram =",
                                    "decigram =",
                                    "gram =",
                                    "decagram =",
                                    "hectogram =",
                                    "kilogram =",
                                    "quintal =",
                                    "tonne ="}

                                Dim dx
                                Dim c_v = {Color.Yellow}
                                Dim c_d = {Color.GreenYellow}

                                ' The symbols follow the same order as the names in sx, so the
                                ' same dx permutation and key apply unchanged: dx(0) is "g", which
                                ' belongs to row 4, "gram =".
                                Dim sx1 = New String() {
                                    "mg",
                                    "cg",
                                    "dg",
                                    "g",
                                    "dag",
                                    "hg",
                                    "kg",
                                    "q",
                                    "t"
                                }
                                dx = New Object() {
                                    sx1(3),
                                    sx1(0),
                                    sx1(2),
                                    sx1(4),
                                    sx1(1),
                                    sx1(5),
                                    sx1(8),
                                    sx1(7),
                                    sx1(6)
                                }

                                ' Only the layout numbers differ from esercizio01; for example,
                                ' item_h is 30 here and 24 there.
                                p_ass_vert_l2_12(pos1, pos2, pos4, pos5, item_h,
                                pos_vert, larg_vert, pos_oriz, sx, dx, c_v, c_d)

                                att_ass_l2({4, 1, 3, 5, 2, 6, 9, 8, 7})

                        End Select
                    Case Is > 1
                        att_ass_l2(0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Reverses the first two card exercises: symbols in sx are matched with their values written
    ''' out in words.
    ''' </summary>
    Private Sub esercizio03()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                Dim consegna = "Match each symbol with its value."

                                p_cons8(consegna, 90, 12, 10, 9, True, spieg_ass_im, 1)

                                Dim pos1 = 5, pos2 = 120, pos4 = 70, pos5 = 210, item_h = 22
                                Dim pos_vert = 300
                                Dim larg_vert = 50, pos_oriz = 10

                                ' sx now holds the symbols in ascending order, still aligned index
                                ' by index with sx1.
                                Dim sx = New String() {
                                    "mg",
                                    "cg",
                                    "dg",
                                    "g",
                                    "dag",
                                    "hg",
                                    "kg",
                                    "q",
                                    "t"}

                                Dim dx
                                Dim c_v = {Color.Yellow}
                                Dim c_d = {Color.GreenYellow}

                                Dim sx1 = New String() {
                                    "one thousandth of a gram",
                                    "one hundredth of a gram",
                                    "one tenth of a gram",
                                    "one gram",
                                    "ten grams",
                                    "one hundred grams",
                                    "one thousand grams",
                                    "one hundred kilograms",
                                    "one thousand kilograms"
                                }
                                dx = New Object() {
                                    sx1(3),
                                    sx1(0),
                                    sx1(2),
                                    sx1(4),
                                    sx1(1),
                                    sx1(5),
                                    sx1(8),
                                    sx1(7),
                                    sx1(6)
                                }

                                p_ass_vert_l2_12(pos1, pos2,
                                pos4, pos5, item_h,
                                pos_vert, larg_vert, pos_oriz, sx, dx,
                                c_v, c_d)

                                att_ass_l2({4, 1, 3, 5, 2, 6, 9, 8, 7})

                        End Select
                    Case Is > 1
                        att_ass_l2(0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Ordering exercise: sx holds slot numbers 1 to 9, and sx1 lists the items from lightest to
    ''' heaviest, so the item at sx1(i) belongs in slot i + 1.
    ''' </summary>
    Private Sub esercizio04()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                Dim consegna = "Put these things in order of weight, starting from the least heavy."

                                p_cons8(consegna, 90, 12, 10, 9, True, spieg_ass_im, 1)

                                Dim pos1 = 5, pos2 = 120, pos4 = 70, pos5 = 210, item_h = 28
                                Dim pos_vert = 300
                                Dim larg_vert = 50, pos_oriz = 12

                                Dim sx = New String() {
                                    "1", "2", "3", "4", "5", "6", "7", "8", "9"}

                                Dim dx
                                Dim c_v = {Color.Yellow}
                                Dim c_d = {Color.GreenYellow}

                                Dim sx1 = New String() {
                                    "coriander seed",
                                    "postage stamp",
                                    "label",
                                    "small sheet of paper",
                                    "cardboard piece",
                                    "notebook",
                                    "book",
                                    "heavy person",
                                    "hippopotamus"
                                }
                                dx = New Object() {
                                    sx1(3),
                                    sx1(0),
                                    sx1(2),
                                    sx1(4),
                                    sx1(1),
                                    sx1(5),
                                    sx1(8),
                                    sx1(7),
                                    sx1(6)
                                }

                                p_ass_vert_l2_12(pos1, pos2,
                                pos4, pos5, item_h, pos_vert, larg_vert, pos_oriz, sx, dx,
                                c_v, c_d)

                                ' The key is the same as before because dx uses the same
                                ' permutation: dx(0) is sx1(3) "small sheet of paper", which
                                ' belongs in slot 4.
                                att_ass_l2({4, 1, 3, 5, 2, 6, 9, 8, 7})

                        End Select
                    Case Is > 1
                        att_ass_l2(0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Weight estimation: each object in sx is paired with the sx1 entry at the same index.
    ''' </summary>
    Private Sub esercizio05()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                Dim consegna = "How much do the things written on the yellow cards weigh? Match each of them with the green card that fits best."

                                p_cons8(consegna, 90, 12, 10, 9, True, spieg_ass_im, 1)

                                ' pos4 and pos5 are swapped relative to esercizio04 (210 and 70
                                ' here, 70 and 210 there).
                                Dim pos1 = 5, pos2 = 120, pos4 = 210, pos5 = 70, item_h = 28
                                Dim pos_vert = 300
                                Dim larg_vert = 50, pos_oriz = 12

                                Dim sx = New String() {
                                    "sheet of paper =",
                                    "postage stamp =",
                                    "label =",
                                    "coriander seed =",
                                    "notebook =",
                                    "cardboard piece =",
                                    "book =",
                                    "hippopotamus =",
                                    "heavy person ="}

                                Dim dx
                                Dim c_v = {Color.Yellow}
                                Dim c_d = {Color.GreenYellow}

                                ' sx1 is not in ascending order; its entries follow sx, so sx(3)
                                ' "coriander seed =" pairs with sx1(3) "1 mg", and sx(7)
                                ' "hippopotamus =" pairs with sx1(7) "t". The shared key then
                                ' works as in the other card exercises: dx(0) is "1 mg", row 4.
                                Dim sx1 = New String() {
                                    "1 g",
                                    "1 cg",
                                    "1 dg",
                                    "1 mg",
                                    "1 hg",
                                    "1 dag",
                                    "1 kg",
                                    "t",
                                    "q"
                                }
                                dx = New Object() {
                                    sx1(3),
                                    sx1(0),
                                    sx1(2),
                                    sx1(4),
                                    sx1(1),
                                    sx1(5),
                                    sx1(8),
                                    sx1(7),
                                    sx1(6)
                                }

                                p_ass_vert_l2_12(pos1, pos2,
                                pos4, pos5, item_h,
                                pos_vert, larg_vert, pos_oriz, sx, dx, c_v, c_d)

                                att_ass_l2({4, 1, 3, 5, 2, 6, 9, 8, 7})

                        End Select
                    Case Is > 1
                        att_ass_l2(0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Ordering exercise like esercizio04, but the items are the nine unit symbols, which sx1 lists
    ''' from smallest to largest.
    ''' </summary>
    Private Sub esercizio06()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                Dim consegna = "Put these measurements in order of magnitude, starting from the smallest."

                                p_cons8(consegna, 90, 12, 10, 9, True, spieg_ass_im, 1)

                                Dim pos1 = 100, pos2 = 120, pos4 = 70, pos5 = 70, item_h = 35
                                Dim pos_vert = 200
                                Dim larg_vert = 50, pos_oriz = 18

                                Dim sx = New String() {"1", "2", "3", "4", "5", "6", "7", "8", "9"}

                                Dim dx
                                Dim c_v = {Color.Yellow}
                                Dim c_d = {Color.GreenYellow}

                                Dim sx1 = New String() {
                                  "mg",
                                  "cg",
                                  "dg",
                                  "g",
                                  "dag",
                                  "hg",
                                  "kg",
                                  "q",
                                  "t"
                                }
                                dx = New Object() {
                                    sx1(3),
                                    sx1(0),
                                    sx1(2),
                                    sx1(4),
                                    sx1(1),
                                    sx1(5),
                                    sx1(8),
                                    sx1(7),
                                    sx1(6)
                                }

                                p_ass_vert_l2_12(pos1, pos2,
                                pos4, pos5, item_h, pos_vert, larg_vert, pos_oriz, sx, dx,
                                c_v, c_d)

                                ' dx(6) is sx1(8) "t", the largest unit, so the key sends it to
                                ' slot 9.
                                att_ass_l2({4, 1, 3, 5, 2, 6, 9, 8, 7})

                        End Select
                    Case Is > 1
                        att_ass_l2(0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Fill-in table: 21 equivalence statements are shown, and the missing unit is to be supplied
    ''' in 20 of them.
    ''' </summary>
    Private Sub esercizio07()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        Select Case memorizza(, , , , , , , , , , , True)
                            Case "inizio"

                                ' scarica_es runs before the prompt is drawn; the card exercises
                                ' do not call it.
                                scarica_es()

                                Dim consegna = "Complete these equivalences by adding the appropriate unit of measurement."

                                ' Uses its own numeric arguments and spieg_scrivi_tab_mezzo_t_6 in
                                ' place of the card exercises' spieg_ass_im.
                                p_cons8(consegna, 110, 14, 10, 3, True, spieg_scrivi_tab_mezzo_t_6, 1)


                                ' scr1 already includes its answer and is left out of num_psx, so
                                ' it serves as a worked example. Every other string ends after "1
                                ' ", where the answer goes.
                                Dim scr1 = "10 mg = 1 cg"
                                Dim scr2 = "10 cg = 1 "
                                Dim scr3 = "10 dg = 1 "
                                Dim scr4 = "10 g = 1 "
                                Dim scr5 = "10 dag = 1 "
                                Dim scr6 = "10 hg = 1 "
                                Dim scr7 = "100 mg = 1 "
                                Dim scr8 = "100 cg = 1 "
                                Dim scr9 = "100 dg = 1 "
                                Dim scr10 = "100 g = 1 "
                                Dim scr11 = "100 dag = 1 "
                                ' The period is a thousands separator, so "1.000" reads as one
                                ' thousand and "10.000" as ten thousand.
                                Dim scr12 = "1.000 mg = 1 "
                                Dim scr13 = "1.000 cg = 1 "
                                Dim scr14 = "1.000 dg = 1 "
                                Dim scr15 = "1.000 g = 1 "
                                Dim scr16 = "10.000 mg = 1 "
                                Dim scr17 = "10.000 cg = 1 "
                                Dim scr18 = "10.000 dg=1 "
                                Dim scr19 = "100 kg=1 "
                                Dim scr20 = "1000 kg=1 "
                                Dim scr21 = "10 q=1 "

                                ' scr keeps the statements in order from scr1 to scr21; num_psx
                                ' below refers to them by their 1-based position in this array.
                                Dim scr = New Object() {
                                    scr1,
                                    scr2,
                                    scr3,
                                    scr4,
                                    scr5,
                                    scr6,
                                    scr7,
                                    scr8,
                                    scr9,
                                    scr10,
                                    scr11,
                                    scr12,
                                    scr13,
                                    scr14,
                                    scr15,
                                    scr16,
                                    scr17,
                                    scr18,
                                    scr19,
                                    scr20,
                                    scr21
                                }


                                ' One-element coordinate arrays, passed as the first two arguments
                                ' of p_t_7.
                                Dim pos_y = {170}
                                Dim pos_x = {25}

                                ' Both calls get the same 7 and 3; their product, 21, equals the
                                ' number of statements in scr.
                                Dim pos_1 = calc_posx(10, 180, 7, 3)
                                Dim pos_2 = calc_posy(130, 60, 7, 3)

                                Dim cc = {Color.Yellow}

                                Dim sx = scr
                                Dim z = 12

                                ' Passes the coordinates, the statement array (sx is the same
                                ' array as scr), z and the one-element colour array.
                                p_t_7(pos_x, pos_y, pos_1, pos_2, sx, z, cc)


                                ' Positions 2 to 21 of scr are the twenty statements that end
                                ' without a unit. Entry k of num_psx pairs with entry k of sx2, so
                                ' both arrays must keep the same length and order.
                                Dim num_psx = New Integer() {
                                    2,
                                    3,
                                    4,
                                    5,
                                    6,
                                    7,
                                    8,
                                    9,
                                    10,
                                    11,
                                    12,
                                    13,
                                    14,
                                    15,
                                    16,
                                    17,
                                    18,
                                    19,
                                    20,
                                    21
                                }
                                ' The expected answer for each position in num_psx. Traced:
                                ' position 2 "10 cg = 1 " expects "dg", position 7 "100 mg = 1 "
                                ' expects "dg", position 19 "100 kg=1 " expects "q", and position
                                ' 21 "10 q=1 " expects "t".
                                Dim sx2 = New String() {
                                    "dg",
                                    "g",
                                    "dag",
                                    "hg",
                                    "kg",
                                    "dg",
                                    "g",
                                    "dag",
                                    "hg",
                                    "kg",
                                    "g",
                                    "dag",
                                    "hg",
                                    "kg",
                                    "dag",
                                    "hg",
                                    "kg",
                                    "q",
                                    "t",
                                    "t"
                                }

                                att_scrivi_tab_t_3(sx2, num_psx, tt, True)

                        End Select

                    ' Later sub-steps rebuild nothing and call the table checker with four zeros.
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select


        End Select
    End Sub
    ''' <summary>
    ''' Exercises 8 to 12 have no body; prep_int marks them with 0 in eserc and sets ult_eserc to 7.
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
    ''' When the return button is hidden, the start screen is drawn. When it is visible,
    ''' n_intervento is reset, everything is cleared with scarica_tutto, and the exercise selected
    ''' by esercx is shown again through ritorno.
    ''' </summary>
    Public Sub inizio()
        Select Case MainForm.ReturnButton.Visible
            Case False
                p_schermo()
            Case True
                n_intervento = 0
                scarica_tutto()
                ritorno()
        End Select
    End Sub
    ''' <summary>
    ''' Resets all progress state to the start of exercise 1 before calling prep_intervento, so
    ''' prep_intervento sees the fresh values.
    ''' </summary>
    Public Sub prep_int()

        ' Flag 1 marks each exercise that has content (1 to 7), and flag 0 marks the empty ones (8
        ' to 12).
        eserc(1) = 1
        eserc(2) = 1
        eserc(3) = 1
        eserc(4) = 1
        eserc(5) = 1
        eserc(6) = 1
        eserc(7) = 1
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0

        ' ult_eserc is the last exercise with content; ritorno subtracts esercx from it to get the
        ' counter shown on screen.
        ult_eserc = 7
        esercx = 1
        [Variant] = 1
        sotto_es = 1
        sotto_sotto_es = 1
        Counter = 0

        prep_intervento()
    End Sub
    ''' <summary>
    ''' Public entry point that lets other modules reach the private ritorno.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub
    ''' <summary>
    ''' Dispatches on esercx; a value outside 1 to 12 runs no exercise, although the counter label
    ''' is still updated.
    ''' </summary>
    Private Sub ritorno()
        ' Shows how many exercises remain after the current one: with ult_eserc 7 and esercx 1 the
        ' label reads 6, and at esercx 7 it reads 0.
        MainForm.conta_es.text = ult_eserc - esercx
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
            ' Cases 8 to 12 call the empty routines, so selecting them does nothing beyond
            ' updating the counter.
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
