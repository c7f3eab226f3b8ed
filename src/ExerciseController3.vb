''' <summary>
''' Runs six decimal counting drills. Each drill shows a 5-by-5 table: the first column holds
''' starting numbers, and the learner fills the other cells by repeatedly adding or subtracting one
''' cent, one tenth or one unit. prep_int resets the shared module counters, marks which exercise
''' slots are active and calls Preparation.prep_intervento. inizio either calls
''' Preparation.p_schermo or, when the return button is visible, clears the session and re-enters
''' the current exercise through ritorno, which picks the esercizioNN routine from esercx. Each
''' drill builds its table only when memorizza returns "inizio", and it hands the expected answers
''' to att_scrivi_tab_t_3.
''' </summary>
Module ExerciseController3

    Private Sub esercizio01()
        ' Only variant 1 has content. For any other [Variant] value the routine does nothing, and
        ' the same holds for every drill below.
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        ' memorizza gets nineteen flags, with only the twelfth set to Si. The
                        ' table is built only when it returns "inizio", so any other result leaves
                        ' the screen untouched.
                        Dim tem_inizio = ExerciseSession.memorizza(No, No, No, No, No, No, No, No, No, No, No, Si, No, No, No, No, No, No, No)
                        If tem_inizio = "inizio" Then
                            ' The 1 passed before Si is the exercise number. The drills below pass
                            ' 2, 3 and 4 here, and esercizio05 and esercizio06 also pass 4.
                            prep_cons.p_cons8("Complete the rows by always adding 1 cent to the starting numbers, as you can see in the example already completed in the first row.", 90, 18, 12, 1, Si, prep_testo.spieg_scrivi, 1)
                            ' The 25 strings fill the grid row by row, five per row. Row 1 is a
                            ' finished example (0.07 to 0.11), and each later row has only its
                            ' starting number, with four empty cells. The Cyan entries at
                            ' positions 0, 5, 10, 15 and 20 mark the starting column, and the rest
                            ' are Yellow. The font size is scaled by rsh.
                            prep_tx.p_t({45}, {95}, {"0.07", "0.08", "0.09", "0.1", "0.11",
                            "0.98", "", "", "", "",
                            "9.98", "", "", "", "",
                            "99.98", "", "", "", "",
                            "0.09", "", "", "", ""},
                            ExerciseSession.calc_posx(10, 105, 5, 5), ExerciseSession.calc_posy(110, 105, 5, 5), {Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow, Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow,
                            Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow,
                            Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow,
                            Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow}, {Color.Black}, {New Font("arial",
                                18 * rsh, FontStyle.Bold)})
                            ' There are 16 expected answers, four per unfinished row, in the same
                            ' order as the index list. The indices 7–10, 12–15, 17–20 and 22–25
                            ' match the empty cells when grid cells are counted from 1 in row
                            ' order. Example: row 2 starts at 0.98 (cell 6), so cells 7 to 10
                            ' expect 0.99, 1, 1.01 and 1.02. The expected strings drop trailing
                            ' zeros, as in "1" rather than "1.00".
                            att_scrivi_tab_t_3({"0.99", "1", "1.01", "1.02",
"9.99", "10", "10.01", "10.02",
"99.99", "100", "100.01", "100.02",
"0.1", "0.11", "0.12", "0.13"},
{7, 8, 9, 10,
12, 13, 14, 15,
17, 18, 19, 20,
22, 23, 24, 25}, tt, True)
                        End If
                    ' For any sub-step above 1, the same routine is called with four zeros instead
                    ' of answer data. A sotto_es of 0 or below matches no branch.
                    Case > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub
    Private Sub esercizio02()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim tem_inizio = ExerciseSession.memorizza(No, No, No, No, No, No, No, No, No, No, No, Si, No, No, No, No, No, No, No)
                        If tem_inizio = "inizio" Then
                            ' Subtracting one cent crosses a whole-number boundary in row 3 and
                            ' row 4. For example, 2.02 goes to 2.01, 2, 1.99 and 1.98, and 10.02
                            ' goes down to 9.98.
                            prep_cons.p_cons8("Complete the rows by always subtracting 1 cent from the starting numbers, as you can see in the example already completed in the first row.", 90, 18, 12, 2, Si, prep_testo.spieg_scrivi, 1)
                            prep_tx.p_t({45}, {95}, {"0.32", "0.31", "0.3", "0.29", "0.28",
                            "0.42", "", "", "", "",
                            "2.02", "", "", "", "",
                            "10.02", "", "", "", "",
                            "100.02", "", "", "", ""},
                            ExerciseSession.calc_posx(10, 105, 5, 5), ExerciseSession.calc_posy(110, 105, 5, 5), {Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow, Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow,
                            Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow,
                            Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow,
                            Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow}, {Color.Black}, {New Font("Arial",
                                18 * rsh, FontStyle.Bold)})
                            ' The answers for the row starting at 100.02 end at 99.98. This gives
                            ' three-digit and two-digit integer parts in the same row.
                            att_scrivi_tab_t_3({"0.41", "0.4", "0.39", "0.38",
"2.01", "2", "1.99", "1.98",
"10.01", "10", "9.99", "9.98",
"100.01", "100", "99.99", "99.98"},
{7, 8, 9, 10,
12, 13, 14, 15,
17, 18, 19, 20,
22, 23, 24, 25}, tt, True)
                        End If
                    Case > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub
    Private Sub esercizio03()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim tem_inizio = ExerciseSession.memorizza(No, No, No, No, No, No, No, No, No, No, No, Si, No, No, No, No, No, No, No)
                        If tem_inizio = "inizio" Then
                            prep_cons.p_cons8("Complete the rows by always adding 1 tenth to the starting numbers, as you can see in the example already completed in the first row.", 90, 18, 12, 3, Si, prep_testo.spieg_scrivi, 1)
                            ' Adding a tenth to a number with hundredths keeps the hundredths
                            ' digit. For example, 9.99 goes to 10.09 and then to 10.19, and 99.99
                            ' goes to 100.09.
                            prep_tx.p_t({45}, {95}, {"0.7", "0.8", "0.9", "1", "1.1",
                            "0.8", "", "", "", "",
                            "9.9", "", "", "", "",
                            "9.99", "", "", "", "",
                            "99.99", "", "", "", ""},
                            ExerciseSession.calc_posx(10, 105, 5, 5), ExerciseSession.calc_posy(110, 105, 5, 5), {Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow, Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow,
                            Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow,
                            Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow,
                            Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow}, {Color.Black}, {New Font("arial",
                                18 * rsh, FontStyle.Bold)})
                            ' The row starting at 0.8 expects "1" rather than "1.0" in its second
                            ' cell, and the row starting at 9.9 expects "10".
                            att_scrivi_tab_t_3({"0.9", "1", "1.1", "1.2",
"10", "10.1", "10.2", "10.3",
"10.09", "10.19", "10.29", "10.39",
"100.09", "100.19", "100.29", "100.39"},
{7, 8, 9, 10,
12, 13, 14, 15,
17, 18, 19, 20,
22, 23, 24, 25}, tt, True)
                        End If
                    Case > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub
    Private Sub esercizio04()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim tem_inizio = ExerciseSession.memorizza(No, No, No, No, No, No, No, No, No, No, No, Si, No, No, No, No, No, No, No)
                        If tem_inizio = "inizio" Then
                            prep_cons.p_cons8("Complete the rows by always subtracting 1 tenth from the starting numbers, as you can see in the example already completed in the first row.", 90, 18, 12, 4, Si, prep_testo.spieg_scrivi, 1)
                            ' Subtracting a tenth from 100.03 borrows across the units. The row
                            ' expects 99.93, 99.83, 99.73 and 99.63.
                            prep_tx.p_t({45}, {95}, {"2.3", "2.2", "2.1", "2", "1.9",
                            "1.3", "", "", "", "",
                            "10.3", "", "", "", "",
                            "10.33", "", "", "", "",
                            "100.03", "", "", "", ""},
                            ExerciseSession.calc_posx(10, 105, 5, 5), ExerciseSession.calc_posy(110, 105, 5, 5), {Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow, Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow,
                            Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow,
                            Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow,
                            Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow}, {Color.Black}, {New Font("arial",
                                18 * rsh, FontStyle.Bold)})
                            att_scrivi_tab_t_3({"1.2", "1.1", "1", "0.9",
"10.2", "10.1", "10", "9.9",
"10.23", "10.13", "10.03", "9.93",
"99.93", "99.83", "99.73", "99.63"},
{7, 8, 9, 10,
12, 13, 14, 15,
17, 18, 19, 20,
22, 23, 24, 25}, tt, True)
                        End If
                    Case > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub
    Private Sub esercizio05()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim tem_inizio = ExerciseSession.memorizza(No, No, No, No, No, No, No, No, No, No, No, Si, No, No, No, No, No, No, No)
                        If tem_inizio = "inizio" Then
                            prep_cons.p_cons8("Complete the rows by always adding 1 to the starting numbers, as you can see in the example already completed in the first row.", 90, 18, 12, 4, Si, prep_testo.spieg_scrivi, 1)
                            ' Adding 1 changes only the integer part. For example, 0.8 goes to
                            ' 1.8, 2.8, 3.8 and 4.8, and 99.99 goes to 100.99 through 103.99.
                            prep_tx.p_t({45}, {95}, {"0.6", "1.6", "2.6", "3.6", "4.6",
                            "0.8", "", "", "", "",
                            "9.9", "", "", "", "",
                            "9.99", "", "", "", "",
                            "99.99", "", "", "", ""},
                            ExerciseSession.calc_posx(10, 105, 5, 5), ExerciseSession.calc_posy(110, 105, 5, 5), {Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow, Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow,
                            Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow,
                            Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow,
                            Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow}, {Color.Black}, {New Font("arial",
                                18 * rsh, FontStyle.Bold)})
                            att_scrivi_tab_t_3({"1.8", "2.8", "3.8", "4.8",
"10.9", "11.9", "12.9", "13.9",
"10.99", "11.99", "12.99", "13.99",
"100.99", "101.99", "102.99", "103.99"},
{7, 8, 9, 10,
12, 13, 14, 15,
17, 18, 19, 20,
22, 23, 24, 25}, tt, True)
                        End If
                    Case > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub
    Private Sub esercizio06()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim tem_inizio = ExerciseSession.memorizza(No, No, No, No, No, No, No, No, No, No, No, Si, No, No, No, No, No, No, No)
                        If tem_inizio = "inizio" Then
                            prep_cons.p_cons8("Complete the rows by always subtracting 1 from the starting numbers, as you can see in the example already completed in the first row.", 90, 18, 12, 4, Si, prep_testo.spieg_scrivi, 1)
                            prep_tx.p_t({45}, {95}, {"6.3", "5.3", "4.3", "3.3", "2.3",
                            "9.3", "", "", "", "",
                            "13.3", "", "", "", "",
                            "10.33", "", "", "", "",
                            "103.03", "", "", "", ""},
                            ExerciseSession.calc_posx(10, 105, 5, 5), ExerciseSession.calc_posy(110, 105, 5, 5), {Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow, Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow,
                            Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow,
                            Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow,
                            Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow}, {Color.Black}, {New Font("arial",
                                18 * rsh, FontStyle.Bold)})
                            ' Subtracting 1 from 10.33 and from 103.03 drops one digit from the
                            ' integer part: 10.33 goes to 9.33, and 103.03 goes down to 99.03.
                            att_scrivi_tab_t_3({"8.3", "7.3", "6.3", "5.3",
"12.3", "11.3", "10.3", "9.3",
"9.33", "8.33", "7.33", "6.33",
"102.03", "101.03", "100.03", "99.03"},
{7, 8, 9, 10,
12, 13, 14, 15,
17, 18, 19, 20,
22, 23, 24, 25}, tt, True)
                        End If
                    Case > 1
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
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
    ''' The visibility of the return button decides the path. If it is hidden, only the screen
    ''' preparation runs. If it is visible, the intervention number is reset to 0 and the session is
    ''' cleared before the current exercise is re-entered.
    ''' </summary>
    Public Sub inizio()
        If MainForm.ReturnButton.Visible = False Then
            Preparation.p_schermo()
        ElseIf MainForm.ReturnButton.Visible = True Then
            n_intervento = 0
            ExerciseSession.scarica_tutto()
            ritorno()
        End If
    End Sub
    Public Sub prep_int()
        ' Slots 1 to 6 are set to 1 and slots 7 to 12 to 0, matching the six drills that have
        ' content.
        eserc(1) = 1
        eserc(2) = 1
        eserc(3) = 1
        eserc(4) = 1
        eserc(5) = 1
        eserc(6) = 1

        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0

        ' ult_eserc is the last active slot. It is used with esercx to show how many exercises
        ' remain.
        ult_eserc = 6
        ' Every position counter restarts at 1, and Counter restarts at 0. This sends the first
        ' ritorno call to variant 1, sub-step 1 of esercizio01, which is the only state in which a
        ' table is built.
        esercx = 1
        [Variant] = 1
        sotto_es = 1
        sotto_sotto_es = 1
        Counter = 0

        ' Preparation.prep_intervento is called only after the counters are set.
        Preparation.prep_intervento()

    End Sub
    ''' <summary>
    ''' Public entry point that forwards to the private dispatcher, so other modules can re-enter
    ''' the current exercise.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub

    Private Sub ritorno()
        ' The remaining-exercise count is computed as ult_eserc minus esercx and assigned to the
        ' Text property. With ult_eserc = 6, exercise 1 shows 5 and exercise 6 shows 0.
        MainForm.conta_es.text = ult_eserc - esercx

        ' esercx chooses the routine directly. Values 1 to 12 each have a routine, and any value
        ' outside that range runs nothing after the counter is updated.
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
