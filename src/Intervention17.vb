''' <summary>
''' Lesson 17, word problems with two operations using diagrams: the data are dragged into the
''' boxes of the problem's diagram, then its operations are worked out.
''' </summary>
Module Intervention17

    Private Sub esercizio01()
        ' Box 1 hides "8" and wants card 3 + 2 = 5, which holds carte(1) = "8". Box 2 wants card 6
        ' ("6") and box 3 wants card 4 ("5"). The diagram then gives 8 x 6 = 48 and 48 - 5 = 43.
        diagramma("probl_110", {"8", "6", "5"}, {"5", "8", "6"}, {"packets", "biscuits per packet", "biscuits eaten"}, {"x", "-"}, {2, 3, 1})
    End Sub

    Private Sub esercizio02()
        ' 48 and 43 are the results of exercise 1's two operations, in the same order.
        risultati("probl_110", {"48", "43"})
    End Sub

    Private Sub esercizio03()
        ' 3 x 40 = 120 photos in albums, plus 25 loose ones, gives 145. posto {3, 1, 2} sends card
        ' 6 ("3") to box 1, card 4 ("40") to box 2 and card 5 ("25") to box 3.
        diagramma("probl_111", {"3", "40", "25"}, {"40", "25", "3"}, {"albums", "photos per album", "loose photos"}, {"x", "+"}, {3, 1, 2})
    End Sub

    Private Sub esercizio04()
        risultati("probl_111", {"120", "145"})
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
    ''' The diagram of a problem with two operations (also for lessons 26 and 27): the pupil drags
    ''' the numbers carte into the empty boxes, whose hidden texts are dati; box k wants the card
    ''' 3 + posto(k - 1). nomi tells what each box holds, segni are the two operations.
    ''' </summary>
    Public Sub diagramma(chiave As String, dati() As String, carte() As String, nomi() As String, segni() As String, posto() As Integer)
        ' Steps: 1 builds the diagram, 2 and 3 keep the cards draggable, 4 checks the placement
        ' when memorizza returns "ok", and 5 calls fine.
        Select Case sotto_es
            Case 1
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    scarica_es()
                    p_cons8("Read the problem and complete its diagram: drag each number on the right into its box, then press 'Enter'.", 90, 14, 12, 2, True, "Drag each green number into its box of the diagram, then press 'Enter'.", 2)
                    ' Replace turns "probl_110" into "f.i.n.e.110", the same pairing that lesson
                    ' 16 writes out by hand.
                    prep_rtbox.p_rtb(120, 560, 0, 90, Color.Yellow, chiave, chiave.Replace("probl_", "f.i.n.e."))
                    ' the diagram's empty boxes: their text, white on white, is the number that goes
                    ' in them
                    p_l1_11({36}, {90}, dati, {40, 200, 280}, {260, 260, 350}, {New Font("Arial", 14 * rsh, FontStyle.Bold)}, {32}, {1}, {Color.White}, {Color.White})
                    ' The cards are created after the three boxes, so the boxes are labels 1 to 3
                    ' and the cards are labels 4 to 6. Both the +3 offset in step 4 and the list
                    ' given to att_spost_l1 rely on this order.
                    p_l1_11({36}, {90}, carte, {440}, calc_posy(260, 60, 3, 1), {New Font("Arial", 14 * rsh, FontStyle.Bold)}, {32}, {1}, {Color.Black}, {Color.LightGreen})
                    ' the rest of the diagram: what each box holds, the operations and the results
                    p_l1_11({20, 20, 20, 36, 36, 36, 36}, {150, 150, 150, 40, 90, 40, 90}, {nomi(0), nomi(1), nomi(2), segni(0), "?", segni(1), "?"}, {10, 170, 250, 140, 120, 230, 190}, {238, 238, 328, 260, 350, 350, 430}, {New Font("Arial", 10 * rsh, FontStyle.Bold)}, {32}, {0, 0, 0, 1, 1, 1, 1}, {Color.Black}, {Color.Transparent})
                    att_spost_l1({4, 5, 6})
                End If
            Case 2, 3
                att_spost_l1({4, 5, 6})
            Case 4
                If memorizza(, , , , , , , , , , , True) = "ok" Then
                    Dim giuste = 0
                    For CardIndex = 1 To 3
                        ' The loop runs over the boxes. A card counts only if it lies less than 15
                        ' units away vertically and less than 50 horizontally. A card at Left 75
                        ' over a box at Left 40 is 35 off and passes.
                        If Math.Abs(l1_t(CardIndex).Top - l1_t(posto(CardIndex - 1) + 3).Top) < 15 And Math.Abs(l1_t(CardIndex).Left - l1_t(posto(CardIndex - 1) + 3).Left) < 50 Then giuste += 1
                    Next
                    ' One misplaced card is enough to set sotto_es back to 2, where dragging is
                    ' re-armed for another attempt.
                    If giuste <> 3 Then
                        errore()
                        sotto_es = 2
                    Else
                        esatto()
                        p_inizio(5, True)
                    End If
                End If
            Case 5
                If memorizza(, , , , , , , , , , , True) = "inizio" Then fine()
        End Select
    End Sub

    ' the results of the diagram's two operations, written
    Public Sub risultati(chiave As String, risposte() As String)
        ' risposte(0) goes to card 1, the first operation's result, and risposte(1) goes to card
        ' 2, the second operation's result.
        Select Case sotto_es
            Case 1
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    scarica_es()
                    prep_cons.p_cons8("Now work out the two operations that solve the problem and write their results.", 90, 14, 12, 2, True, prep_testo.spieg_scrivi_tab_t_3, 1)
                    prep_rtbox.p_rtb(150, 560, 0, 90, Color.Yellow, chiave, chiave.Replace("probl_", "f.i.n.e."))
                    prep_tx.p_t({35}, {520}, {"Result of the first operation = ", "Result of the second operation = "}, ExerciseSession.calc_posx(20, 0, 2, 1), ExerciseSession.calc_posy(270, 60, 2, 1), {Color.Yellow}, {Color.Black}, {New Font("Arial", 14 * rsh, FontStyle.Bold)})
                    attiva_scrivi.att_scrivi_tab_t_3(risposte, {1, 2}, tt, True)
                End If
            Case Is > 1
                attiva_scrivi.att_scrivi_tab_t_3(0, 0, 0, 0)
        End Select
    End Sub

    Public Sub inizio()
        ' A hidden return button only prepares the screen. Otherwise, after the reset, the current
        ' exercise is run again.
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
        ' Exercises 1 to 4 have one variant each, and ult_eserc 4 counts them.
        eserc(1) = 1
        eserc(2) = 1
        eserc(3) = 1
        eserc(4) = 1
        eserc(5) = 0
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ult_eserc = 4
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
        ' With ult_eserc 4, exercise 2 shows 2 exercises left.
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
