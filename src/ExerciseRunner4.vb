''' <summary>
''' Lesson 29, classifying quadrilaterals: each one matched with what tells it apart, sorted by
''' right angles and equal sides, and picked out among figures drawn on the sheet.
''' </summary>
Module ExerciseRunner4

    ''' <summary>
    ''' A single matching step with four yellow names and four green descriptions. The same key goes
    ''' to att_ass_l2 on entry and on every later step.
    ''' </summary>
    Private Sub esercizio01()
        Select Case sotto_es
            Case 1
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    scarica_es()
                    p_cons8("Match each quadrilateral with what tells it apart.", 90, 14, 12, 1, True, spieg_ass, 2)
                    ' green card k goes beside yellow card chiave(k)
                    p_ass_vert_l2_12(10, 180, 140, 290, 36, 260, 90, 12, {"square =", "rectangle =", "rhombus =", "trapezium ="}, {"4 equal sides, no right angle", "4 equal sides and 4 right angles", "only two sides parallel", "opposite sides equal, 4 right angles"}, {Color.Yellow}, {Color.LawnGreen})
                    ' Key {3, 1, 4, 2}: "4 equal sides, no right angle" goes beside yellow 3
                    ' "rhombus", "4 equal sides and 4 right angles" beside 1 "square", "only two
                    ' sides parallel" beside 4 "trapezium", and "opposite sides equal, 4 right
                    ' angles" beside 2 "rectangle".
                    att_ass_l2({3, 1, 4, 2})
                End If
            Case Is > 1
                att_ass_l2({3, 1, 4, 2})
        End Select
    End Sub

    ''' <summary>
    ''' Three Variants use the same six cards. The pupil first sorts them into two sets, then clicks
    ''' the cards in the intersection and then those in the union of those sets.
    ''' </summary>
    Private Sub esercizio02()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Put in set A the quadrilaterals with 4 right angles and in set B those with 4 equal sides.", 100, 12, 12, 9, True, spieg_spost_im_ins1_ok, 1)
                            p_2elliss(10, 190, 100, 100, 260, 260, 360, 360, Color.Red, Color.DeepSkyBlue, 4)
                            lin_t(1).visible = False
                            lin_t(2).visible = False
                            p_p1_t_2({280}, {550}, {10}, {100}, {PictureBoxSizeMode.StretchImage}, {1}, {Color.Transparent}, {94})
                            p_nome_ins(30, 140, 500, 140, Color.Cyan)
                            ' calc_posx(1, 124, 2, 3) gives x 1, 125, 249, 1, 125, 249, and
                            ' calc_posy(400, 60, 2, 3) gives y 400, 400, 400, 460, 460, 460. That
                            ' makes two rows of three cards: square, rectangle and rhombus above,
                            ' and trapezium, parallelogram and kite below.
                            p_l1_11({30}, {120}, {"square", "rectangle", "rhombus", "trapezium", "parallelogram", "kite"}, calc_posx(1, 124, 2, 3), calc_posy(400, 60, 2, 3), {New Font("arial", 12 * rsh, FontStyle.Bold)}, {2}, New Integer(0) {}, {Color.Black}, {Color.Transparent})
                            ' Set A takes cards 1 and 2 (square and rectangle, 4 right angles),
                            ' and set B takes cards 1 and 3 (square and rhombus, 4 equal sides),
                            ' so the square belongs to both. The same call runs on every step of
                            ' this Variant.
                            att_spost_cart_ins1_ins2_ok({1, 2}, {1, 3}, True)
                        End If
                    Case Is > 1
                        att_spost_cart_ins1_ins2_ok({1, 2}, {1, 3}, True)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            ' The cards stay where Variant 1 left them, because fine clears the
                            ' area only between exercises.
                            p_cons8("Click on the quadrilaterals that have 4 right angles AND 4 equal sides.", 90, 12, 12, 9, True, "", 3)
                            ' CardIndex is the shared global from Globali. The loop gives cards 1
                            ' to 6 a transparent background again, replacing any colour left on
                            ' them before this question.
                            For CardIndex = 1 To 6
                                l1_t(CardIndex).BackColor = Color.Transparent
                            Next
                            ' AND: only card 1, the square, lies in both set A {1, 2} and set B
                            ' {1, 3}.
                            att_risposte_l1({1}, True)
                        End If
                    Case Is > 1
                        att_risposte_l1(0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons8("Click on the quadrilaterals that have 4 right angles OR 4 equal sides.", 90, 12, 12, 9, True, "", 3)
                            For CardIndex = 1 To 6
                                l1_t(CardIndex).BackColor = Color.Transparent
                            Next
                            ' OR: the union of {1, 2} and {1, 3} is {1, 2, 3}.
                            att_risposte_l1({1, 2, 3}, True)
                        End If
                    Case Is > 1
                        att_risposte_l1(0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Three Variants share one sheet of four quadrilaterals, answered with four numbered buttons,
    ''' and only Variant 1 draws the sheet.
    ''' </summary>
    Private Sub esercizio03()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_foglio_dis_6(300, 560, 0, 100, Color.White, True)
                            ' A square 100 by 100, from (20,80) to (120,180).
                            p_pol_bis({20, 120, 120, 20}, {80, 80, 180, 180}, Color.Blue, 3)
                            ' A rectangle 140 by 70, not a square: the key of Variant 1.
                            p_pol_bis({150, 290, 290, 150}, {95, 95, 165, 165}, Color.Blue, 3)
                            ' A rhombus with diagonals of 120 (y 70 to 190) and 100 (x 320 to
                            ' 420). Because the diagonals are unequal, it has no right angle, so
                            ' it is the key of Variant 2.
                            p_pol_bis({370, 420, 370, 320}, {70, 130, 190, 130}, Color.Blue, 3)
                            ' A trapezium with a top side 55 long and a bottom side 110 long, the
                            ' only two sides that are parallel.
                            p_pol_bis({440, 465, 520, 550}, {180, 80, 80, 180}, Color.Blue, 3)
                            p_testo3_7({60, 210, 362, 485}, {215, 215, 215, 215}, {"1", "2", "3", "4"}, {New Font("arial", 18 * rsh, FontStyle.Bold)}, {Brushes.Black})
                            p_cons8("Which figure is a rectangle that is not a square? Indicate it with a click.", 90, 14, 12, 1, True, "", 3)
                            ' Gives x 40, 170, 300 and 430 at y 430: one row of four buttons.
                            SetupChoices({50}, {100}, calc_posx(40, 130, 1, 4), calc_posy(430, 0, 1, 4), 18, {"1", "2", "3", "4"})
                            att_risposte_c({2}, True)
                        End If
                    Case Is > 1
                        att_risposte_c(0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
        
                            p_cons8("Which figure is a rhombus with no right angle?", 90, 14, 12, 1, True, "", 3)
                            SetupChoices({50}, {100}, calc_posx(40, 130, 1, 4), calc_posy(430, 0, 1, 4), 18, {"1", "2", "3", "4"})
                            att_risposte_c({3}, True)
                        End If
                    Case Is > 1
                        att_risposte_c(0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
        
                            p_cons8("Which figure is a square?", 90, 14, 12, 1, True, "", 3)
                            SetupChoices({50}, {100}, calc_posx(40, 130, 1, 4), calc_posy(430, 0, 1, 4), 18, {"1", "2", "3", "4"})
                            ' Figure 1, the square, is also a rectangle and a rhombus. Variants 1
                            ' and 2 leave it out by asking for "not a square" and "no right
                            ' angle".
                            att_risposte_c({1}, True)
                        End If
                    Case Is > 1
                        att_risposte_c(0, 0)
                End Select
        End Select
    End Sub

    Private Sub esercizio04()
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
        Select Case MainForm.ReturnButton.Visible
            Case False
                Preparation.p_schermo()
            Case True
                n_intervento = 0
                ExerciseSession.scarica_tutto()
                ritorno()
        End Select
    End Sub

    ''' <summary>
    ''' eserc = 1, 3, 3 matches the single matching step and the three Variants each of esercizio02
    ''' and esercizio03.
    ''' </summary>
    Public Sub prep_int()
        eserc(1) = 1
        eserc(2) = 3
        eserc(3) = 3
        eserc(4) = 0
        eserc(5) = 0
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ult_eserc = 3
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
        MainForm.conta_es.Text = ult_eserc - esercx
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
