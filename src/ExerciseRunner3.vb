''' <summary>
''' Runs a fixed series of decimal place-value exercises. The shared counter esercx picks which
''' exercise body runs, and that body draws its prompt, labels and answer key through helper
''' modules. prep_int enables exercises 1 to 8, sets ult_eserc to 8 and resets esercx, [Variant],
''' sotto_es, sotto_sotto_es and Counter before handing control to Preparation.prep_intervento.
''' ritorno then shows how many exercises remain and dispatches to the matching esercizioNN. Each
''' body acts only when [Variant] is 1: on sub-step 1 it builds the screen and registers its key,
''' while later sub-steps only register the key again. inizio either prepares the screen or, when
''' the return button is visible, clears the session and re-enters ritorno.
''' </summary>
Module ExerciseRunner3
    '1) inizio ESERCIZIO01 DI ExerciseRunner3
    Private Sub esercizio01()
        ' Only variant 1 has content, so for any other [Variant] value this exercise does nothing.
        If [Variant] = 1 Then
            Select Case sotto_es
                Case 1
                    ' Drawing and key setup happen only when memorizza, called with just its last
                    ' argument set to True, returns "inizio"; any other result leaves the screen
                    ' untouched on this pass.
                    If ExerciseSession.memorizza(, , , , , , , , , , , True) = "inizio" Then
                        prep_cons.p_cons8("Find the decomposition corresponding to each number and match the two labels.", 90, 18, 12, 1, True, prep_testo.spieg_ass, 2)
                        ' lab_dx is written in the same order as the left-hand numbers, so
                        ' lab_dx(i) is the decomposition of left label i+1; for example, lab_dx(0)
                        ' "20+4+0.6+0.08" belongs to "24.68".
                        Dim lab_dx As Object = New String() {"20+4+0.6+0.08", "40+6+0.8+0.02", "60+8+0.2+0.04", "80+2+0.4+0,06", "20+8+0.4+0.06"}
                        ' The right column shows lab_dx shuffled as indices 1,4,2,0,3, and the key
                        ' below is exactly these indices plus one, so changing the shuffle means
                        ' changing both arrays together.
                        p_ass_vert_l2_12(10, 160, 70, 180, 30, 320, 80, 14, New String() {"24.68", "46.82", "68.24", "82.46", "28.46"}, New Object() {lab_dx(1), lab_dx(4), lab_dx(2), lab_dx(0), lab_dx(3)}, New Color() {System.Drawing.Color.Yellow}, New Color() {System.Drawing.Color.Magenta})
                        ' Key entry k is the 1-based left position that matches right label k: the
                        ' first right label is lab_dx(1) "40+6+0.8+0.02", which matches left label
                        ' 2, "46.82".
                        att_ass_l2({2, 5, 3, 1, 4})
                    End If
                ' On later sub-steps the same key is registered again without redrawing, so it
                ' must stay identical to the one in Case 1.
                Case Is > 1
                    att_ass_l2({2, 5, 3, 1, 4})
            End Select
        End If
    End Sub
    'FINE ESERCIZIO01 DI ExerciseRunner3

    '2) inizio ESERCIZIO02 DI ExerciseRunner3
    Private Sub esercizio02()
        If [Variant] = 1 Then
            Select Case sotto_es
                Case 1
                    If ExerciseSession.memorizza(, , , , , , , , , , , True) = "inizio" Then
                        prep_cons.p_cons8("Find the decomposition corresponding to each number and match the two labels.", 90, 18, 12, 1, True, prep_testo.spieg_ass, 2)
                        ' lab_dx again follows the left-hand order; for example, "45.08" is
                        ' lab_dx(0), "40+5+0.08".
                        Dim lab_dx As Object = New String() {"40+5+0.08", "40+0,5+0.08", "40+5+0.8", "40+5+0.01", "50+0,4+0.08"}
                        p_ass_vert_l2_12(10, 160, 70, 180, 30, 320, 80, 14, New String() {"45.08", "40.58", "45.8", "45.01", "50.48"}, New Object() {lab_dx(2), lab_dx(0), lab_dx(1), lab_dx(4), lab_dx(3)}, New Color() {System.Drawing.Color.Yellow}, New Color() {System.Drawing.Color.Magenta})
                        ' The shuffle 2,0,1,4,3 plus one gives this key: the first right label,
                        ' lab_dx(2) "40+5+0.8", matches left label 3, "45.8".
                        att_ass_l2({3, 1, 2, 5, 4})
                    End If
                Case Is > 1
                    att_ass_l2({3, 1, 2, 5, 4})
            End Select
        End If
    End Sub
    'FINE ESERCIZIO02 DI ExerciseRunner3

    '3) inizio ESERCIZIO03 DI ExerciseRunner3
    Private Sub esercizio03()
        If [Variant] = 1 Then
            Select Case sotto_es
                Case 1
                    If ExerciseSession.memorizza(, , , , , , , , , , , True) = "inizio" Then
                        prep_cons.p_cons8("Break down the following numbers as in the example.", 90, 18, 12, 6, True, prep_testo.spieg_scrivi, 1)
                        ' The prompt list holds ten entries, and the first is already solved as
                        ' the worked example; calc_posx and calc_posy are each asked for 10
                        ' positions to match.
                        p_t({34}, {400}, {"43.21 = 40+3+0.2+0.01", "34.21 =", "24.31 =", "12.34 =", "42.13 =", "35 =", "3.5 =", "350 =", "30.5 =", "30.50 ="}, ExerciseSession.calc_posx(80, 105, 10, 1), ExerciseSession.calc_posy(110, 45, 10, 1), New Color() {System.Drawing.Color.Yellow}, New Color() {System.Drawing.Color.Black}, {New Font("arial", 18 * rsh, FontStyle.Bold)})
                        ' The nine expected answers pair in order with prompt entries 2 to 10, so
                        ' "30+4+0.2+0.01" goes with "34.21 ="; the last two answers are equal
                        ' because 30.5 and 30.50 decompose the same way.
                        att_scrivi_tab_t_3({"30+4+0.2+0.01", "20+4+0.3+0.01", "10+2+0.3+0.04", "40+2+0.1+0.03", "30+5", "3+0.5", "300+50", "30+0.5", "30+0.5"}, {2, 3, 4, 5, 6, 7, 8, 9, 10}, tt, True)
                    End If
                Case Is > 1
                    ' Later sub-steps call the checker with zeros in place of the answer list and
                    ' positions, so the expected answers appear only in the Case 1 call.
                    att_scrivi_tab_t_3(0, 0, 0, 0)
            End Select
        End If
    End Sub
    'FINE ESERCIZIO03 DI ExerciseRunner3

    '4) inizio ESERCIZIO04 DI ExerciseRunner3
    Private Sub esercizio04()
        If [Variant] = 1 Then
            Select Case sotto_es
                Case 1
                    If ExerciseSession.memorizza(, , , , , , , , , , , True) = "inizio" Then
                        prep_cons.p_cons8("Find the decomposition corresponding to each number and match the two labels.", 90, 18, 12, 1, True, prep_testo.spieg_ass, 2)
                        ' Entries follow the left-hand order: lab_dx(0) belongs to "0.22" and
                        ' lab_dx(3) to "20.22".
                        Dim lab_dx As Object = New String() {"2t+2c", "2tth+2u+2t", "2tth+2u+2t+2c", "2tth+2t+2c", "2tth+2u+2c"}
                        p_ass_vert_l2_12(10, 160, 70, 180, 30, 320, 80, 14, New String() {"0.22", "22.2", "22.22", "20.22", "22.02"}, New Object() {lab_dx(3), lab_dx(0), lab_dx(2), lab_dx(4), lab_dx(1)}, New Color() {System.Drawing.Color.Yellow}, New Color() {System.Drawing.Color.Magenta})
                        ' The shuffle 3,0,2,4,1 plus one gives this key: the first right label,
                        ' lab_dx(3), matches left label 4, "20.22".
                        att_ass_l2({4, 1, 3, 5, 2})
                    End If
                Case Is > 1
                    att_ass_l2({4, 1, 3, 5, 2})
            End Select
        End If
    End Sub
    'FINE ESERCIZIO04 DI ExerciseRunner3

    '5) inizio ESERCIZIO05 DI ExerciseRunner3
    Private Sub esercizio05()
        If [Variant] = 1 Then
            Select Case sotto_es
                Case 1
                    If ExerciseSession.memorizza(, , , , , , , , , , , True) = "inizio" Then
                        prep_cons.p_cons8("Find the decomposition corresponding to each number and match the two labels.", 90, 18, 12, 1, True, prep_testo.spieg_ass, 2)
                        Dim lab_dx As Object = New String() {"3tth+6u", "3tth+6c", "3tth+6t", "3u+6t", "3u+6c"}
                        p_ass_vert_l2_12(10, 160, 70, 180, 30, 320, 80, 14, New String() {"36", "30.06", "30.6", "3.6", "3.06"}, New Object() {lab_dx(3), lab_dx(0), lab_dx(2), lab_dx(4), lab_dx(1)}, New Color() {System.Drawing.Color.Yellow}, New Color() {System.Drawing.Color.Magenta})
                        ' Same rule here: the first shown label, lab_dx(3) "3u+6t", matches left
                        ' label 4, "3.6".
                        att_ass_l2({4, 1, 3, 5, 2})
                    End If
                Case Is > 1
                    att_ass_l2({4, 1, 3, 5, 2})
            End Select
        End If
    End Sub
    'FINE ESERCIZIO05 DI ExerciseRunner3

    '6) inizio ESERCIZIO06 DI ExerciseRunner3
    Private Sub esercizio06()
        If [Variant] = 1 Then
            Select Case sotto_es
                Case 1
                    If ExerciseSession.memorizza(, , , , , , , , , , , True) = "inizio" Then
                        prep_cons.p_cons8("Break down the following numbers as in the example.", 90, 18, 12, 6, True, prep_testo.spieg_scrivi, 1)
                        p_t({34}, {400}, {"13.57 = 1tth+3u+5t+7c", "35.71 =", "57.13 =", "71.35 =", "73.15 =", "67 =", "0.67 =", "60.07 =", "60.70 =", "0.76 ="}, ExerciseSession.calc_posx(80, 105, 10, 1), ExerciseSession.calc_posy(110, 45, 10, 1), New Color() {System.Drawing.Color.Yellow}, New Color() {System.Drawing.Color.Black}, {New Font("arial", 18 * rsh, FontStyle.Bold)})
                        ' Answers pair with prompt entries 2 to 10 in order, so "3tth+5u+7t+1c"
                        ' answers "35.71 =" and "7t+6c" answers "0.76 =".
                        att_scrivi_tab_t_3({"3tth+5u+7t+1c", "5tth+7u+1t+3c", "7tth+1u+3t+5c", "7tth+3u+1t+5c", "6tth+7u", "6t+7c", "6tth+7c", "6tth+7t", "7t+6c"}, {2, 3, 4, 5, 6, 7, 8, 9, 10}, tt, True)
                    End If
                Case Is > 1
                    ' As in the other writing exercise, the expected answers exist only in the
                    ' Case 1 call.
                    att_scrivi_tab_t_3(0, 0, 0, 0)
            End Select
        End If
    End Sub
    'FINE ESERCIZIO06 DI ExerciseRunner3

    '7) inizio ESERCIZIO07 DI ExerciseRunner3
    Private Sub esercizio07()
        If [Variant] = 1 Then
            Select Case sotto_es
                Case 1
                    If ExerciseSession.memorizza(, , , , , , , , , , , True) = "inizio" Then
                        prep_cons.p_cons8("Put the following numbers in order from smallest to largest.", 90, 18, 12, 1, True, prep_testo.spieg_ass, 2)
                        ' The left labels are ranks 1 to 5 and lab_dx is already ascending, so
                        ' lab_dx(i) is the number at rank i+1.
                        Dim lab_dx As Object = New String() {"0.6", "5.5", "44.4", "555.5", "560"}
                        p_ass_vert_l2_12(10, 160, 70, 180, 30, 280, 80, 14, New String() {"1", "2", "3", "4", "5"}, New Object() {lab_dx(4), lab_dx(3), lab_dx(2), lab_dx(1), lab_dx(0)}, New Color() {System.Drawing.Color.Yellow}, New Color() {System.Drawing.Color.Magenta})
                        ' The right column shows lab_dx reversed (indices 4 down to 0), giving key
                        ' 5,4,3,2,1: the first shown label, "560", has rank 5.
                        att_ass_l2({5, 4, 3, 2, 1})
                    End If
                Case Is > 1
                    att_ass_l2({5, 4, 3, 2, 1})
            End Select
        End If
    End Sub
    'FINE ESERCIZIO07 DI ExerciseRunner3

    '8) inizio ESERCIZIO08 DI ExerciseRunner3
    Private Sub esercizio08()
        If [Variant] = 1 Then
            Select Case sotto_es
                Case 1
                    If ExerciseSession.memorizza(, , , , , , , , , , , True) = "inizio" Then
                        prep_cons.p_cons8("Put the following numbers in order from smallest to largest.", 90, 18, 12, 1, True, prep_testo.spieg_ass, 2)
                        ' lab_dx is ascending, so lab_dx(i) holds rank i+1.
                        Dim lab_dx As Object = New String() {"6.7", "7.6", "60.07", "60.7", "67"}
                        p_ass_vert_l2_12(10, 160, 70, 180, 30, 320, 80, 14, New String() {"1", "2", "3", "4", "5"}, New Object() {lab_dx(3), lab_dx(0), lab_dx(2), lab_dx(4), lab_dx(1)}, New Color() {System.Drawing.Color.Yellow}, New Color() {System.Drawing.Color.Magenta})
                        ' The shuffle 3,0,2,4,1 plus one gives this key: the first shown label,
                        ' "60.7", has rank 4.
                        att_ass_l2({4, 1, 3, 5, 2})
                    End If
                Case Is > 1
                    att_ass_l2({4, 1, 3, 5, 2})
            End Select
        End If
    End Sub
    'FINE ESERCIZIO08 DI ExerciseRunner3

    '9) inizio ESERCIZIO09 DI ExerciseRunner3
    Private Sub esercizio09()
    End Sub
    'FINE ESERCIZIO09 DI ExerciseRunner3

    '10) inizio ESERCIZIO10 DI ExerciseRunner3
    Private Sub esercizio10()
    End Sub
    'FINE ESERCIZIO10 DI ExerciseRunner3

    '11) inizio ESERCIZIO11 DI ExerciseRunner3
    Private Sub esercizio11()
    End Sub
    'FINE ESERCIZIO11 DI ExerciseRunner3

    '12) inizio ESERCIZIO12 DI ExerciseRunner3
    Private Sub esercizio12()
    End Sub
    'FINE ESERCIZIO12 DI ExerciseRunner3

    '---------------------------------------------------------------------------------------------------------------
    Public Sub inizio()
        Select Case MainForm.ReturnButton.Visible
            Case False
                ' When the return button is hidden, only screen preparation runs and no exercise
                ' is dispatched from here.
                Preparation.p_schermo()
            Case True
                '-personalizzare le successive assegnazioni a n_intervento in base all'entità dell'arretramento voluto
                n_intervento = 0
                ' The session is cleared first, then ritorno runs the exercise still held in
                ' esercx; this method leaves sotto_es and the other counters as they are.
                ExerciseSession.scarica_tutto()
                ritorno()
        End Select
    End Sub

    Public Sub prep_int()
        ' ---------CARICHIAMO ESERCIZIO PER ESERCIZIO PRESENTI--------------
        'PER NON FAR PRESENTARE ESERCIZIO BASTA TOGLIERE L'ASSEGNAZIONE TRUE
        eserc(1) = 1
        eserc(2) = 1
        eserc(3) = 1
        eserc(4) = 1
        eserc(5) = 1
        eserc(6) = 1
        eserc(7) = 1
        eserc(8) = 1
        ' Flags 9 to 12 are 0, matching exercises 9 to 12, whose bodies are empty.
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0


        ' This must equal the last enabled exercise, because ritorno derives the remaining count
        ' from it.
        ult_eserc = 8    'ASSEGNARE ULTIMO ESERCIZIO DA FARE--------------------------------
        '--------------------------------------------------------------------------------------------

        esercx = 1
        ' The counters are reset to the first exercise, variant and sub-step before control passes
        ' to Preparation.prep_intervento.
        [Variant] = 1
        sotto_es = 1
        sotto_sotto_es = 1
        Counter = 0
        Preparation.prep_intervento()
    End Sub

    ''' <summary>
    ''' Public entry point that gives other modules access to the private ritorno.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub

    Private Sub ritorno()
        ' The remaining count is ult_eserc minus esercx: at esercx = 3 the label shows 5, and on
        ' exercise 8 it shows 0.
        MainForm.conta_es.text = ult_eserc - esercx    'indica numero esercizi DA FARE
        ' An esercx outside 1 to 12 matches no Case, so nothing runs; values 9 to 12 reach empty
        ' bodies.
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
