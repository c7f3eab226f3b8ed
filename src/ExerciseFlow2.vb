''' <summary>
''' Lesson 40, recognizing angles: acute, right, obtuse, straight, concave and full angles drawn on
''' the sheet, picked out and matched with their measures.
''' </summary>
Module ExerciseFlow2

    ''' <summary>
    ''' Five Variants share one sheet of six angles, and each asks about one kind of angle, answered
    ''' by clicking one of six numbered buttons. Only Variant 1 draws the sheet. Later Variants draw
    ''' nothing and rely on the figures still being on screen. That holds when they are reached
    ''' through fine, since fine calls scarica_es only when esercx moves on to the next exercise.
    ''' </summary>
    Private Sub esercizio01()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        ' With True in position 12, memorizza returns the kind of the stored event
                        ' without changing it. Only an "inizio" event builds the step, and fine
                        ' stores one before moving on, so events of another kind never redraw the
                        ' sheet.
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            ' Hides and resets every control but the frame, and sets N_PUNTI and
                            ' the card counters to 0, so the sheet is built on an empty area
                            ' whatever ran before.
                            scarica_es()
                            p_foglio_dis_6(320, 560, 0, 100, Color.White, True)
                            ' Each angle list begins with two points 50 pixels apart on one
                            ' horizontal line, here (90,90) and (140,90), and its last point fixes
                            ' the other arm. (58,52) lies 32 left of and 38 above (90,90), more
                            ' than a right angle from the arm toward (140,90), which is why the
                            ' obtuse question keys figure 1.
                            p_pol_bis({90, 140, 139, 136, 132, 126, 119, 111, 102, 93, 83, 74, 66, 58}, {90, 90, 81, 72, 63, 56, 49, 45, 42, 40, 40, 43, 46, 52}, Color.Blue, 3)
                            ' The last point (312,52) lies 32 right of and 38 above (280,90), less
                            ' than a right angle from the horizontal arm, so figure 2 is the acute
                            ' one.
                            p_pol_bis({280, 330, 330, 329, 329, 328, 327, 325, 324, 322, 320, 317, 315, 312}, {90, 90, 86, 83, 79, 76, 72, 69, 66, 63, 60, 57, 54, 52}, Color.Blue, 3)
                            ' The points go right round (470,90) and return to (520,90): the full
                            ' angle, figure 3.
                            p_pol_bis({470, 520, 513, 495, 470, 445, 427, 420, 427, 445, 470, 495, 513, 520}, {90, 90, 65, 47, 40, 47, 65, 90, 115, 133, 140, 133, 115, 90}, Color.Blue, 3)
                            ' The end point (90,180) lies straight above (90,230): the right
                            ' angle, figure 4.
                            p_pol_bis({90, 140, 140, 138, 136, 133, 130, 125, 120, 115, 109, 103, 97, 90}, {230, 230, 223, 217, 211, 205, 200, 195, 190, 187, 184, 182, 180, 180}, Color.Blue, 3)
                            ' The points pass over the top and round the left side, and end at
                            ' (263,277) below the vertex (280,230): more than a straight angle, so
                            ' figure 5 is concave.
                            p_pol_bis({280, 330, 327, 317, 303, 286, 268, 251, 239, 231, 230, 236, 247, 263}, {230, 230, 212, 197, 186, 180, 182, 189, 202, 218, 237, 254, 268, 277}, Color.Blue, 3)
                            ' The end point (420,230) lies on the horizontal through (470,230),
                            ' opposite the first arm: the straight angle, figure 6.
                            p_pol_bis({470, 520, 518, 513, 505, 495, 483, 470, 457, 445, 435, 427, 422, 420}, {230, 230, 217, 205, 195, 187, 182, 180, 182, 187, 195, 205, 217, 230}, Color.Blue, 3)
                            ' Numbers stand at (20,20), (210,20) and (400,20), then at (20,160),
                            ' (210,160) and (400,160), so the figures are numbered row by row, top
                            ' row first.
                            p_testo3_7({20, 210, 400, 20, 210, 400}, {20, 20, 20, 160, 160, 160}, {"1", "2", "3", "4", "5", "6"}, {New Font("arial", 18 * rsh, FontStyle.Bold)}, {Brushes.Black})
                            p_cons8("These are six angles. Which angle is acute (smaller than a right angle)? Indicate it with a click.", 90, 14, 12, 1, True, "", 3)
                            ' calc_posx(20, 90, 1, 6) gives x 20, 110, 200, 290, 380, 470, and
                            ' calc_posy(430, 0, 1, 6) gives y 430 six times: one row of six
                            ' choices below the sheet, labelled like the figures.
                            SetupChoices({50}, {80}, calc_posx(20, 90, 1, 6), calc_posy(430, 0, 1, 6), 18, {"1", "2", "3", "4", "5", "6"})
                            att_risposte_c({2}, True)
                        End If
                    Case Is > 1
                        ' Only the step 1 call carries a key. Later steps of the same Variant pass
                        ' zeros.
                        att_risposte_c(0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
        
                            p_cons8("Which angle is right? Indicate it with a click.", 90, 14, 12, 1, True, "", 3)
                            SetupChoices({50}, {80}, calc_posx(20, 90, 1, 6), calc_posy(430, 0, 1, 6), 18, {"1", "2", "3", "4", "5", "6"})
                            ' Key {4}: the arm ending at (90,180) straight above (90,230).
                            att_risposte_c({4}, True)
                        End If
                    Case Is > 1
                        att_risposte_c(0, 0)
                End Select
            Case 3
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
        
                            p_cons8("Which angle is obtuse (between a right angle and a straight angle)? Indicate it with a click.", 90, 14, 12, 1, True, "", 3)
                            SetupChoices({50}, {80}, calc_posx(20, 90, 1, 6), calc_posy(430, 0, 1, 6), 18, {"1", "2", "3", "4", "5", "6"})
                            ' Key {1}: the arm ending at (58,52), past a right angle.
                            att_risposte_c({1}, True)
                        End If
                    Case Is > 1
                        att_risposte_c(0, 0)
                End Select
            Case 4
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
        
                            p_cons8("Which angle is straight? Indicate it with a click.", 90, 14, 12, 1, True, "", 3)
                            SetupChoices({50}, {80}, calc_posx(20, 90, 1, 6), calc_posy(430, 0, 1, 6), 18, {"1", "2", "3", "4", "5", "6"})
                            ' Key {6}: the arms lying on one horizontal line.
                            att_risposte_c({6}, True)
                        End If
                    Case Is > 1
                        att_risposte_c(0, 0)
                End Select
            Case 5
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
        
                            p_cons8("Which angle is full? Indicate it with a click.", 90, 14, 12, 1, True, "", 3)
                            SetupChoices({50}, {80}, calc_posx(20, 90, 1, 6), calc_posy(430, 0, 1, 6), 18, {"1", "2", "3", "4", "5", "6"})
                            ' Key {3}: the points that return to their start.
                            att_risposte_c({3}, True)
                        End If
                    Case Is > 1
                        att_risposte_c(0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' A single matching step with no Variants: six yellow angle names and six green measures. The
    ''' same key is passed on entry and on every later step, so both calls must change together.
    ''' </summary>
    Private Sub esercizio02()
        Select Case sotto_es
            Case 1
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    scarica_es()
                    p_cons8("Match each angle with its measure.", 90, 14, 12, 1, True, spieg_ass, 2)
                    ' green card k goes beside yellow card chiave(k)
                    p_ass_vert_l2_12(10, 180, 150, 220, 36, 340, 70, 14, {"acute angle =", "right angle =", "obtuse angle =", "straight angle =", "concave angle =", "full angle ="}, {"180°", "less than 90°", "360°", "90°", "more than 180°", "between 90° and 180°"}, {Color.Yellow}, {Color.LawnGreen})
                    ' Tracing the key {4, 1, 6, 2, 5, 3}: green 1 "180°" goes beside yellow 4
                    ' "straight angle", green 2 "less than 90°" beside yellow 1 "acute angle",
                    ' green 3 "360°" beside yellow 6 "full angle", green 4 "90°" beside yellow 2,
                    ' green 5 beside yellow 5 "concave angle", and green 6 "between 90° and 180°"
                    ' beside yellow 3 "obtuse angle".
                    att_ass_l2({4, 1, 6, 2, 5, 3})
                End If
            Case Is > 1
                att_ass_l2({4, 1, 6, 2, 5, 3})
        End Select
    End Sub

    ''' <summary>
    ''' Redraws the same six angles as exercise 1, because fine clears the area on entering a new
    ''' exercise. Then it asks for groups, so several figures count as right at once.
    ''' </summary>
    Private Sub esercizio03()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_foglio_dis_6(320, 560, 0, 100, Color.White, True)
                            p_pol_bis({90, 140, 139, 136, 132, 126, 119, 111, 102, 93, 83, 74, 66, 58}, {90, 90, 81, 72, 63, 56, 49, 45, 42, 40, 40, 43, 46, 52}, Color.Blue, 3)
                            p_pol_bis({280, 330, 330, 329, 329, 328, 327, 325, 324, 322, 320, 317, 315, 312}, {90, 90, 86, 83, 79, 76, 72, 69, 66, 63, 60, 57, 54, 52}, Color.Blue, 3)
                            p_pol_bis({470, 520, 513, 495, 470, 445, 427, 420, 427, 445, 470, 495, 513, 520}, {90, 90, 65, 47, 40, 47, 65, 90, 115, 133, 140, 133, 115, 90}, Color.Blue, 3)
                            p_pol_bis({90, 140, 140, 138, 136, 133, 130, 125, 120, 115, 109, 103, 97, 90}, {230, 230, 223, 217, 211, 205, 200, 195, 190, 187, 184, 182, 180, 180}, Color.Blue, 3)
                            p_pol_bis({280, 330, 327, 317, 303, 286, 268, 251, 239, 231, 230, 236, 247, 263}, {230, 230, 212, 197, 186, 180, 182, 189, 202, 218, 237, 254, 268, 277}, Color.Blue, 3)
                            p_pol_bis({470, 520, 518, 513, 505, 495, 483, 470, 457, 445, 435, 427, 422, 420}, {230, 230, 217, 205, 195, 187, 182, 180, 182, 187, 195, 205, 217, 230}, Color.Blue, 3)
                            p_testo3_7({20, 210, 400, 20, 210, 400}, {20, 20, 20, 160, 160, 160}, {"1", "2", "3", "4", "5", "6"}, {New Font("arial", 18 * rsh, FontStyle.Bold)}, {Brushes.Black})
                            p_cons8("Look again at the six angles. Which are convex, that is, not greater than a straight angle?", 90, 14, 12, 1, True, "", 3)
                            SetupChoices({50}, {80}, calc_posx(20, 90, 1, 6), calc_posy(430, 0, 1, 6), 18, {"1", "2", "3", "4", "5", "6"})
                            ' Convex: figures 1, 2, 4 and 6, which are obtuse, acute, right and
                            ' straight by the keys of exercise 1. The straight angle counts as
                            ' convex here.
                            att_risposte_c({1, 2, 4, 6}, True)
                        End If
                    Case Is > 1
                        att_risposte_c(0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
        
                            p_cons8("Which are concave, that is, greater than a straight angle?", 90, 14, 12, 1, True, "", 3)
                            SetupChoices({50}, {80}, calc_posx(20, 90, 1, 6), calc_posy(430, 0, 1, 6), 18, {"1", "2", "3", "4", "5", "6"})
                            ' The key {3, 5} puts the full angle, figure 3, together with the
                            ' concave one, figure 5.
                            att_risposte_c({3, 5}, True)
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

    ''' <summary>
    ''' ReturnButton.Visible picks the path. When it is hidden, Preparation.p_schermo builds the
    ''' screen. When it is shown, n_intervento goes to 0 and scarica_tutto empties the frame, the
    ''' event memory, eserc and the counters before ritorno runs.
    ''' </summary>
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
    ''' eserc(k) is the number of Variants of exercise k, and fine reads it. eserc(1) = 5 matches
    ''' the five Variants of esercizio01, eserc(2) = 1 the single matching step, and eserc(3) = 2
    ''' the convex and concave questions.
    ''' </summary>
    Public Sub prep_int()
        eserc(1) = 5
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
        ' With ult_eserc 3, fine ends the lesson as soon as esercx reaches 4.
        ult_eserc = 3
        esercx = 1
        ' The lesson starts at exercise 1, Variant 1, step 1 before Preparation.prep_intervento
        ' runs.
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
        ' Shows how many exercises follow the current one. With ult_eserc 3 and esercx 1 it reads
        ' 2, and it reads 0 during the last exercise. The integer becomes text on assignment.
        MainForm.conta_es.Text = ult_eserc - esercx
        ' esercx picks the exercise, and each exercise then reads [Variant] and sotto_es for
        ' itself.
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
