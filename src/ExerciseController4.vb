''' <summary>
''' Runs a sequence of twelve perimeter exercises on rectangles and regular polygons. The shared
''' counters esercx, [Variant] and sotto_es decide which exercise is shown. prep_int sets those
''' counters and the per-exercise variant counts, then hands over to prep_intervento; ritorno
''' updates the remaining-count display and calls the routine that matches esercx. Each routine
''' builds its scene only when sotto_es is 1 and memorizza returns "inizio": it draws the figure,
''' then arms an input check with the expected answers. Exercises 1 to 7 have one variant, answered
''' on a card; exercises 8 to 12 have three: write the operation on a label, work it out on a grid,
''' then see the finished operation and a closing message.
''' </summary>
Module ExerciseController4
    ''' <summary>
    ''' Asks for the perimeter of a rectangle whose sides are labelled 10 cm and 8 cm; the accepted
    ''' answer "36" is 2 × (10 + 8).
    ''' </summary>
    Private Sub esercizio01()
        If [Variant] = 1 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    scarica_es()
                    p_cons8("How long is the perimeter of this rectangle? Look at the length of the sides and, after calculating the perimeter, write it on the yellow card.", 90, 14, 10, 1, True, spieg_scrivi_tab_mezzo_t_6, 3)
                    p_foglio_dis_6(380, 540, 10, 110, Color.Transparent, False)
                    MainForm.p.Refresh()
                    ' The four x values and the four y values give the corners in order around the
                    ' rectangle; only the y values are multiplied by RPV.
                    p_pol(New Object() {130, 330, 330, 130}, {70 * RPV, 70 * RPV, 230 * RPV, 230 * RPV}, Color.Red, Color.Black, 4)
                    ' Repeats the vertex lists passed to p_pol just above, so moving or resizing
                    ' the rectangle means editing both calls.
                    p_sett_circ_pol(New Object() {130, 330, 330, 130}, {70 * RPV, 70 * RPV, 230 * RPV, 230 * RPV}, 160 * rs, 1, Color.GreenYellow, -1)
                    ' The labels and their positions pair by index: "10 cm" sits at y 70, level
                    ' with the top edge, and "8 cm" sits at x 110, left of the left edge at x 130.
                    p_testo3_8({200, 110}, {70 * RPV, 145 * RPV}, {"10 cm", "8 cm"}, {New Font("arial", 18 * rsh, FontStyle.Bold)}, {Brushes.Black})
                    prep_tx.p_t_7({40}, {150}, {200}, {500}, {"P = .. cm"}, 18, {Color.Yellow})
                    ' The answer array and the unit array pair by position; if the side labels
                    ' above change, "36" must be recomputed to match.
                    attiva_scrivi.att_scrivi_tab_mezzo_t_6({"36"}, {1}, tt, {" cm"}, {2}, True)
                End If
            ElseIf sotto_es > 1 Then
                ' On any later sub-step nothing is redrawn; the same check routine is called again
                ' with zero in every argument, and the other exercises follow this pattern.
                attiva_scrivi.att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Square with side 9 cm; the accepted perimeter is 4 × 9 = 36, the same value as exercise 1.
    ''' </summary>
    Private Sub esercizio02()
        If [Variant] = 1 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    scarica_es()
                    p_cons8("How long is the perimeter of this square?", 90, 14, 10, 1, True, spieg_scrivi_tab_mezzo_t_6, 3)
                    p_foglio_dis_6(380, 540, 10, 110, Color.Transparent, False)
                    MainForm.p.Refresh()
                    ' The 4 here matches the square's four sides; the triangles, pentagons and
                    ' hexagon below pass 3, 5 and 6 in the same slot.
                    p_pol_reg(250, 120, Color.Black, Color.Cyan, 3, 150, 4, 0)
                    p_testo3_8({210}, {230 * RPV}, {"9 cm"}, {New Font("arial", 18 * rsh, FontStyle.Bold)}, {Brushes.Black})
                    prep_tx.p_t_7({40}, {150}, {200}, {500}, {"P = .. cm"}, 18, {Color.Yellow})
                    attiva_scrivi.att_scrivi_tab_mezzo_t_6({"36"}, {1}, tt, {" cm"}, {2}, True)
                End If
            ElseIf sotto_es > 1 Then
                attiva_scrivi.att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Equilateral triangle with side 7 cm; the expected perimeter is 3 × 7 = 21.
    ''' </summary>
    Private Sub esercizio03()
        If [Variant] = 1 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    scarica_es()
                    p_cons8("How long is the perimeter of this equilateral triangle?", 90, 14, 10, 1, True, spieg_scrivi_tab_mezzo_t_6, 3)
                    p_foglio_dis_6(380, 540, 10, 110, Color.Transparent, False)
                    MainForm.p.Refresh()
                    p_pol_reg(250, 150, Color.Black, Color.Yellow, 3, 120, 3, 0)
                    p_testo3_8({210}, {210 * RPV}, {"7 cm"}, {New Font("arial", 18 * rsh, FontStyle.Bold)}, {Brushes.Black})
                    prep_tx.p_t_7({40}, {150}, {200}, {500}, {"P = .. cm"}, 18, {Color.Yellow})
                    attiva_scrivi.att_scrivi_tab_mezzo_t_6({"21"}, {1}, tt, {" cm"}, {2}, True)
                End If
            ElseIf sotto_es > 1 Then
                attiva_scrivi.att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Regular pentagon with side 5 cm; the expected perimeter is 5 × 5 = 25, using the rule stated
    ''' in the prompt that all sides are equal.
    ''' </summary>
    Private Sub esercizio04()
        If [Variant] = 1 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    scarica_es()
                    p_cons8("How long is the perimeter of this regular pentagon? Remember that regular polygons have all sides of the same length.", 90, 14, 10, 1, True, spieg_scrivi_tab_mezzo_t_6, 3)
                    p_foglio_dis_6(380, 540, 10, 110, Color.Transparent, False)
                    MainForm.p.Refresh()
                    p_pol_reg(250, 150, Color.Black, Color.Cyan, 3, 80, 5, 0)
                    p_testo3_8({210}, {210 * RPV}, {"5 cm"}, {New Font("arial", 18 * rsh, FontStyle.Bold)}, {Brushes.Black})
                    prep_tx.p_t_7({40}, {150}, {200}, {500}, {"P = .. cm"}, 18, {Color.Yellow})
                    attiva_scrivi.att_scrivi_tab_mezzo_t_6({"25"}, {1}, tt, {" cm"}, {2}, True)
                End If
            ElseIf sotto_es > 1 Then
                attiva_scrivi.att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reverses the task: from a perimeter of 28 cm the learner finds the side, 28 ÷ 4 = 7, so the
    ''' card prompt asks for "lato" instead of "P".
    ''' </summary>
    Private Sub esercizio05()
        If [Variant] = 1 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    scarica_es()
                    p_cons8("Calculate the length of the side of this square knowing its perimeter.", 90, 14, 10, 1, True, spieg_scrivi_tab_mezzo_t_6, 3)
                    p_foglio_dis_6(380, 540, 10, 110, Color.Transparent, False)
                    MainForm.p.Refresh()
                    p_pol_reg(250, 150, Color.Black, Color.Cyan, 3, 80, 4, 0)
                    p_testo3_8({210}, {210 * RPV}, {"P = 28 cm"}, {New Font("arial", 18 * rsh, FontStyle.Bold)}, {Brushes.Black})
                    prep_tx.p_t_7({40}, {150}, {100}, {500}, {"lato = .. cm"}, 18, {Color.Yellow})
                    attiva_scrivi.att_scrivi_tab_mezzo_t_6({"7"}, {1}, tt, {" cm"}, {2}, True)
                End If
            ElseIf sotto_es > 1 Then
                attiva_scrivi.att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Side of an equilateral triangle from P = 27 cm: 27 ÷ 3 = 9.
    ''' </summary>
    Private Sub esercizio06()
        If [Variant] = 1 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    scarica_es()
                    p_cons8("How long is the side of this equilateral triangle?", 90, 14, 10, 1, True, spieg_scrivi_tab_mezzo_t_6, 3)
                    p_foglio_dis_6(380, 540, 10, 110, Color.Transparent, False)
                    MainForm.p.Refresh()
                    p_pol_reg(250, 150, Color.Black, Color.Orange, 3, 85, 3, 0)
                    p_testo3_8({210}, {210 * RPV}, {"P = 27 cm"}, {New Font("arial", 18 * rsh, FontStyle.Bold)}, {Brushes.Black})
                    prep_tx.p_t_7({40}, {150}, {100}, {500}, {"lato = .. cm"}, 18, {Color.Yellow})
                    attiva_scrivi.att_scrivi_tab_mezzo_t_6({"9"}, {1}, tt, {" cm"}, {2}, True)
                End If
            ElseIf sotto_es > 1 Then
                attiva_scrivi.att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Side of a regular pentagon from P = 30 cm: 30 ÷ 5 = 6.
    ''' </summary>
    Private Sub esercizio07()
        If [Variant] = 1 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    scarica_es()
                    p_cons8("How long is the side of this regular pentagon?", 90, 14, 10, 1, True, spieg_scrivi_tab_mezzo_t_6, 3)
                    p_foglio_dis_6(380, 540, 10, 110, Color.Transparent, False)
                    MainForm.p.Refresh()
                    p_pol_reg(250, 150, Color.Black, Color.Orange, 3, 85, 5, 0)
                    p_testo3_8({180}, {240 * RPV}, {"P = 30 cm"}, {New Font("arial", 18 * rsh, FontStyle.Bold)}, {Brushes.Black})
                    prep_tx.p_t_7({40}, {150}, {100}, {500}, {"lato = .. cm"}, 18, {Color.Yellow})
                    attiva_scrivi.att_scrivi_tab_mezzo_t_6({"6"}, {1}, tt, {" cm"}, {2}, True)
                End If
            ElseIf sotto_es > 1 Then
                attiva_scrivi.att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Three-variant exercise for an 85 m by 65 m field: variant 1 takes the addition as text,
    ''' variant 2 has it worked in columns, and variant 3 shows 85+85+65+65=300 and ends. The count
    ''' of three comes from eserc(8) in prep_int.
    ''' </summary>
    Private Sub esercizio08()
        If [Variant] = 1 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    scarica_es()
                    p_cons8("This is a rectangular field measuring 85 m in length and 65 m in width." & vbCrLf & "How long is the perimeter?" & vbCrLf & "Write the operation (in one line) on the label, without writing the result.", 110, 12, 10, 9, True, spieg_scrivi_tab_mezzo_t_6, 3)
                    p_foglio_dis_6(340, 290, 10, 110, Color.Transparent, False)
                    MainForm.p.Refresh()
                    p_pol(New Object() {30, 230, 230, 30}, {20 * RPV, 20 * RPV, 180 * RPV, 180 * RPV}, Color.Red, Color.Black, 4)
                    p_sett_circ_pol(New Object() {30, 230, 230, 30}, {20 * RPV, 20 * RPV, 180 * RPV, 180 * RPV}, 160 * rs, 1, Color.GreenYellow, -1)
                    p_testo3_8({90, 10}, {15 * RPV, 85 * RPV}, {"85 m", "65 m"}, {New Font("arial", 18 * rsh, FontStyle.Bold)}, {Brushes.Black})
                    prep_tx.p_t2_7({250}, {40}, {60}, {500}, {Color.White}, {""}, 18)
                    ' Accepts the addition in any order: the addends 85, 85, 65, 65 have
                    ' 4!/(2!·2!) = 6 distinct orderings, and all six are listed. Each one ends in
                    ' "=", in line with the prompt's instruction to leave out the result.
                    attiva_scrivi.att_scrivi_etich_mult_t2_2({"85+85+65+65=", "85+65+85+65=", "85+65+65+85=", "65+65+85+85=", "65+85+65+85=", "65+85+85+65="}, 1)
                End If
            ElseIf sotto_es > 1 Then
                attiva_scrivi.att_scrivi_etich_mult_t2_2(0, 0)
            End If
        ElseIf [Variant] = 2 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    ' Unlike variant 1, this step does not call scarica_es before building the
                    ' grid.
                    p_cons3("Perform the operation on the grid (read the explanations alongside).", spieg_operaz, 1)
                    ' Each symbol pairs by position with one entry of each of the two index lists
                    ' that follow. The "8", "5" and operator of every addend share 3, 4, 5 in the
                    ' first list and one value from 2 to 5 in the second, stacking the addends one
                    ' per line.
                    p_operaz(370, 230, 30, 30, 6, 7, {"8", "5", "+", "8", "5", "+", "6", "5", "+", "6", "5", "="}, {3, 4, 5, 3, 4, 5, 3, 4, 5, 3, 4, 5}, {2, 2, 2, 3, 3, 3, 4, 4, 4, 5, 5, 5}, {2}, {6}, {4}, 18, 1)
                    ' The expected digits are listed units first: reversed, "0", "0", "3" read
                    ' 300, the sum 85+85+65+65, and their first index list runs leftwards 4, 3, 2.
                    attiva.att_operaz_virgola({"0", "0", "3"}, {4, 3, 2}, {6, 6, 6}, {0}, New Object() {"Write the result"}, {0}, 6, 7, 1)
                End If
            ElseIf sotto_es > 1 Then
                attiva.att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)
            End If
        ElseIf [Variant] = 3 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    ' The 42 hidden cells match 6 × 7, the two counts passed to p_operaz and
                    ' att_operaz_virgola in variant 2; a bigger grid there needs a bigger bound
                    ' here, as exercises 11 and 12 show.
                    For CardIndex = 1 To 42
                        op_t(CardIndex).visible = False
                    Next
                    ' Clears every lin_t tag from 1 to 10 in its own pass, before the same items
                    ' are hidden by the next loop.
                    For CardIndex = 1 To 10
                        lin_t(CardIndex).tag = ""
                    Next
                    For CardIndex = 1 To 10
                        lin_t(CardIndex).visible = False
                    Next
                    MainForm.curs.Visible = False
                    ' The closing text joins the operation from variant 1 with the sum 300 worked
                    ' out in variant 2.
                    t2_t(1).Text = "85+85+65+65=300"
                    p_cons1("The exercise is finished, you may proceed.")
                    attiva.att_niente()
                End If
            ElseIf sotto_es > 1 Then
                attiva.att_niente()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Square field with side 44.5 m: variant 1 takes a multiplication, variant 2 has it worked
    ''' with a decimal point, and variant 3 shows 44.5 x 4 = 178.
    ''' </summary>
    Private Sub esercizio09()
        If [Variant] = 1 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    scarica_es()
                    p_cons8("This is a square-shaped field with a side length of 44.5 m." & vbCrLf & "How long is the perimeter?" & vbCrLf & "Write the operation in one line on the label (a multiplication), without writing the result.", 110, 12, 10, 9, True, spieg_scrivi_tab_mezzo_t_6, 3)
                    p_foglio_dis_6(340, 290, 10, 120, Color.Transparent, False)
                    MainForm.p.Refresh()
                    p_pol_reg(150, 110, Color.Black, Color.Orange, 3, 140, 4, 0)
                    p_testo3_8({90}, {320 * RPV}, {"44.5 m"}, {New Font("arial", 18 * rsh, FontStyle.Bold)}, {Brushes.Black})
                    prep_tx.p_t2_7({250}, {40}, {60}, {500}, {Color.White}, {""}, 18)
                    ' Accepts either factor order, with or without a trailing "="; multiplication
                    ' is written with a lowercase x.
                    attiva_scrivi.att_scrivi_etich_mult_t2_2({"44.5x4", "44.5x4=", "4x44.5", "4x44.5="}, 1)
                End If
            ElseIf sotto_es > 1 Then
                attiva_scrivi.att_scrivi_etich_mult_t2_2(0, 0)
            End If
        ElseIf [Variant] = 2 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    p_cons3("Perform the operation on the grid (read the explanations alongside).", spieg_operaz, 1)
                    ' The 4 and the point of 44.5 form one symbol, "4.", so 44.5 takes three
                    ' entries rather than four.
                    p_operaz(370, 230, 30, 30, 7, 5, {"4", "4.", "5", "x", "4", "="}, {3, 4, 5, 6, 5, 6}, {2, 2, 2, 2, 3, 3}, {2}, {4}, {4}, 14, 1)
                    ' The expected digits are units first: "0", "8", "7", "1" reversed read 1780,
                    ' and the "." shares index 4 with the "8", which places the point to give
                    ' 178.0 = 44.5 × 4.
                    attiva.att_operaz_virgola({"0", "8", "7", "1", "."}, {5, 4, 3, 2, 4}, {4, 4, 4, 4, 4}, {0}, New Object() {"Put  the decimal point"}, {4}, 7, 5, 1)
                End If
            ElseIf sotto_es > 1 Then
                attiva.att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)
            End If
        ElseIf [Variant] = 3 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    ' The 42-cell bound covers the 7 × 5 = 35 grid used in variant 2.
                    For CardIndex = 1 To 42
                        op_t(CardIndex).visible = False
                    Next
                    For CardIndex = 1 To 10
                        lin_t(CardIndex).tag = ""
                    Next
                    For CardIndex = 1 To 10
                        lin_t(CardIndex).visible = False
                    Next
                    MainForm.curs.Visible = False
                    ' The result 178 is 44.5 × 4 shown without the trailing .0 that the grid
                    ' produces.
                    t2_t(1).Text = "44.5 x 4 = 178"
                    p_cons1("The exercise is finished, you may proceed.")
                    attiva.att_niente()
                End If
            ElseIf sotto_es > 1 Then
                attiva.att_niente()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Regular pentagon table with side 56.5 cm; it follows the same three steps as exercise 9,
    ''' with 5 as the multiplier, and gives 282.5.
    ''' </summary>
    Private Sub esercizio10()
        If [Variant] = 1 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    scarica_es()
                    p_cons8("This little table has the shape of a regular pentagon with a side length of 56.5 cm." & vbCrLf & "How long is the perimeter?" & vbCrLf & "Write the operation without the result.", 110, 12, 10, 9, True, spieg_scrivi_tab_mezzo_t_6, 3)
                    p_foglio_dis_6(340, 290, 10, 120, Color.Transparent, False)
                    MainForm.p.Refresh()
                    p_pol_reg(150, 110, Color.Black, Color.Green, 3, 100, 5, 0)
                    p_testo3_8({90}, {320 * RPV}, {"56.5 cm"}, {New Font("arial", 18 * rsh, FontStyle.Bold)}, {Brushes.Black})
                    prep_tx.p_t2_7({250}, {40}, {60}, {500}, {Color.White}, {""}, 18)
                    attiva_scrivi.att_scrivi_etich_mult_t2_2({"56.5x5", "56.5x5=", "5x56.5", "5x56.5="}, 1)
                End If
            ElseIf sotto_es > 1 Then
                attiva_scrivi.att_scrivi_etich_mult_t2_2(0, 0)
            End If
        ElseIf [Variant] = 2 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    p_cons3("Perform the operation on the grid (read the explanations alongside).", spieg_operaz, 1)
                    p_operaz(370, 230, 30, 30, 7, 5, {"5", "6.", "5", "x", "5", "="}, {3, 4, 5, 6, 5, 6}, {2, 2, 2, 2, 3, 3}, {2}, {4}, {4}, 14, 1)
                    ' The digits are units first: "5", "2", "8", "2" reversed read 2825, and the
                    ' point, which shares index 4 with the second "2", gives 282.5 = 56.5 × 5.
                    attiva.att_operaz_virgola({"5", "2", "8", "2", "."}, {5, 4, 3, 2, 4}, {4, 4, 4, 4, 4}, {0}, New Object() {"Put  the decimal point"}, {4}, 7, 5, 1)
                End If
            ElseIf sotto_es > 1 Then
                attiva.att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)
            End If
        ElseIf [Variant] = 3 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    For CardIndex = 1 To 42
                        op_t(CardIndex).visible = False
                    Next
                    For CardIndex = 1 To 10
                        lin_t(CardIndex).tag = ""
                    Next
                    For CardIndex = 1 To 10
                        lin_t(CardIndex).visible = False
                    Next
                    MainForm.curs.Visible = False
                    t2_t(1).Text = "56.5 x 5 = 282.5"
                    p_cons1("The exercise is finished, you may proceed.")
                    attiva.att_niente()
                End If
            ElseIf sotto_es > 1 Then
                attiva.att_niente()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Equilateral triangle from P = 68.4 cm: the learner writes 68.4:3, then does the division on
    ''' a grid, and variant 3 shows the side 22.8.
    ''' </summary>
    Private Sub esercizio11()
        If [Variant] = 1 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    scarica_es()
                    p_cons8("This is an equilateral triangle whose perimeter measures 68.4 cm." & vbCrLf & "How long is the side?" & vbCrLf & "Write the operation needed to calculate the side and then press 'Enter'.", 110, 12, 10, 9, True, spieg_scrivi_tab_mezzo_t_6, 3)
                    p_foglio_dis_6(340, 290, 10, 120, Color.Transparent, False)
                    MainForm.p.Refresh()
                    p_pol_reg(150, 110, Color.Black, Color.Green, 3, 100, 3, 0)
                    p_testo3_8({90}, {320 * RPV}, {"P = 68.4 cm"}, {New Font("arial", 18 * rsh, FontStyle.Bold)}, {Brushes.Black})
                    prep_tx.p_t2_7({250}, {40}, {60}, {500}, {Color.White}, {""}, 18)
                    ' Division is written with ":" and only the dividend-first order is listed,
                    ' because 3:68.4 is a different operation.
                    attiva_scrivi.att_scrivi_etich_mult_t2_2({"68.4:3", "68.4:3="}, 1)
                End If
            ElseIf sotto_es > 1 Then
                attiva_scrivi.att_scrivi_etich_mult_t2_2(0, 0)
            End If
        ElseIf [Variant] = 2 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    p_cons3("Perform the operation on the grid (read the explanations alongside).", spieg_operaz, 1)
                    ' All symbols share 2 in the second list, so dividend, sign and divisor sit on
                    ' one line, unlike the stacked addition and multiplications.
                    p_operaz(270, 230, 30, 30, 11, 5, {"6", "8.", "4", ":", "3", "="}, {2, 3, 4, 5, 6, 7}, {2, 2, 2, 2, 2, 2}, {2}, {4}, {4}, 14, 0)
                    ' The quotient digits "2", "2", "8" carry 8, 9, 10 in the first list, and the
                    ' point also carries 9, so they read 22.8 = 68.4 ÷ 3. The "8" and the "2" "4"
                    ' pair are the long-division working: 6 ÷ 3 leaves nothing, 8 ÷ 3 leaves 2,
                    ' and the 24 formed with the next digit divides to 8.
                    attiva.att_operaz_virgola({"2", "8", "2", "2", "4", ".", "8"}, {8, 3, 9, 3, 4, 9, 10}, {2, 3, 2, 4, 4, 2, 2}, {0}, New Object() {"Put  the decimal point"}, {5}, 11, 5, 0)
                End If
            ElseIf sotto_es > 1 Then
                attiva.att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)
            End If
        ElseIf [Variant] = 3 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    ' The bound rises to 60 to cover the 11 × 5 = 55 grid of variant 2.
                    For CardIndex = 1 To 60
                        op_t(CardIndex).visible = False
                    Next
                    For CardIndex = 1 To 10
                        lin_t(CardIndex).tag = ""
                    Next
                    For CardIndex = 1 To 10
                        lin_t(CardIndex).visible = False
                    Next
                    MainForm.curs.Visible = False
                    t2_t(1).Text = "68.4 :3 = 22.8"
                    p_cons1("The exercise is finished, you may proceed.")
                    attiva.att_niente()
                End If
            ElseIf sotto_es > 1 Then
                attiva.att_niente()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Regular hexagon from P = 140.4 cm: 140.4 ÷ 6 = 23.4, through the same three variants as
    ''' exercise 11.
    ''' </summary>
    Private Sub esercizio12()
        If [Variant] = 1 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    scarica_es()
                    p_cons8("This is a regular hexagon whose perimeter measures 140.4 cm." & vbCrLf & "How long is the side?" & vbCrLf & "Write the operation needed to calculate the side and then press 'Enter'.", 110, 12, 10, 9, True, spieg_scrivi_tab_mezzo_t_6, 3)
                    p_foglio_dis_6(340, 260, 10, 120, Color.Transparent, False)
                    MainForm.p.Refresh()
                    ' Calls p_pol_reg_vuoto instead of the p_pol_reg used by the other figures,
                    ' with 6 in the slot where they pass their side count.
                    p_pol_reg_vuoto(120, 110, Color.Black, Color.Green, 3, 100, 6, 0)
                    p_testo3_8({90}, {320 * RPV}, {"P = 140.4 cm"}, {New Font("arial", 18 * rsh, FontStyle.Bold)}, {Brushes.Black})
                    prep_tx.p_t2_7({250}, {40}, {60}, {500}, {Color.White}, {""}, 18)
                    attiva_scrivi.att_scrivi_etich_mult_t2_2({"140.4:6", "140.4:6="}, 1)
                End If
            ElseIf sotto_es > 1 Then
                attiva_scrivi.att_scrivi_etich_mult_t2_2(0, 0)
            End If
        ElseIf [Variant] = 2 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    p_cons3("Perform the operation on the grid (read the explanations alongside).", spieg_operaz, 1)
                    p_operaz(240, 230, 30, 30, 12, 5, {"1", "4", "0.", "4", ":", "6", "="}, {2, 3, 4, 5, 6, 7, 8}, {2, 2, 2, 2, 2, 2, 2}, {2}, {4}, {4}, 14, 0)
                    ' The quotient "2", "3", "4" sits at 9, 10, 11 with the point at 10, reading
                    ' 23.4. The working rows hold "2" "0" (14 − 12 = 2, with the 0 brought down)
                    ' and "2" "4" (20 − 18 = 2, with the 4 brought down), and 24 ÷ 6 gives the
                    ' final 4.
                    attiva.att_operaz_virgola({"2", "2", "0", "3", "2", "4", ".", "4"}, {9, 3, 4, 10, 4, 5, 10, 11}, {2, 3, 3, 2, 4, 4, 2, 2}, {0}, New Object() {"Put  the decimal point"}, {6}, 12, 5, 0)
                End If
            ElseIf sotto_es > 1 Then
                attiva.att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)
            End If
        ElseIf [Variant] = 3 Then
            If sotto_es = 1 Then
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    ' Sixty cells cover exactly the 12 × 5 grid of variant 2.
                    For CardIndex = 1 To 60
                        op_t(CardIndex).visible = False
                    Next
                    For CardIndex = 1 To 10
                        lin_t(CardIndex).tag = ""
                    Next
                    For CardIndex = 1 To 10
                        lin_t(CardIndex).visible = False
                    Next
                    MainForm.curs.Visible = False
                    t2_t(1).Text = "140.4 :6 = 23.4"
                    p_cons1("The exercise is finished, you may proceed.")
                    attiva.att_niente()
                End If
            ElseIf sotto_es > 1 Then
                attiva.att_niente()
            End If
        End If
    End Sub
    ''' <summary>
    ''' When ReturnButton is hidden, calls p_schermo. When it is shown, resets n_intervento to 0,
    ''' runs scarica_tutto and re-enters the current exercise through ritorno, using whatever
    ''' esercx, [Variant] and sotto_es already hold.
    ''' </summary>
    Sub inizio()
        If MainForm.ReturnButton.Visible = False Then
            p_schermo()
        ElseIf MainForm.ReturnButton.Visible = True Then
            n_intervento = 0
            scarica_tutto()
            ritorno()
        End If
    End Sub
    ''' <summary>
    ''' Sets the variant count for each exercise: one for exercises 1 to 7 and three for 8 to 12,
    ''' matching the [Variant] branches each routine handles. ult_eserc must equal the highest Case
    ''' in ritorno, or the remaining-count display goes wrong.
    ''' </summary>
    Sub prep_int()
        eserc(1) = 1
        eserc(2) = 1
        eserc(3) = 1
        eserc(4) = 1
        eserc(5) = 1
        eserc(6) = 1
        eserc(7) = 1
        eserc(8) = 3
        eserc(9) = 3
        eserc(10) = 3
        eserc(11) = 3
        eserc(12) = 3
        ult_eserc = 12
        ' Starts at exercise 1, variant 1 and the first sub-step, with Counter cleared, before
        ' control passes to prep_intervento.
        esercx = 1
        [Variant] = 1
        sotto_es = 1
        sotto_sotto_es = 1
        Counter = 0
        prep_intervento()
    End Sub
    ''' <summary>
    ''' Public entry point that runs the private ritorno.
    ''' </summary>
    Sub ritorno_int()
        ritorno()
    End Sub
    Private Sub ritorno()
        ' Shows how many exercises remain after the current one: 12 − 1 = 11 at the start and 0 on
        ' exercise 12.
        MainForm.conta_es.text = ult_eserc - esercx
        ' An esercx outside 1 to 12 matches no Case, so nothing is shown; adding an exercise needs
        ' a new Case here plus updates to eserc and ult_eserc in prep_int.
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
