''' <summary>
''' Runs a sequence of abacus and place-value exercises. prep_int fills eserc with per-exercise
''' counts and sets esercx, [Variant] and sotto_es to 1; inizio either calls p_schermo or clears
''' state and calls ritorno; ritorno routes esercx to the matching esercizioNN. Each exercise
''' branches on [Variant] and sotto_es. On sotto_es 1 it asks memorizza for a state, and only when
''' that state equals "inizio" does it build the prompt, the abacus and the answer controls, then
''' hand the expected answer to an att_ routine. Calls with a larger sotto_es build nothing and go
''' straight to the same att_ routine.
''' </summary>
Module AbacusExercises
    Private Sub esercizio01()
        ' Variants 1 to 3 ask what a ten, a hundred and a thousand are made of, in that order.
        Select Case [Variant]
            Case 1, 2, 3
                Select Case sotto_es
                    Case 1
                        ' The returned state is compared with "inizio", so the screen is built
                        ' only in that state; any other result leaves the sub without drawing
                        ' anything.
                        Dim state = memorizza(, , , , , , , , , , , True)
                        If state = "inizio" Then
                            scarica_es()
                            Dim question, hint As String, abacusValue
                            If [Variant] = 1 Then question = "What is a ten made of?"
                            If [Variant] = 2 Then question = "What is a hundred made of?"
                            If [Variant] = 3 Then question = "What is a thousand made of?"
                            hint = "Click on the correct answer written on the buttons at the bottom."
                            p_cons8(question, 70, 18, 12, 1, True, hint, 3)
                            ' Choose picks by [Variant], so variant 2 gives 100 and the abacus
                            ' opens showing a hundred; an index outside 1 to 3 would make Choose
                            ' return Nothing.
                            abacusValue = Choose([Variant], 10, 100, 1000)
                            Call p_abaco(540, 350, 10, 450, 4, 0, abacusValue)
                            Dim fonts(0) As Font
                            fonts(0) = New Font("arial", 14 * rsh, FontStyle.Bold)
                            Dim widths(0) As Integer : widths(0) = 180
                            Dim heights() As Integer : heights = {45}
                            Dim posX = calc_posx(1, 180, 1, 3)
                            ' The buttons are placed against a bottom edge of 598: with the single
                            ' height of 45 the value passed is 553.
                            Dim posY = calc_posy(598 - heights(0), 50, 1, 3)
                            Dim colors(0) As Color : colors(0) = Color.DarkGray
                            ' The three answers keep this fixed order for every variant, so button
                            ' n is the right one for variant n.
                            Dim answers(2) As String : answers(0) = "From ten units" : answers(1) = "From ten tens" : answers(2) = "From ten hundreds"
                            p_c(heights, widths, answers, posX, posY, colors, fonts)
                            ' The correct index equals the variant: variant 3 (a thousand) gives
                            ' 3, which is "From ten hundreds".
                            Dim correct As Integer = Choose([Variant], 1, 2, 3)
                            att_risposta_c(correct, False)
                        End If
                    ' Later sub-steps rebuild nothing and call att_risposta_c directly.
                    Case Is > 1
                        Dim correct
                        att_risposta_c(correct, False)
                End Select
        End Select
    End Sub
    Private Sub esercizio02()
        ' Unlike esercizio01, memorizza is called before the variant switch, so it runs on every
        ' call, including sub-steps above 1.
        Dim state = memorizza(, , , , , , , , , , , True)
        Select Case [Variant]
            Case 1, 2, 3, 4
                Select Case sotto_es
                    Case 1
                        If state = "inizio" Then
                            scarica_es()
                            Dim instruction, explanation As String
                            ' Each variant names one rod, from units for variant 1 up to thousands
                            ' for variant 4.
                            If [Variant] = 1 Then
                                instruction = "Put one bead on the units rod and then press the 'Enter' key (read the instructions beside)."
                            End If
                            If [Variant] = 2 Then
                                instruction = "Put one bead on the tens rod."
                            End If
                            If [Variant] = 3 Then
                                instruction = "Put one bead on the hundreds rod."
                            End If
                            If [Variant] = 4 Then
                                instruction = "Put one bead on the thousands rod."
                            End If
                            explanation = spieg_abaco
                            p_cons8(instruction, 90, 18, 12, 9, True, explanation, 3)
                            ' The abacus starts at 0, so the single bead the child places is the
                            ' whole value checked.
                            p_abaco(540, 350, 10, 450, 4, 0, 0)
                            Dim targetValue
                            ' The target grows tenfold with each variant: variant 3 asks for one
                            ' bead on the hundreds rod, so the value checked is 100.
                            If [Variant] = 1 Then
                                targetValue = 1
                            End If
                            If [Variant] = 2 Then
                                targetValue = 10
                            End If
                            If [Variant] = 3 Then
                                targetValue = 100
                            End If
                            If [Variant] = 4 Then
                                targetValue = 1000
                            End If
                            att_abaco_mod_ok(targetValue, 4, 0)
                        End If
                    Case Is > 1
                        ' Later sub-steps pass the shared num, because targetValue exists only
                        ' inside the first branch.
                        att_abaco_mod_ok(num, 4, 0)
                End Select
        End Select
    End Sub
    Private Sub esercizio03()
        Select Case [Variant]
            Case 1, 2, 3, 4, 5, 6, 7, 8
                Select Case sotto_es
                    Case 1
                        Dim state = memorizza(, , , , , , , , , , , True)
                        If state = "inizio" Then
                            ' spazi stays empty and is passed where other exercises pass a hint
                            ' text.
                            Dim instruction, spazi As String, shownNumber As Object
                            If [Variant] = 1 Then instruction = "Write the number represented on the abacus (8 times) and then press 'Enter'."
                            If [Variant] > 1 Then instruction = "Write the number represented on the abacus and then press 'Enter'."
                            spazi = ""
                            p_cons8(instruction, 70, 18, 12, 8, True, spazi, 2)
                            ' These are the same eight numbers used in esercizio04; for example,
                            ' variant 4 shows 210, and variants 5 to 8 give 2000, 2100, 2010 and
                            ' 2001.
                            shownNumber = Choose([Variant], 27, 20, 200, 210, 2000, 2100, 2010, 2001)
                            ' Only variant 1 calls p_abaco; variants 2 to 8 pass pt to
                            ' abaco_rappr_num with the new number instead.
                            If [Variant] = 1 Then
                                p_abaco(540, 350, 10, 450, 4, 0, shownNumber)
                            End If
                            If [Variant] > 1 Then
                                abaco_rappr_num(pt, 4, 0, shownNumber)
                            End If
                            lt(5).Visible = False
                            ' t1_t(1) is cleared and set to white before p_t1_10 lays out the
                            ' single text box, then focused so typing goes there at once.
                            t1_t(1).text = "" : t1_t(1).backcolor = Color.White
                            Dim foreColors(0) As Color : foreColors(0) = Color.Black
                            Dim fonts(0) As Font
                            fonts(0) = New Font("arial", 18 * rsh, FontStyle.Bold)
                            Dim widths(0) As Integer : widths(0) = 80
                            Dim heights(0) As Integer : heights(0) = 40
                            Dim lefts(0) As Integer : lefts(0) = 200
                            Dim tops(0) As Integer : tops(0) = 550
                            Dim backColors(0) As Color : backColors(0) = Color.White
                            Dim texts(0) As String : texts(0) = ""
                            p_t1_10(heights, widths, texts, lefts, tops, backColors, foreColors, fonts)
                            t1_t(1).Focus()
                            ' shownNumber is both the value drawn on the abacus and the answer the
                            ' typed text is checked against.
                            att_scrivi_etich_t_3(shownNumber, False, t1_t(1))
                        End If
                    Case Is > 1
                        Dim expected
                        att_scrivi_etich_t_3(expected, False, t1_t(1))
                End Select
        End Select
    End Sub
    Private Sub esercizio04()
        Select Case [Variant]
            Case 1, 2, 3, 4, 5, 6, 7, 8
                Select Case sotto_es
                    Case 1
                        Dim state = memorizza(, , , , , , , , , , , True)
                        If state = "inizio" Then
                            Dim question As String, spazi As String, shownNumber As Object, answerA As String, answerB As String, answerC As String
                            question = "How do you read the number represented on the abacus? Choose one of the 3 answers written at the bottom (8 times)."
                            spazi = ""
                            ' Only variant 1 writes the question through p_cons8; variants 2 to 8
                            ' skip that call.
                            If [Variant] = 1 Then
                                p_cons8(question, 80, 16, 12, 4, True, spazi, 2)
                            End If
                            shownNumber = Choose([Variant], 27, 20, 200, 210, 2000, 2100, 2010, 2001)
                            If [Variant] = 1 Then
                                p_abaco(540, 350, 10, 450, 4, 0, shownNumber)
                            End If
                            If [Variant] > 1 Then
                                abaco_rappr_num(pt, 4, 0, shownNumber)
                            End If
                            lt(5).Visible = False
                            ' CardTiles 1 through 80 are hidden before the answer buttons are
                            ' placed.
                            For CardIndex = 1 To 80 : CardTiles(CardIndex).visible = False : Next
                            ' For each of the eight variants, answerA is the correct reading of
                            ' shownNumber, while answerB and answerC are wrong readings built from
                            ' the same digits.
                            answerA = Choose([Variant], "twenty‑seven", "twenty", "two hundred", "two hundred ten", "two thousand", "two thousand one hundred", "two thousand ten", "two thousand one")
                            answerB = Choose([Variant], "two hundred seventy", "two", "twenty", "two hundred one", "two hundred", "two thousand one", "two thousand one hundred", "two thousand ten")
                            answerC = Choose([Variant], "seventy‑two", "two hundred", "two", "two thousand ten", "twenty", "two thousand ten", "two thousand one", "two thousand one hundred")
                            Dim answers As Object
                            ' The order changes per variant so the correct button moves; for
                            ' example, variant 2 puts answerA third.
                            If [Variant] = 1 Then answers = New Object() {answerA, answerB, answerC}
                            If [Variant] = 2 Then answers = New Object() {answerB, answerC, answerA}
                            If [Variant] = 3 Then answers = New Object() {answerB, answerA, answerC}
                            If [Variant] = 4 Then answers = New Object() {answerB, answerA, answerC}
                            If [Variant] = 5 Then answers = New Object() {answerA, answerB, answerC}
                            If [Variant] = 6 Then answers = New Object() {answerB, answerC, answerA}
                            If [Variant] = 7 Then answers = New Object() {answerB, answerA, answerC}
                            If [Variant] = 8 Then answers = New Object() {answerA, answerB, answerC}
                            Dim fonts(0) As Font
                            fonts(0) = New Font("arial", 12 * rsh, FontStyle.Bold)
                            Dim widths(0) As Integer : widths(0) = 185
                            Dim heights(0) As Integer : heights(0) = 60
                            Dim posX = calc_posx(1, 185, 1, 3)
                            Dim posY = calc_posy(535, 60, 1, 3)
                            Dim colors(0) As Color : colors(0) = Color.DarkGray
                            p_c(heights, widths, answers, posX, posY, colors, fonts)
                            ' The index is the position of answerA in the array above: variant 2
                            ' {B,C,A} gives 3, variant 3 {B,A,C} gives 2 and variant 8 {A,B,C}
                            ' gives 1. Change this table together with those arrays.
                            Dim correct = Choose([Variant], 1, 3, 2, 2, 1, 3, 2, 1)
                            att_risposta_c(correct, False)
                        End If
                    Case Is > 1
                        ' The same table is repeated so that later sub-steps check the same button
                        ' position.
                        Dim correct = Choose([Variant], 1, 3, 2, 2, 1, 3, 2, 1)
                        att_risposta_c(correct, False)
                End Select
        End Select
    End Sub
    Private Sub esercizio05()
        ' As in esercizio02, memorizza runs before the switch on every call.
        Dim state = memorizza(, , , , , , , , , , , True)
        Select Case [Variant]
            Case 1, 2, 3, 4, 5, 6, 7, 8
                Select Case sotto_es
                    Case 1
                        If state = "inizio" Then
                            Dim instruction As String, explanation As String
                            instruction = "Represent on the abacus the number written in the white label and then press 'Enter'."
                            explanation = spieg_abaco
                            ' Only variant 1 shows the instruction and builds the abacus at 0;
                            ' variants 2 to 8 reset it to 0 through abaco_rappr_num instead.
                            If [Variant] = 1 Then
                                p_cons8(instruction, 70, 18, 12, 5, True, explanation, 3)
                            End If
                            If [Variant] = 1 Then
                                p_abaco(540, 350, 10, 450, 4, 0, 0)
                            End If
                            If [Variant] > 1 Then
                                abaco_rappr_num(pt, 4, 0, 0)
                            End If
                            MainForm.ok.Visible = True
                            ' num is the target; for example, variant 6 gives 1200. It is the
                            ' number shown in the white label and the value the abacus must reach.
                            num = Choose([Variant], 46, 40, 400, 310, 3000, 1200, 3030, 3003)
                            lt(6).visible = False
                            Dim borderStyles() As Integer : borderStyles = {2}
                            Dim textAligns() As Integer : textAligns = {1}
                            Dim foreColors(0) As Color : foreColors(0) = Color.Black
                            Dim fonts(0) As Font
                            fonts(0) = New Font("arial", 18 * rsh, FontStyle.Bold)
                            Dim widths(0) As Integer : widths(0) = 70
                            Dim heights(0) As Integer : heights(0) = 45
                            Dim lefts(0) As Integer : lefts(0) = 200
                            Dim tops(0) As Integer : tops(0) = 530
                            Dim backColors(0) As Color : backColors(0) = Color.White
                            Dim values(0) As Integer
                            ' num goes into a one-item Integer array because p_l takes arrays of
                            ' values.
                            values(0) = num

                            p_l(heights, widths, values, lefts, tops, backColors, fonts, borderStyles, textAligns, foreColors)
                            lt(5).BringToFront()

                            ' The same num shown in the label is passed as the value the abacus
                            ' must reach.
                            att_abaco_mod_ok(num, 4, 0)
                        End If
                    Case Is > 1
                        Dim expected As Object
                        att_abaco_mod_ok(expected, 4, 0)
                End Select
        End Select
    End Sub
    Private Sub esercizio06()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim state = memorizza(, , , , , , , , , , , True)
                        If state = "inizio" Then
                            ' In this Dim, instruction and hint are both String, posX and posY are
                            ' both Object, and heights and widths are both one-item Integer
                            ' arrays.
                            Dim instruction, hint As String, posX, posY As Object, cardTexts() As String, heights(0), widths(0) As Integer
                            instruction = "Write the number in words as in the example. Press 'Enter' to move to the next card."
                            hint = "You must pay close attention to pressing the correct letters on the keyboard because every typing error is recorded immediately and the writing does not continue until the required character is pressed. When a card is completed you must press 'Enter' to move to the next one."
                            p_cons8(instruction, 90, 18, 12, 6, True, hint, 1)
                            posX = calc_posx(43, 68, 10, 1)
                            posY = calc_posy(100, 50, 10, 1)
                            ' There are ten cards. The first, "4=four", is a finished example; the
                            ' other nine end in "=" for the child to complete.
                            cardTexts = {"4=four", "132=", "300=", "410=", "7000=", "1415=", "2200=", "6010=", "3007=", "6501="}
                            Dim foreColors(0) As Color : foreColors(0) = Color.Black
                            Dim fonts(0) As Font
                            fonts(0) = New Font("courier new", 16 * rsh, FontStyle.Bold)
                            ' A single height and width serve all ten cards.
                            heights(0) = 30 : widths(0) = 430
                            Dim backColors(0) As Color : backColors(0) = Color.Yellow
                            p_t(heights, widths, cardTexts, posX, posY, backColors, foreColors, fonts)
                            Dim answers() As String
                            ' answers and cardNumbers pair up by position: answers(0) belongs to
                            ' card 2 ("132=") and answers(8) to card 10 ("6501="). The example
                            ' card 1 has no entry, and both arrays hold nine items.
                            answers = {"one hundred thirty‑two", "three hundred", "four hundred ten", "seven thousand", "one thousand four hundred fifteen", "two thousand two hundred", "six thousand ten", "three thousand seven", "six thousand five hundred one"}
                            Dim cardNumbers() As Integer
                            cardNumbers = {2, 3, 4, 5, 6, 7, 8, 9, 10}
                            att_scrivi_tab_t_3(answers, cardNumbers, tt, True)
                        End If
                    Case Is > 1
                        ' Later sub-steps pass zeros for all four arguments.
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub
    Private Sub esercizio07()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim state = memorizza(, , , , , , , , , , , True)
                        If state = "inizio" Then
                            ' Mirrors esercizio06 with the roles swapped: the cards show words and
                            ' the answers are digits.
                            Dim instruction, hint As String, posX, posY As Object, cardTexts() As String, heights(0), widths(0) As Integer
                            instruction = "Write the number in digits as in the example."
                            hint = ""
                            p_cons8(instruction, 90, 18, 12, 7, True, hint, 1)
                            posX = calc_posx(43, 68, 10, 1)
                            posY = calc_posy(100, 50, 10, 1)
                            ' Card 1, "two = 2", is the finished example and has no entry in
                            ' answers.
                            cardTexts = {"two = 2", "one hundred twenty‑three =", "one hundred =", "one hundred ten =", "six thousand =", "two thousand three hundred nineteen =", "three thousand four hundred =", "four thousand twenty =", "two thousand six =", "four thousand three hundred three ="}
                            Dim foreColors(0) As Color : foreColors(0) = Color.Black
                            Dim fonts(0) As Font
                            fonts(0) = New Font("courier new", 16 * rsh, FontStyle.Bold)
                            heights(0) = 30 : widths(0) = 430
                            Dim backColors(0) As Color : backColors(0) = Color.Yellow
                            p_t(heights, widths, cardTexts, posX, posY, backColors, foreColors, fonts)
                            Dim answers() As String
                            ' The pairing is the same as in esercizio06: "123" goes to card 2 and
                            ' "4303" to card 10.
                            answers = {"123", "100", "110", "6000", "2319", "3400", "4020", "2006", "4303"}
                            Dim cardNumbers() As Integer
                            cardNumbers = {2, 3, 4, 5, 6, 7, 8, 9, 10}
                            att_scrivi_tab_t_3(answers, cardNumbers, tt, True)
                        End If
                    Case Is > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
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
        ' Select Case True runs the first Case whose condition holds; the two conditions are
        ' opposites, so exactly one branch runs.
        Select Case True
            Case MainForm.ReturnButton.Visible = False
                p_schermo()
            Case MainForm.ReturnButton.Visible = True
                ' When ReturnButton is visible, n_intervento is reset to 0 and scarica_tutto runs
                ' before ritorno redraws the current exercise.
                n_intervento = 0
                scarica_tutto()
                ritorno()
        End Select
    End Sub
    Public Sub prep_int()
        ' Each entry matches the number of variants the corresponding esercizioNN accepts: 3 for
        ' esercizio01 (Case 1, 2, 3), 4 for esercizio02, 8 for esercizio03 to esercizio05, 1 for
        ' esercizio06 and esercizio07, and 0 for the empty esercizio08 to esercizio12.
        eserc(1) = 3
        eserc(2) = 4
        eserc(3) = 8
        eserc(4) = 8
        eserc(5) = 8
        eserc(6) = 1
        eserc(7) = 1
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ' 7 is the highest exercise number with a nonzero count.
        ult_eserc = 7
        ' Sets the starting position (exercise 1, variant 1, sub-step 1) before
        ' Preparation.prep_intervento is called last.
        esercx = 1
        [Variant] = 1
        sotto_es = 1
        sotto_sotto_es = 1
        Counter = 0
        Preparation.prep_intervento()
    End Sub
    Public Sub ritorno_int()
        ' A public entry point that reaches the private ritorno.
        ritorno()
    End Sub
    Private Sub ritorno()
        Dim counterLabel = MainForm.conta_es
        ' The label shows how many exercises follow the current one: with esercx 1 and ult_eserc 7
        ' it reads 6, and on exercise 7 it reads 0.
        counterLabel.text = ult_eserc - esercx
        ' An esercx outside 1 to 12 matches no Case, so nothing runs.
        Select Case esercx
            Case 1 : esercizio01()
            Case 2 : esercizio02()
            Case 3 : esercizio03()
            Case 4 : esercizio04()
            Case 5 : esercizio05()
            Case 6 : esercizio06()
            Case 7 : esercizio07()
            Case 8 : esercizio08()
            Case 9 : esercizio09()
            Case 10 : esercizio10()
            Case 11 : esercizio11()
            Case 12 : esercizio12()
        End Select
    End Sub
End Module
