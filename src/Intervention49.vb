''' <summary>
''' Lesson 49, classifying angles: each measure named, the obtuse ones picked out, and the angles
''' sorted into convex ones and ones greater than a right angle.
''' </summary>
Module Intervention49

    ''' <summary>
    ''' Sub-step 1 builds the screen once memorizza returns "inizio". Later sub-steps only call the
    ''' checker with zeros.
    ''' </summary>
    Private Sub esercizio01()
        Select Case sotto_es
            Case 1
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    scarica_es()
                    p_cons8("Write what kind of angle each one is: acute, right, obtuse, straight, concave or full.", 90, 14, 12, 1, True, spieg_scrivi_tab_t_3, 1)
                    p_t({38}, {400}, {"An angle of 35° is ", "An angle of 90° is ", "An angle of 120° is ", "An angle of 180° is ", "An angle of 270° is ", "An angle of 360° is "}, calc_posx(60, 0, 6, 1), calc_posy(120, 55, 6, 1), {Color.Yellow}, {Color.Black}, {New Font("arial", 16 * rsh, FontStyle.Bold)})
                    ' The six words pair with text boxes 1 to 6 by position. So 270° must be
                    ' answered "concave" and 360° "full".
                    att_scrivi_tab_ucase_t_3({"acute", "right", "obtuse", "straight", "concave", "full"}, {1, 2, 3, 4, 5, 6}, tt, True)
                End If
            Case Is > 1
                att_scrivi_tab_ucase_t_3(0, 0, 0, 0)
        End Select
    End Sub

    Private Sub esercizio02()
        Select Case sotto_es
            Case 1
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    scarica_es()
                    p_cons8("Which of these measures are obtuse angles? Indicate them with a click.", 90, 14, 12, 1, True, "", 3)
                    ' obtuse: between 90 and 180, so 100, 150 and 179
                    SetupChoices({45}, {150}, calc_posx(60, 160, 2, 3), calc_posy(150, 70, 2, 3), 18, {"45°", "100°", "90°", "150°", "200°", "179°"})
                    ' Indices count the six measures in the order they are listed, two rows of
                    ' three. So 2, 4 and 6 are 100°, 150° and 179°, while 90° and 200° at 3 and 5
                    ' are left out.
                    att_risposte_c({2, 4, 6}, True)
                End If
            Case Is > 1
                att_risposte_c(0, 0)
        End Select
    End Sub

    Private Sub esercizio03()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Put the convex angles (not greater than a straight angle) in set A and the angles greater than a right angle in set B.", 100, 12, 12, 9, True, spieg_spost_im_ins1_ok, 1)
                            ' Draws the two sets as ellipses, one outlined in red and one in deep
                            ' sky blue.
                            p_2elliss(10, 190, 100, 100, 260, 260, 360, 360, Color.Red, Color.DeepSkyBlue, 4)
                            lin_t(1).visible = False
                            lin_t(2).visible = False
                            p_p1_t_2({280}, {550}, {10}, {100}, {PictureBoxSizeMode.StretchImage}, {1}, {Color.Transparent}, {94})
                            p_nome_ins(30, 140, 500, 140, Color.Cyan)
                            p_l1_11({30}, {70}, {"30°", "90°", "120°", "180°", "210°", "300°"}, calc_posx(1, 74, 2, 3), calc_posy(400, 60, 2, 3), {New Font("arial", 12 * rsh, FontStyle.Bold)}, {2}, New Integer(0) {}, {Color.Black}, {Color.Transparent})
                            ' Set A takes labels 1 to 4 (30°, 90°, 120°, 180°), the angles up to a
                            ' straight angle. Set B takes labels 3 to 6 (120°, 180°, 210°, 300°),
                            ' those above 90°. Labels 3 and 4 belong in both.
                            att_spost_cart_ins1_ins2_ok({1, 2, 3, 4}, {3, 4, 5, 6}, True)
                        End If
                    Case Is > 1
                        ' Unlike the other exercises, later sub-steps pass the same two arrays
                        ' again rather than zeros.
                        att_spost_cart_ins1_ins2_ok({1, 2, 3, 4}, {3, 4, 5, 6}, True)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            ' Variant 2 creates no labels and calls no scarica_es. It works on the
                            ' six angle labels left by Variant 1 and resets their background to
                            ' transparent first.
                            p_cons8("Click on the angles that are convex AND greater than a right angle.", 90, 12, 12, 9, True, "", 3)
                            For CardIndex = 1 To 6
                                l1_t(CardIndex).BackColor = Color.Transparent
                            Next
                            ' Labels 3 and 4, that is 120° and 180°, are the two that lay in both
                            ' sets in Variant 1.
                            att_risposte_l1({3, 4}, True)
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
    ''' eserc(3) is 2 because exercise 3 has two Variant branches. The other two exercises have one
    ''' each.
    ''' </summary>
    Public Sub prep_int()
        eserc(1) = 1
        eserc(2) = 1
        eserc(3) = 2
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
        ' Reads 2 on the first exercise and 0 on the third, as ult_eserc is 3.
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
