''' <summary>
''' Lesson 15, the connectives 'and' and 'or': objects and numbers sorted by two qualities on the
''' sets A and B, then those with both qualities and those with one of them picked out.
''' </summary>
Module Intervention15

    ''' <summary>
    ''' Four variants on one set of ten objects. Variant 1 sorts them into the sets, and variants 2
    ''' to 4 select from the same labels, so only variant 1 unloads and rebuilds the screen.
    ''' </summary>
    Private Sub esercizio01()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Put the red objects in set A and the balls in set B. An object may be red and a ball at the same time; where will you place it? To move an object, read the explanations beside it.", 100, 12, 12, 9, True, spieg_spost_im_ins1_ok, 1)
                            p_2elliss(10, 190, 100, 100, 260, 260, 360, 360, Color.Red, Color.DeepSkyBlue, 4)
                            lin_t(1).visible = False
                            lin_t(2).visible = False
                            p_p1_t_2({280}, {550}, {10}, {100}, {PictureBoxSizeMode.StretchImage}, {1}, {Color.Transparent}, {94})
                            p_nome_ins(30, 140, 500, 140, Color.Cyan)
                            ' Labels are indexed 1 to 10 in list order: 1 small red ball, 2 red
                            ' cube, 3 blue ball, 4 red hat, 5 green ball, 6 blue cube, 7 big red
                            ' ball, 8 yellow hat, 9 white ball, 10 red car.
                            p_l1_11({40}, {100}, {"small red ball", "red cube", "blue ball", "red hat", "green ball", "blue cube", "big red ball", "yellow hat", "white ball", "red car"}, calc_posx(1, 104, 2, 5), calc_posy(400, 60, 2, 5), {New Font("arial", 12 * rsh, FontStyle.Bold)}, {2}, New Integer(0) {}, {Color.Black}, {Color.Transparent})
                            ' The first list is set A, the red objects: 1, 2, 4, 7, 10. The second
                            ' is set B, the balls: 1, 3, 5, 7, 9. Objects 1 and 7 appear in both
                            ' lists, so they go in the overlap.
                            att_spost_cart_ins1_ins2_ok({1, 2, 4, 7, 10}, {1, 3, 5, 7, 9}, True)
                        End If
                    Case Is > 1
                        ' Unlike the other exercises, later steps pass the same two lists again
                        ' rather than zeros, so any change here must be made in both calls.
                        att_spost_cart_ins1_ins2_ok({1, 2, 4, 7, 10}, {1, 3, 5, 7, 9}, True)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            ' There is no scarica_es here: the labels placed in variant 1 stay on
                            ' screen and are reused.
                            p_cons8("Click on the objects that are red AND balls.", 90, 12, 12, 9, True, "", 3)
                            ' All ten labels are reset to the transparent back colour they were
                            ' created with, so nothing from the last variant stays marked. The
                            ' loop bound must equal the label count.
                            For CardIndex = 1 To 10
                                l1_t(CardIndex).BackColor = Color.Transparent
                            Next
                            ' Red and ball: the indices present in both lists of variant 1, 1 and
                            ' 7.
                            att_risposte_l1({1, 7}, True)
                        End If
                    Case Is > 1
                        att_risposte_l1(0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons8("Click on the objects that are red OR balls (one of the two, or both).", 90, 12, 12, 9, True, "", 3)
                            For CardIndex = 1 To 10
                                l1_t(CardIndex).BackColor = Color.Transparent
                            Next
                            ' Red or ball: the union of the two lists, eight of the ten objects.
                            att_risposte_l1({1, 2, 3, 4, 5, 7, 9, 10}, True)
                        End If
                    Case Is > 1
                        att_risposte_l1(0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons8("Click on the objects that are neither red nor balls.", 90, 12, 12, 9, True, "", 3)
                            For CardIndex = 1 To 10
                                l1_t(CardIndex).BackColor = Color.Transparent
                            Next
                            ' Neither: the two objects outside the union, 6 blue cube and 8 yellow
                            ' hat.
                            att_risposte_l1({6, 8}, True)
                        End If
                    Case Is > 1
                        att_risposte_l1(0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Single-step choice exercise on the four sentences below, with one entry in eserc(2).
    ''' </summary>
    Private Sub esercizio02()
        Select Case sotto_es
            Case 1
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    scarica_es()
                    p_cons8("Which of these sentences are true? Indicate them with a click.", 90, 14, 12, 1, True, "", 3)
                    ' the second and fourth are true: "or" needs one of the two qualities, "and"
                    ' needs both
                    SetupChoices({45}, {500}, calc_posx(30, 0, 4, 1), calc_posy(130, 60, 4, 1), 14, {"The blue cube is red or a ball.", "The green ball is red or a ball.", "The red hat is red and a ball.", "The big red ball is red and a ball."})
                    ' The blue cube is neither red nor a ball, so choice 1 is false. The red hat
                    ' is not a ball, so choice 3 fails the "and".
                    att_risposte_c({2, 4}, True)
                End If
            Case Is > 1
                ' Later steps call the same routine with zeros; the correct indices appear only in
                ' the step 1 call.
                att_risposte_c(0, 0)
        End Select
    End Sub

    ''' <summary>
    ''' Same pattern as esercizio01, but with eight numbers and three variants, matching eserc(3) =
    ''' 3. There is no "neither" variant here.
    ''' </summary>
    Private Sub esercizio03()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Put the even numbers in set A and the numbers greater than 10 in set B.", 100, 12, 12, 9, True, spieg_spost_im_ins1_ok, 1)
                            p_2elliss(10, 190, 100, 100, 260, 260, 360, 360, Color.Red, Color.DeepSkyBlue, 4)
                            lin_t(1).visible = False
                            lin_t(2).visible = False
                            p_p1_t_2({280}, {550}, {10}, {100}, {PictureBoxSizeMode.StretchImage}, {1}, {Color.Transparent}, {94})
                            p_nome_ins(30, 140, 500, 140, Color.Cyan)
                            ' Index order: 1 is "4", 2 "7", 3 "12", 4 "15", 5 "18", 6 "9", 7 "20",
                            ' 8 "3".
                            p_l1_11({30}, {60}, {"4", "7", "12", "15", "18", "9", "20", "3"}, calc_posx(1, 64, 2, 4), calc_posy(400, 60, 2, 4), {New Font("arial", 12 * rsh, FontStyle.Bold)}, {2}, New Integer(0) {}, {Color.Black}, {Color.Transparent})
                            ' The even numbers 4, 12, 18 and 20 are indices 1, 3, 5 and 7. The
                            ' numbers above 10, namely 12, 15, 18 and 20, are 3, 4, 5 and 7. So
                            ' 12, 18 and 20 go in the overlap.
                            att_spost_cart_ins1_ins2_ok({1, 3, 5, 7}, {3, 4, 5, 7}, True)
                        End If
                    Case Is > 1
                        ' As in esercizio01, later steps repeat both lists instead of passing
                        ' zeros.
                        att_spost_cart_ins1_ins2_ok({1, 3, 5, 7}, {3, 4, 5, 7}, True)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons8("Click on the numbers that are even AND greater than 10.", 90, 12, 12, 9, True, "", 3)
                            ' Eight labels here, so the reset loop stops at 8, not 10.
                            For CardIndex = 1 To 8
                                l1_t(CardIndex).BackColor = Color.Transparent
                            Next
                            ' Intersection of the two lists: indices 3, 5 and 7, which are 12, 18
                            ' and 20.
                            att_risposte_l1({3, 5, 7}, True)
                        End If
                    Case Is > 1
                        att_risposte_l1(0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons8("Click on the numbers that are even OR greater than 10.", 90, 12, 12, 9, True, "", 3)
                            For CardIndex = 1 To 8
                                l1_t(CardIndex).BackColor = Color.Transparent
                            Next
                            ' Union of the two lists, 1, 3, 4, 5 and 7. Only 7, 9 and 3, at
                            ' indices 2, 6 and 8, stay unselected.
                            att_risposte_l1({1, 3, 4, 5, 7}, True)
                        End If
                    Case Is > 1
                        att_risposte_l1(0, 0)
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
        ' Hidden return button prepares the screen; shown return button resets n_intervento,
        ' unloads and dispatches the current exercise again.
        Select Case MainForm.ReturnButton.Visible
            Case False
                Preparation.p_schermo()
            Case True
                n_intervento = 0
                ExerciseSession.scarica_tutto()
                ritorno()
        End Select
    End Sub

    Public Sub prep_int()
        ' eserc(1) = 4 and eserc(3) = 3 are the variant counts of those exercises, and esercizio02
        ' has a single one.
        eserc(1) = 4
        eserc(2) = 1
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
        ' With ult_eserc 3, the counter shows 2 at the first exercise and 0 at the third.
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
