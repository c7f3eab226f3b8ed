''' <summary>
''' Runs a series of guided decimal-addition exercises, one Private Sub per exercise, and ritorno
''' dispatches among them using the shared index esercx. prep_int fills the eserc table, sets
''' ult_eserc to 8 and resets esercx, [Variant], sotto_es and sotto_sotto_es to 1 before it calls
''' prep_intervento. inizio either calls p_schermo or resets n_intervento and re-enters ritorno.
''' Inside an exercise, [Variant] selects the row and sotto_es the sub-step. Sub-step 1 makes its
''' setup calls only when memorizza, called with eleven omitted arguments and True, returns
''' "inizio"; every later sub-step repeats att_niente or att_operaz_2 with zeros.
''' </summary>
Module Exercises2
    Private Sub esercizio01()
        ' [Variant] 1 sets up the expression and the first addend; [Variant] 2 handles the second
        ' addend and the result. Any other value matches no case, and the sub does nothing.
        Select Case [Variant]
            Case 1 'prima riga
                Select Case sotto_es
                    Case 1 'prima sottoriga
                        ' The state is read into con. The screen is drawn only when con is "inizio", so
                        ' later passes through this sub-step draw nothing.
                        Dim con = memorizza(,,,,,,,,,,, True) ' da fare solo all'inizio dell'intervento
                        If con = "inizio" Then 'all'inizio dell'intervento
                            Dim test = "Place the second decimal number of this addition in the correct column by watching where the cursor moves, then carry out the calculation. To begin, press 'Enter' and follow the instructions that will appear on this panel."
                            Dim sco = ""   'test da scorrere
                            p_cons8(test, 120, 12, 12, 9, True, sco, 1)
                            Dim colore() = {Color.Black}
                            ' The font size is 22 scaled by rsh, the same in every exercise here.
                            Dim fonts() = {New Font("arial", 22 * rsh, FontStyle.Bold)}
                            ' Every argument is a one-element array, so the parallel arrays carry
                            ' a single entry: the whole addition as text.
                            p_l({50}, {273}, {"8.37+54.95="}, {150}, {130}, {Color.Orange}, fonts, {2}, {1}, colore)
                            ' The string, column and row arrays are parallel: "8." is in column 3,
                            ' "3" in 4, "7" in 5 and "+" in 6, all on row 2. Column 3 is the units
                            ' column that the second addend lines up with later.
                            p_operaz(150, 200, 40, 40, 7, 5, {"8.", "3", "7", "+"}, {3, 4, 5, 6}, {2, 2, 2, 2}, {2}, {4}, {5}, 20, 0)
                            ' This row ends with att_niente, not att_operaz_2, so the second
                            ' addend is entered only under [Variant] 2.
                            att_niente()
                        End If
                    ' Any sotto_es above 1 lands here. A value of 0 or below matches no case.
                    Case > 1
                        att_niente()
                End Select
            Case 2 'seconda riga
                Select Case sotto_es
                    Case 1 'prima sottoriga
                        Dim con = memorizza(,,,,,,,,,,, True)
                        If con = "inizio" Then 'all'inizio dell'intervento
                            Dim test = "In the square above the cursor there are the units, so in this box you must also place the units digit, which is 4."
                            p_cons8(test, 100, 14, 12, 9, True, spieg_operaz, 1)
                            ' The first three arrays are parallel (string, column, row) in entry
                            ' order. Row 3 holds 54.95 starting from the units: "4" and "." in
                            ' column 3, then "5" in column 2, then "9" and "5" in columns 4 and 5.
                            ' "=" is entry 6, which is the {6} passed next. Row 4 then holds 63.32
                            ' right to left: 2, 3, 3, ".", 6. Entries 1, 2 and 9 pair with the
                            ' three messages: entries 1 and 9 are each followed by a ".", and
                            ' entry 2 is the "." itself.
                            att_operaz_2({"4", ".", "5", "9", "5", "=", "2", "3", "3", ".", "6"}, {3, 3, 2, 4, 5, 6, 5, 4, 3, 3, 2}, {3, 3, 3, 3, 3, 3, 4, 4, 4, 4, 4}, {6}, New Object() {"Insert the decimal comma.", "Now enter the other digits of the number, following the cursor’s position.", "Insert the decimal comma."}, {1, 2, 9}, 7, 5, 1)
                        End If
                    Case > 1
                        ' Later sub-steps pass nine zeros in place of the arrays, so the entry
                        ' list is supplied only in sub-step 1.
                        att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Same two-row layout as esercizio01, for 49.75 + 37.8 = 87.55.
    ''' </summary>
    Private Sub esercizio02()
        Select Case [Variant]
            Case 1 'prima riga
                Select Case sotto_es
                    Case 1 'prima sottoriga
                        Dim con = memorizza(,,,,,,,,,,, True)
                        If con = "inizio" Then 'all'inizio dell'intervento
                            Dim test = "Align the numbers correctly in columns and carry out the calculation. To begin, press 'Enter' and follow the instructions that will appear on this panel."
                            Dim sco = ""   'test da scorrere
                            p_cons8(test, 120, 12, 12, 9, True, sco, 1)
                            Dim colore() = {Color.Black}
                            Dim fonts() = {New Font("arial", 22 * rsh, FontStyle.Bold)}
                            p_l({50}, {273}, {"49.75+37.8="}, {150}, {130}, {Color.Orange}, fonts, {2}, {1}, colore)
                            ' 49.75 is split as "4", "9." and its decimals so that "9." sits in
                            ' column 3. That is the column where att_operaz_2 places the "7" of
                            ' 37.8.
                            p_operaz(150, 200, 40, 40, 7, 5, {"4", "9.", "7", "5", "+"}, {2, 3, 4, 5, 6}, {2, 2, 2, 2, 2}, {2}, {4}, {5}, 20, 0)
                            att_niente()
                        End If
                    Case > 1
                        att_niente()
                End Select
            Case 2 'seconda riga
                Select Case sotto_es
                    Case 1 'prima sottoriga
                        Dim con = memorizza(,,,,,,,,,,, True)
                        If con = "inizio" Then 'all'inizio dell'intervento
                            Dim test = "In the square above the cursor there are the units, so in this box you must also place the units digit, which is 7."
                            p_cons8(test, 100, 14, 12, 9, True, spieg_operaz, 1)
                            ' 37.8 has one decimal digit, so "=" is entry 5, which gives {5}.
                            ' Entry 8 is the "7" of 87.55, just before its ".". The result 87.55
                            ' fills columns 5 down to 2.
                            att_operaz_2({"7", ".", "3", "8", "=", "5", "5", "7", ".", "8"}, {3, 3, 2, 4, 6, 5, 4, 3, 3, 2}, {3, 3, 3, 3, 3, 4, 4, 4, 4, 4}, {5}, New Object() {"Insert the decimal comma.", "Now enter the other digits.", "Insert the decimal comma."}, {1, 2, 8}, 7, 5, 1)
                        End If
                    Case > 1
                        att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Handles 141.2 + 788.95 = 930.15, using the same row and sub-step structure.
    ''' </summary>
    Private Sub esercizio03()
        Select Case [Variant]
            Case 1 'prima riga
                Select Case sotto_es
                    Case 1 'prima sottoriga
                        Dim con = memorizza(,,,,,,,,,,, True)
                        If con = "inizio" Then 'all'inizio dell'intervento
                            Dim test = "Align the numbers correctly in columns and carry out the calculation. To begin, press 'Enter' and follow the instructions that will appear on this panel."
                            Dim sco = ""   'test da scorrere
                            p_cons8(test, 120, 12, 12, 9, True, sco, 1)
                            Dim colore() = {Color.Black}
                            Dim fonts() = {New Font("arial", 22 * rsh, FontStyle.Bold)}
                            p_l({50}, {273}, {"141.2 + 788.95 ="}, {150}, {130}, {Color.Orange}, fonts, {2}, {1}, colore)
                            ' With three integer digits, the units column moves to 4. "+" skips
                            ' column 6 and sits in column 7, beyond the two decimal columns that
                            ' 788.95 needs. The 8 here reappears as the eighth argument of
                            ' att_operaz_2.
                            p_operaz(150, 200, 40, 40, 8, 5, {"1", "4", "1.", "2", "+"}, {2, 3, 4, 5, 7}, {2, 2, 2, 2, 2}, {2}, {4}, {5}, 20, 0)
                            att_niente()
                        End If
                    Case > 1
                        att_niente()
                End Select
            Case 2 'seconda riga
                Select Case sotto_es
                    Case 1 'prima sottoriga
                        Dim con = memorizza(,,,,,,,,,,, True)
                        If con = "inizio" Then 'all'inizio dell'intervento
                            Dim test = "In the square above the cursor there are the units, so in this box you must also place the units digit."
                            p_cons8(test, 100, 14, 12, 9, True, spieg_operaz, 1)
                            ' 788.95 goes in from its units: "8" and "." in column 4, "8" and "7"
                            ' in columns 3 and 2, then "9" and "5" in 5 and 6. "=" is entry 7 in
                            ' column 7; the count 8 is one past that column. Entry 10 is the "0"
                            ' of 930.15, just before its ".".
                            att_operaz_2({"8", ".", "8", "7", "9", "5", "=", "5", "1", "0", ".", "3", "9"}, {4, 4, 3, 2, 5, 6, 7, 6, 5, 4, 4, 3, 2}, {3, 3, 3, 3, 3, 3, 3, 4, 4, 4, 4, 4, 4}, {7}, New Object() {"Insert the decimal comma.", "Now enter the other digits.", "Insert the decimal comma."}, {1, 2, 10}, 8, 5, 1)
                        End If
                    Case > 1
                        att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Handles 653.2 + 38.49 = 691.69, laid out like esercizio03.
    ''' </summary>
    Private Sub esercizio04()
        Select Case [Variant]
            Case 1 'prima riga
                Select Case sotto_es
                    Case 1 'prima sottoriga
                        Dim con = memorizza(,,,,,,,,,,, True)
                        If con = "inizio" Then 'all'inizio dell'intervento
                            Dim test = "Align the numbers correctly in columns and carry out the calculation. To begin, press 'Enter' and follow the instructions that will appear on this panel."
                            Dim sco = ""   'test da scorrere
                            p_cons8(test, 120, 12, 12, 9, True, sco, 1)
                            Dim colore() = {Color.Black}
                            Dim fonts() = {New Font("arial", 22 * rsh, FontStyle.Bold)}
                            p_l({50}, {273}, {"653.2 + 38.49 ="}, {150}, {130}, {Color.Orange}, fonts, {2}, {1}, colore)
                            ' The units column is 4 again, with "+" in column 7, because 38.49 has
                            ' two decimal digits.
                            p_operaz(150, 200, 40, 40, 8, 5, {"6", "5", "3.", "2", "+"}, {2, 3, 4, 5, 7}, {2, 2, 2, 2, 2}, {2}, {4}, {5}, 20, 0)
                            att_niente()
                        End If
                    Case > 1
                        att_niente()
                End Select
            Case 2 'seconda riga
                Select Case sotto_es
                    Case 1 'prima sottoriga
                        Dim con = memorizza(,,,,,,,,,,, True)
                        If con = "inizio" Then 'all'inizio dell'intervento
                            Dim test = "In the square above the cursor there are the units, so in this box you must also place the units digit."
                            p_cons8(test, 100, 14, 12, 9, True, spieg_operaz, 1)
                            ' 38.49 has no digit in column 2, so row 3 spans columns 3 to 6. "="
                            ' is entry 6. Row 4 holds 691.69 from column 6 back to column 2.
                            att_operaz_2({"8", ".", "3", "4", "9", "=", "9", "6", "1", ".", "9", "6"}, {4, 4, 3, 5, 6, 7, 6, 5, 4, 4, 3, 2}, {3, 3, 3, 3, 3, 3, 4, 4, 4, 4, 4, 4}, {6}, New Object() {"Insert the decimal comma.", "Now enter the other digits.", "Insert the decimal comma."}, {1, 2, 9}, 8, 5, 1)
                        End If
                    Case > 1
                        att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Handles 2300 + 49.28 = 2349.28, where the first addend has no decimal part.
    ''' </summary>
    Private Sub esercizio05()
        Select Case [Variant]
            Case 1 'prima riga
                Select Case sotto_es
                    Case 1 'prima sottoriga
                        Dim con = memorizza(,,,,,,,,,,, True)
                        If con = "inizio" Then 'all'inizio dell'intervento
                            Dim test = "Align the numbers correctly in columns and carry out the calculation. To begin, press 'Enter' and follow the instructions that will appear on this panel."
                            Dim sco = ""   'test da scorrere
                            p_cons8(test, 120, 12, 12, 9, True, sco, 1)
                            Dim colore() = {Color.Black}
                            Dim fonts() = {New Font("arial", 22 * rsh, FontStyle.Bold)}
                            p_l({50}, {273}, {"2300 + 49.28 ="}, {150}, {130}, {Color.Orange}, fonts, {2}, {1}, colore)
                            ' "2300" has no "." entry, and its units "0" is in column 5. "+" is in
                            ' column 8, past the two decimal columns. This call passes 9 and {7}
                            ' where the earlier exercises pass 7 or 8 and {5}.
                            p_operaz(150, 200, 40, 40, 9, 5, {"2", "3", "0", "0", "+"}, {2, 3, 4, 5, 8}, {2, 2, 2, 2, 2}, {2}, {4}, {7}, 20, 0)
                            att_niente()
                        End If
                    Case > 1
                        att_niente()
                End Select
            Case 2 'seconda riga
                Select Case sotto_es
                    Case 1 'prima sottoriga
                        Dim con = memorizza(,,,,,,,,,,, True)
                        If con = "inizio" Then 'all'inizio dell'intervento
                            Dim test = "In the square above the cursor there are the units, so in this box you must also place the units digit."
                            p_cons8(test, 100, 14, 12, 9, True, spieg_operaz, 1)
                            ' 49.28 is aligned on column 5: "9" and "." in 5, "4" in 4, "2" and
                            ' "8" in 6 and 7, and "=" in column 8. The result 2349.28 goes right
                            ' to left from column 7 to column 2. The first of the last three
                            ' arguments, 9, is one past the "=" column.
                            att_operaz_2({"9", ".", "4", "2", "8", "=", "8", "2", "9", ".", "4", "3", "2"}, {5, 5, 4, 6, 7, 8, 7, 6, 5, 5, 4, 3, 2}, {3, 3, 3, 3, 3, 3, 4, 4, 4, 4, 4, 4, 4}, {6}, New Object() {"Insert the decimal comma.", "Now enter the other digits.", "Insert the decimal comma."}, {1, 2, 9}, 9, 5, 1)
                        End If
                    Case > 1
                        att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Three addends, 47.5 + 131.2 + 2304.8 = 2483.5, with only [Variant] 1.
    ''' </summary>
    Private Sub esercizio06()
        Select Case [Variant]
            Case 1 'prima riga
                Select Case sotto_es
                    Case 1 'prima sottoriga
                        Dim con = memorizza(,,,,,,,,,,, True)
                        If con = "inizio" Then 'all'inizio dell'intervento
                            Dim test = "Align the numbers correctly in columns and carry out the calculation on your own."
                            Dim sco = ""   'test da scorrere
                            p_cons8(test, 120, 12, 12, 9, True, sco, 1)
                            Dim colore() = {Color.Black}
                            Dim fonts() = {New Font("arial", 22 * rsh, FontStyle.Bold)}
                            ' The three-addend exercises pass 383 and 110 where the two-addend
                            ' ones pass 273 and 150.
                            p_l({50}, {383}, {"47.5 + 131.2 + 2304.8="}, {110}, {130}, {Color.Orange}, fonts, {2}, {1}, colore)
                            ' Row 2 holds 47.5, whose "7," is in column 5, and "+" in column 7.
                            ' The row count passed here is 6 rather than 5, matching the extra
                            ' addend row.
                            p_operaz(150, 200, 40, 40, 8, 6, {"4", "7,", "5", "+"}, {4, 5, 6, 7}, {2, 2, 2, 2}, {2}, {5}, {6}, 20, 0)
                            ' p_operaz and att_operaz_2 run in the same pass, so no separate
                            ' second row exists. Row 3 takes 131.2 and "+", row 4 takes 2304.8 and
                            ' "=" (entry 13), and row 5 takes 2483.5 right to left, all aligned on
                            ' column 5. The position list is {0}, unlike the guided exercises.
                            att_operaz_2({"1", ".", "3", "1", "2", "+", "4", ".", "0", "3", "2", "8", "=", "5", "3", ".", "8", "4", "2"}, {5, 5, 4, 3, 6, 7, 5, 5, 4, 3, 2, 6, 7, 6, 5, 5, 4, 3, 2}, {3, 3, 3, 3, 3, 3, 4, 4, 4, 4, 4, 4, 4, 5, 5, 5, 5, 5, 5}, {13}, New Object() {"Insert the decimal comma.", "Now enter the other digits.", "Insert the decimal comma."}, {0}, 8, 6, 1)
                        End If
                    Case > 1
                        att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Three addends, 7.8 + 6.25 + 0.01 = 14.06, all aligned on units column 3.
    ''' </summary>
    Private Sub esercizio07()
        Select Case [Variant]
            Case 1 'prima riga
                Select Case sotto_es
                    Case 1 'prima sottoriga
                        Dim con = memorizza(,,,,,,,,,,, True)
                        If con = "inizio" Then 'all'inizio dell'intervento
                            Dim test = "Align the numbers correctly in columns and carry out the calculation on your own."
                            Dim sco = ""   'test da scorrere
                            p_cons8(test, 120, 12, 12, 9, True, sco, 1)
                            Dim colore() = {Color.Black}
                            Dim fonts() = {New Font("arial", 22 * rsh, FontStyle.Bold)}
                            p_l({50}, {383}, {"7.8 + 6.25 + 0.01 ="}, {110}, {130}, {Color.Orange}, fonts, {2}, {1}, colore)
                            p_operaz(150, 200, 40, 40, 7, 6, {"7.", "8", "+"}, {3, 4, 6}, {2, 2, 2}, {2}, {5}, {5}, 20, 0)
                            ' Rows 3 and 4 hold 6.25 with "+" and 0.01 with "=" (entry 10), both
                            ' in column 6. Row 5 holds 14.06 from column 5 down to column 2, with
                            ' "." sharing column 3 with the "4".
                            att_operaz_2({"6", ".", "2", "5", "+", "0", ".", "0", "1", "=", "6", "0", "4", ".", "1"}, {3, 3, 4, 5, 6, 3, 3, 4, 5, 6, 5, 4, 3, 3, 2}, {3, 3, 3, 3, 3, 4, 4, 4, 4, 4, 5, 5, 5, 5, 5}, {10}, New Object() {"Insert the decimal comma.", "Now enter the other digits.", "Insert the decimal comma."}, {0}, 7, 6, 1)
                        End If
                    Case > 1
                        att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Three addends, 16.2 + 4.95 + 0.7 = 21.85, aligned on units column 3.
    ''' </summary>
    Private Sub esercizio08()
        Select Case [Variant]
            Case 1 'prima riga
                Select Case sotto_es
                    Case 1 'prima sottoriga
                        Dim con = memorizza(,,,,,,,,,,, True)
                        If con = "inizio" Then 'all'inizio dell'intervento
                            Dim test = "Align the numbers correctly in columns and carry out the calculation on your own."
                            Dim sco = ""   'test da scorrere
                            p_cons8(test, 120, 12, 12, 9, True, sco, 1)
                            Dim colore() = {Color.Black}
                            Dim fonts() = {New Font("arial", 22 * rsh, FontStyle.Bold)}
                            p_l({50}, {383}, {"16.2 + 4.95 + 0.7 ="}, {110}, {130}, {Color.Orange}, fonts, {2}, {1}, colore)
                            p_operaz(150, 200, 40, 40, 7, 6, {"1", "6,", "2", "+"}, {2, 3, 4, 6}, {2, 2, 2, 2}, {2}, {5}, {5}, 20, 0)
                            ' 0.7 fills only columns 3 and 4, and "=" is entry 9 in column 6. Row
                            ' 5 holds 21.85 right to left, with "." in column 3 after the "1".
                            att_operaz_2({"4", ".", "9", "5", "+", "0", ".", "7", "=", "5", "8", "1", ".", "2"}, {3, 3, 4, 5, 6, 3, 3, 4, 6, 5, 4, 3, 3, 2}, {3, 3, 3, 3, 3, 4, 4, 4, 4, 5, 5, 5, 5, 5}, {9}, New Object() {"Insert the decimal comma.", "Now enter the other digits.", "Insert the decimal comma."}, {0}, 7, 6, 1)
                        End If
                    Case > 1
                        att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Exercises 9 to 12 have empty bodies. prep_int gives them eserc value 0 and sets ult_eserc to
    ''' 8, and dispatching to them from ritorno runs nothing.
    ''' </summary>
    Private Sub esercizio09()
    End Sub
    Private Sub esercizio10()
    End Sub
    Private Sub esercizio11()
    End Sub
    Private Sub esercizio12()
    End Sub
    ''' <summary>
    ''' Exactly one branch runs, because the ElseIf tests the opposite of the If.
    ''' </summary>
    Public Sub inizio()
        If MainForm.ReturnButton.Visible = False Then
            p_schermo() ' scopre la serie di controlli invisibili di sopra
        ElseIf MainForm.ReturnButton.Visible = True Then
            ' n_intervento is reset and scarica_tutto runs before ritorno calls the exercise
            ' selected by the current esercx, [Variant] and sotto_es.
            n_intervento = 0
            scarica_tutto()
            ritorno()
        End If
    End Sub
    ''' <summary>
    ''' Fills eserc for indices 1 to 12 and resets the shared position before prep_intervento.
    ''' </summary>
    Public Sub prep_int()
        ' Each eserc value equals the number of [Variant] cases in the matching exercise: 2 for
        ' exercises 1 to 5, 1 for 6 to 8, and 0 for the empty 9 to 12.
        eserc(1) = 2
        eserc(2) = 2
        eserc(3) = 2
        eserc(4) = 2
        eserc(5) = 2
        eserc(6) = 1
        eserc(7) = 1
        eserc(8) = 1
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ' 8 is the last exercise with a body. Right after this reset, ritorno writes 8 - 1 = 7 to
        ' conta_es.
        ult_eserc = 8
        esercx = 1

        ' These three start at 1, so the first dispatch reaches the first-row, first-sub-step
        ' branch.
        [Variant] = 1
        sotto_es = 1
        sotto_sotto_es = 1

        Counter = 0 ' definisce la sequenza dei numeri (in ordine oppure no)

        ' Called last, after all the shared values above are set.
        prep_intervento()
    End Sub
    ''' <summary>
    ''' Public entry point that only forwards to the private ritorno.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub
    Private Sub ritorno()
        ' With ult_eserc 8, esercx 1 shows 7 and esercx 8 shows 0.
        MainForm.conta_es.text = ult_eserc - esercx
        ' An esercx outside 1 to 12 matches no case, so only the label is updated.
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
