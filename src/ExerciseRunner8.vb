''' <summary>
''' Builds fifteen arithmetic exercises on the commutative property and on distributing
''' multiplication over addition, each drawn from module-level layout helpers and then handed to an
''' answer checker. ritorno picks the exercise from esercx and calls one esercizioNN; each of those
''' branches on the shared [Variant] and sotto_es values. Only when sotto_es is 1 and memorizza
''' returns "inizio" does an exercise draw its prompt, cards and choices and register its correct
''' answers. On a later sub-step it only calls the same checker with zeros. prep_int must run first,
''' since it fills the eserc table and resets the counters that ritorno and the exercises read.
''' </summary>
Module ExerciseRunner8
    ''' <summary>
    ''' Multiplication card: shows four operand pairs and their swapped forms, and asks whether
    ''' swapping changes the result.
    ''' </summary>
    Private Sub esercizio01()
        ' Only [Variant] 1 exists here, which matches eserc(1) = 1 in prep_int; any other variant
        ' value draws nothing.
        If [Variant] = 1 Then
            ' Drawing and answer registration happen only on the first sub-step; later sub-steps
            ' fall through to the bare checker call below.
            If sotto_es = 1 Then
                ' Every argument but the last is left at its default; the returned value decides
                ' whether the screen is built.
                Dim al1 = memorizza(, , , , , , , , , , , True)
                ' Any return other than "inizio" skips the whole build, so nothing is drawn and no
                ' answer is registered.
                If al1 = "inizio" Then
                    Dim testo1 As String
                    testo1 = "The multiplications in the right column have their operands (the numbers) swapped. Does the result change? Choose the correct answer."
                    Dim testo2 As String = ""
                    ' testo2 is empty here, so no extra explanation text is passed next to the
                    ' instruction; the write-in exercises below pass spieg_scrivi_tab_t_3 in this
                    ' slot.
                    p_cons8(testo1, 90, 14, 12, 1, True, testo2, 3)
                    ' Each style setting is a one-element array, so the same size, line value,
                    ' font and colours are passed for all eight cards.
                    Dim dimy(0) As Integer
                    dimy(0) = 150
                    Dim riga1(0) As Integer
                    riga1(0) = 40
                    ' Items alternate original and swapped forms, for example "8x3" then "3x8", so
                    ' each pair sits next to its commuted twin.
                    Dim testo As String() = {"8x3", "3x8", "6x5", "5x6", "10x3", "3x10", "4x3", "3x4"}
                    ' The last two arguments, 4 and 2, give four rows by two columns, which is
                    ' exactly the eight strings in testo; posy uses the same grid shape.
                    Dim posx As Object = calc_posx(60, 200, 4, 2)
                    Dim posy As Object = calc_posy(179, 60, 4, 2)
                    Dim txf(0) As Font
                    ' Font sizes here and below are multiplied by rsh rather than used as raw
                    ' points.
                    txf(0) = New Font("arial", 24 * rsh, FontStyle.Bold)
                    Dim ncy(0) As Integer
                    ncy(0) = 1
                    Dim scrivi(0) As Integer
                    Dim coly(0) As Color
                    coly(0) = Color.Black
                    Dim backy(0) As Color
                    backy(0) = Color.Transparent

                    ' Draws the eight operation cards with black text on a transparent background,
                    ' using ncy(0) = 1 and the unset scrivi(0) value of 0.
                    p_l1_11(riga1, dimy, testo, posx, posy, txf, ncy, scrivi, coly, backy)
                    ' The arrays are reused for the answer buttons: txf(0) is replaced in place,
                    ' so the same one-element array now carries the smaller 18-point font.
                    txf(0) = New Font("arial", 18 * rsh, FontStyle.Bold)
                    dimy(0) = 100
                    riga1(0) = 30
                    ' Grid of 2 rows by 1 column, matching the two choices "Yes" and "No".
                    posx = calc_posx(150, 70, 2, 1)
                    posy = calc_posy(400, 30, 2, 1)
                    Dim colx(0) As Color
                    colx(0) = Color.DarkGray
                    testo = {"Yes", "No"}
                    ' Draws the two choice buttons with a dark gray colour.
                    p_c(riga1, dimy, testo, posx, posy, colx, txf)
                    ' The answer is a 1-based position in testo: 2 selects "No", since swapping
                    ' the factors of a multiplication leaves the product unchanged.
                    att_risposta_c(2, True)
                End If
            ElseIf sotto_es > 1 Then
                ' On any sub-step after the first the checker gets zeros in place of an answer,
                ' and nothing is redrawn.
                att_risposta_c(0, 0)
            End If

        End If
    End Sub
    ''' <summary>
    ''' Same layout as the multiplication card, but with additions whose operands are swapped.
    ''' </summary>
    Private Sub esercizio02()
        If [Variant] = 1 Then
            If sotto_es = 1 Then
                Dim al1 = memorizza(, , , , , , , , , , , True)
                If al1 = "inizio" Then
                    Dim testo1 As String
                    testo1 = "The additions in the right column have their operands (the numbers) swapped. Does the result change? Choose the correct answer."
                    Dim testo2 As String = ""
                    p_cons8(testo1, 90, 14, 12, 1, True, testo2, 3)
                    Dim dimy(0) As Integer
                    dimy(0) = 150
                    Dim riga1(0) As Integer
                    riga1(0) = 40
                    ' Pairs such as "3+16" and "16+3" give equal sums, which is why the registered
                    ' answer below is 2 ("No").
                    Dim testo As String() = {"3+16", "16+3", "2+9", "9+2", "25+3", "3+25", "100+1", "1+100"}
                    Dim posx As Object = calc_posx(60, 200, 4, 2)
                    Dim posy As Object = calc_posy(179, 60, 4, 2)
                    Dim txf(0) As Font
                    txf(0) = New Font("arial", 24 * rsh, FontStyle.Bold)
                    Dim ncy(0) As Integer
                    ncy(0) = 1
                    Dim scrivi(0) As Integer
                    Dim coly(0) As Color
                    coly(0) = Color.Black
                    Dim backy(0) As Color
                    backy(0) = Color.Transparent

                    p_l1_11(riga1, dimy, testo, posx, posy, txf, ncy, scrivi, coly, backy)
                    txf(0) = New Font("arial", 18 * rsh, FontStyle.Bold)
                    dimy(0) = 100
                    riga1(0) = 30
                    posx = calc_posx(150, 70, 2, 1)
                    posy = calc_posy(400, 30, 2, 1)
                    Dim colx(0) As Color
                    colx(0) = Color.DarkGray
                    testo = {"Yes", "No"}
                    p_c(riga1, dimy, testo, posx, posy, colx, txf)
                    ' Position 2 is "No": the sum does not change when the addends are swapped.
                    att_risposta_c(2, True)
                End If
            ElseIf sotto_es > 1 Then
                att_risposta_c(0, 0)
            End If

        End If
    End Sub
    ''' <summary>
    ''' Same layout, with subtractions; the instruction text drops the "choose the correct answer"
    ''' sentence but the choices are still drawn.
    ''' </summary>
    Private Sub esercizio03()
        If [Variant] = 1 Then
            If sotto_es = 1 Then
                Dim al1 = memorizza(, , , , , , , , , , , True)
                If al1 = "inizio" Then
                    Dim testo1 As String
                    testo1 = "The subtractions in the right column have their operands swapped. Does the result change?"
                    Dim testo2 As String = ""
                    p_cons8(testo1, 90, 14, 12, 1, True, testo2, 3)
                    Dim dimy(0) As Integer
                    dimy(0) = 150
                    Dim riga1(0) As Integer
                    riga1(0) = 40
                    ' Swapped subtractions give different results, for example 9-3 = 6 while 3-9
                    ' does not, so the correct choice differs from the two exercises above.
                    Dim testo As String() = {"9-3", "3-9", "10-2", "2-10", "20-10", "10-20", "100-30", "30-100"}
                    Dim posx As Object = calc_posx(60, 200, 4, 2)
                    Dim posy As Object = calc_posy(179, 60, 4, 2)
                    Dim txf(0) As Font
                    txf(0) = New Font("arial", 24 * rsh, FontStyle.Bold)
                    Dim ncy(0) As Integer
                    ncy(0) = 1
                    Dim scrivi(0) As Integer
                    Dim coly(0) As Color
                    coly(0) = Color.Black
                    Dim backy(0) As Color
                    backy(0) = Color.Transparent

                    p_l1_11(riga1, dimy, testo, posx, posy, txf, ncy, scrivi, coly, backy)
                    txf(0) = New Font("arial", 18 * rsh, FontStyle.Bold)
                    dimy(0) = 100
                    riga1(0) = 30
                    posx = calc_posx(150, 70, 2, 1)
                    posy = calc_posy(400, 30, 2, 1)
                    Dim colx(0) As Color
                    colx(0) = Color.DarkGray
                    testo = {"Yes", "No"}
                    p_c(riga1, dimy, testo, posx, posy, colx, txf)
                    ' Position 1 is "Yes": the result does change when the operands of a
                    ' subtraction are swapped.
                    att_risposta_c(1, True)
                End If
            ElseIf sotto_es > 1 Then
                att_risposta_c(0, 0)
            End If

        End If
    End Sub
    ''' <summary>
    ''' Same layout, with divisions written using ":" as the operator.
    ''' </summary>
    Private Sub esercizio04()
        If [Variant] = 1 Then
            If sotto_es = 1 Then
                Dim al1 = memorizza(, , , , , , , , , , , True)
                If al1 = "inizio" Then
                    Dim testo1 As String
                    testo1 = "The divisions in the right column have their operands swapped. Does the result change?"
                    Dim testo2 As String = ""
                    p_cons8(testo1, 90, 14, 12, 1, True, testo2, 3)
                    Dim dimy(0) As Integer
                    dimy(0) = 150
                    Dim riga1(0) As Integer
                    riga1(0) = 40
                    ' 8:2 = 4 while 2:8 is not 4, so swapping changes the result.
                    Dim testo As String() = {"8:2", "2:8", "10:2", "2:10", "15:3", "3:15", "6:2", "2:6"}
                    Dim posx As Object = calc_posx(60, 200, 4, 2)
                    Dim posy As Object = calc_posy(179, 60, 4, 2)
                    Dim txf(0) As Font
                    txf(0) = New Font("arial", 24 * rsh, FontStyle.Bold)
                    Dim ncy(0) As Integer
                    ncy(0) = 1
                    Dim scrivi(0) As Integer
                    Dim coly(0) As Color
                    coly(0) = Color.Black
                    Dim backy(0) As Color
                    backy(0) = Color.Transparent

                    p_l1_11(riga1, dimy, testo, posx, posy, txf, ncy, scrivi, coly, backy)
                    txf(0) = New Font("arial", 18 * rsh, FontStyle.Bold)
                    dimy(0) = 100
                    riga1(0) = 30
                    posx = calc_posx(150, 70, 2, 1)
                    posy = calc_posy(400, 30, 2, 1)
                    Dim colx(0) As Color
                    colx(0) = Color.DarkGray
                    testo = {"Yes", "No"}
                    p_c(riga1, dimy, testo, posx, posy, colx, txf)
                    ' Position 1 is "Yes", as for subtraction.
                    att_risposta_c(1, True)
                End If
            ElseIf sotto_es > 1 Then
                att_risposta_c(0, 0)
            End If

        End If
    End Sub
    ''' <summary>
    ''' Summary card: four questions about which operations are commutative, each with its own
    ''' Yes/No pair.
    ''' </summary>
    Private Sub esercizio05()
        If [Variant] = 1 Then
            If sotto_es = 1 Then
                Dim al1 = memorizza(, , , , , , , , , , , True)
                If al1 = "inizio" Then
                    Dim testo1 As String
                    ' vbCr splits the definition sentence from the instruction line in the prompt.
                    testo1 = "If swapping the operands does not change the result, then the operation is said to have the commutative property." _
                        + vbCr + "Answer the questions by choosing the correct response."

                    Dim testo2 As String = ""
                    p_cons8(testo1, 90, 14, 12, 1, True, testo2, 3)
                    Dim dimy(0) As Integer
                    ' A large height of 550 is used because each question card holds a full
                    ' sentence rather than a short expression.
                    dimy(0) = 550
                    Dim riga1(0) As Integer
                    riga1(0) = 40
                    Dim testo As String() = {"Does addition have the commutative property?", "Does multiplication have the commutative property?", "Does subtraction have the commutative property?",
                                             "Does division have the commutative property?"}
                    ' Grid of 4 rows by 1 column for the four question strings, placed at the left
                    ' edge (x = 5).
                    Dim posx As Object = calc_posx(5, 200, 4, 1)
                    Dim posy As Object = calc_posy(150, 100, 4, 1)
                    Dim txf(0) As Font
                    txf(0) = New Font("arial", 14 * rsh, FontStyle.Bold)
                    Dim ncy(0) As Integer
                    ' ncy(0) is 2 here instead of the 1 used for the short operation cards, and
                    ' the font drops to 14.
                    ncy(0) = 2
                    Dim scrivi(0) As Integer
                    Dim coly(0) As Color
                    coly(0) = Color.Black
                    Dim backy(0) As Color
                    backy(0) = Color.Transparent

                    p_l1_11(riga1, dimy, testo, posx, posy, txf, ncy, scrivi, coly, backy)
                    txf(0) = New Font("arial", 14 * rsh, FontStyle.Bold)
                    dimy(0) = 50
                    riga1(0) = 30
                    ' 4 rows by 2 columns gives eight buttons, one Yes/No pair beside each of the
                    ' four questions.
                    posx = calc_posx(200, 50, 4, 2)
                    posy = calc_posy(180, 100, 4, 2)
                    Dim colx(0) As Color
                    colx(0) = Color.DarkGray
                    ' The eight labels are laid out pairwise so that items 1–2 belong to question
                    ' 1, items 3–4 to question 2, and so on.
                    testo = {"Yes", "No", "Yes", "No", "Yes", "No", "Yes", "No"}
                    p_c(riga1, dimy, testo, posx, posy, colx, txf)
                    ' 1-based positions checked pair by pair: 1 = Yes for addition, 3 = Yes for
                    ' multiplication, 6 = No for subtraction, 8 = No for division. This uses
                    ' att_risposte_c (several answers), not att_risposta_c.
                    att_risposte_c({1, 3, 6, 8}, True)
                End If
            ElseIf sotto_es > 1 Then
                ' Later sub-steps call the multi-answer checker with zeros, mirroring the
                ' single-answer exercises.
                att_risposte_c(0, 0)
            End If

        End If
    End Sub
    ''' <summary>
    ''' Write-in table: the first row is a solved example and the learner completes the other four
    ''' by working out the parenthesis first.
    ''' </summary>
    Private Sub esercizio06() 'distributiva
        If [Variant] = 1 Then
            If sotto_es = 1 Then
                Dim al1 = memorizza(, , , , , , , , , , , True)
                If al1 = "inizio" Then
                    Dim testo1 As String = "Solve the following expressions by first performing the operation inside the parentheses, as in the example."
                    ' spieg_scrivi_tab_t_3 is passed as the second text, the same value the
                    ' write-in exercises below pass; the choice exercises above pass an empty
                    ' string.
                    Dim testo2 As String = spieg_scrivi_tab_t_3
                    p_cons8(testo1, 100, 16, 12, 1, True, testo2, 1)
                    Dim col(0) As Color
                    col(0) = Color.Black
                    Dim txf(0) As Font
                    txf(0) = New Font("arial", 18 * rsh, FontStyle.Bold)
                    Dim dimy(0) As Integer
                    dimy(0) = 240
                    Dim riga1(0) As Integer
                    riga1(0) = 40
                    ' 5 rows by 1 column, one row per dataint entry.
                    Dim posx As Object = calc_posx(150, 220, 5, 1)
                    Dim posy As Object = calc_posy(150, 80, 5, 1)
                    Dim backy(0) As Color
                    backy(0) = Color.Yellow
                    ' Row 1 is complete, "(3+2)x2=5x2=10", and shows the expected format; rows 2
                    ' to 5 end at "=" and are left for the learner.
                    Dim dataint() As String = {"(3+2)x2=5x2=10", "(4+3)x2=", "(2+1)x2=", "(3+2)x3=", "(4+2)x3="}
                    p_t(riga1, dimy, dataint, posx, posy, backy, col, txf)
                    Dim data() As String = {"7x2=14", "3x2=6", "5x3=15", "6x3=18"}
                    ' Row numbers are 1-based positions in dataint, so 2 to 5 skip the worked
                    ' example in row 1.
                    Dim riga() As Integer = {2, 3, 4, 5}
                    ' data(i) is the expected text for riga(i); for example row 2 "(4+3)x2="
                    ' expects "7x2=14", the parenthesis reduced first and then the product.
                    att_scrivi_tab_t_3(data, riga, tt, True)
                End If
            ElseIf sotto_es > 1 Then
                ' Later sub-steps pass zeros for all four arguments.
                att_scrivi_tab_t_3(0, 0, 0, 0)
            End If

        End If
    End Sub
    ''' <summary>
    ''' Same table, now with the already distributed form: two products added together.
    ''' </summary>
    Private Sub esercizio07() 'distributiva
        If [Variant] = 1 Then
            If sotto_es = 1 Then
                Dim al1 = memorizza(, , , , , , , , , , , True)
                If al1 = "inizio" Then
                    Dim testo1 As String = "Solve the following expressions by first performing the operation inside the parentheses, as in the example."
                    Dim testo2 As String = spieg_scrivi_tab_t_3
                    p_cons8(testo1, 100, 16, 12, 1, True, testo2, 1)
                    Dim col(0) As Color
                    col(0) = Color.Black
                    Dim txf(0) As Font
                    txf(0) = New Font("arial", 18 * rsh, FontStyle.Bold)
                    Dim dimy(0) As Integer
                    dimy(0) = 280
                    Dim riga1(0) As Integer
                    riga1(0) = 40
                    Dim posx As Object = calc_posx(150, 220, 5, 1)
                    Dim posy As Object = calc_posy(150, 80, 5, 1)
                    Dim backy(0) As Color
                    backy(0) = Color.Yellow
                    ' The example row shows both products evaluated, 6+4, before the final sum 10.
                    Dim dataint() As String = {"(3x2)+(2x2)=6+4=10", "(4x2)+(3x2)=", "(2x2)+(1x2)=", "(3x3)+(2x3)=", "(4x3)+(2x3)="}
                    p_t(riga1, dimy, dataint, posx, posy, backy, col, txf)
                    ' Each answer writes the two products and their sum, for example row 2
                    ' "(4x2)+(3x2)=" expects "8+6=14".
                    Dim data() As String = {"8+6=14", "4+2=6", "9+6=15", "12+6=18"}
                    Dim riga() As Integer = {2, 3, 4, 5}
                    att_scrivi_tab_t_3(data, riga, tt, True)
                End If
            ElseIf sotto_es > 1 Then
                att_scrivi_tab_t_3(0, 0, 0, 0)
            End If

        End If
    End Sub
    ''' <summary>
    ''' Same expressions as esercizio06, but the learner writes only the final number.
    ''' </summary>
    Private Sub esercizio08() 'distributiva
        If [Variant] = 1 Then
            If sotto_es = 1 Then
                Dim al1 = memorizza(, , , , , , , , , , , True)
                If al1 = "inizio" Then
                    Dim testo1 As String = "Solve the following expressions by directly writing the result, as in the example."
                    Dim testo2 As String = spieg_scrivi_tab_t_3
                    p_cons8(testo1, 100, 16, 12, 1, True, testo2, 1)
                    Dim col(0) As Color
                    col(0) = Color.Black
                    Dim txf(0) As Font
                    txf(0) = New Font("arial", 18 * rsh, FontStyle.Bold)
                    Dim dimy(0) As Integer
                    dimy(0) = 280
                    Dim riga1(0) As Integer
                    riga1(0) = 40
                    Dim posx As Object = calc_posx(150, 220, 5, 1)
                    Dim posy As Object = calc_posy(150, 80, 5, 1)
                    Dim backy(0) As Color
                    backy(0) = Color.Yellow
                    Dim dataint() As String = {"(3+2)x2=10", "(4+3)x2=", "(2+1)x2=", "(3+2)x3=", "(4+2)x3="}
                    p_t(riga1, dimy, dataint, posx, posy, backy, col, txf)
                    ' Only the results are expected: row 2 "(4+3)x2=" gives 7x2 = 14, row 3
                    ' "(2+1)x2" gives 6, and so on.
                    Dim data() As String = {"14", "6", "15", "18"}
                    Dim riga() As Integer = {2, 3, 4, 5}
                    att_scrivi_tab_t_3(data, riga, tt, True)
                End If
            ElseIf sotto_es > 1 Then
                att_scrivi_tab_t_3(0, 0, 0, 0)
            End If

        End If
    End Sub
    ''' <summary>
    ''' Distributed forms of the same expressions, again answered with the final number only.
    ''' </summary>
    Private Sub esercizio09() 'distributiva
        If [Variant] = 1 Then
            If sotto_es = 1 Then
                Dim al1 = memorizza(, , , , , , , , , , , True)
                If al1 = "inizio" Then
                    Dim testo1 As String = "Solve the following expressions by directly writing the result, as in the example."
                    Dim testo2 As String = spieg_scrivi_tab_t_3
                    p_cons8(testo1, 100, 16, 12, 1, True, testo2, 1)
                    Dim col(0) As Color
                    col(0) = Color.Black
                    Dim txf(0) As Font
                    txf(0) = New Font("arial", 18 * rsh, FontStyle.Bold)
                    Dim dimy(0) As Integer
                    dimy(0) = 280
                    Dim riga1(0) As Integer
                    riga1(0) = 40
                    Dim posx As Object = calc_posx(150, 220, 5, 1)
                    Dim posy As Object = calc_posy(150, 80, 5, 1)
                    Dim backy(0) As Color
                    backy(0) = Color.Yellow
                    ' The rows hold the same products as in esercizio07, so the expected results
                    ' match those of esercizio08.
                    Dim dataint() As String = {"(3x2)+(2x2)=10", "(4x2)+(3x2)=", "(2x2)+(1x2)=", "(3x3)+(2x3)=", "(4x3)+(2x3)="}
                    p_t(riga1, dimy, dataint, posx, posy, backy, col, txf)
                    ' For example "(4x2)+(3x2)" is 8+6 = 14, the same value as "(4+3)x2" in
                    ' esercizio08.
                    Dim data() As String = {"14", "6", "15", "18"}
                    Dim riga() As Integer = {2, 3, 4, 5}
                    att_scrivi_tab_t_3(data, riga, tt, True)
                End If
            ElseIf sotto_es > 1 Then
                att_scrivi_tab_t_3(0, 0, 0, 0)
            End If

        End If
    End Sub
    ''' <summary>
    ''' Six variants lead the learner from the two equal results of (4+3)x2 and (4x2)+(3x2) to the
    ''' name of the distributive property; eserc(10) = 6 in prep_int matches the six branches.
    ''' </summary>
    Private Sub esercizio10() 'distributiva
        If [Variant] = 1 Then
            If sotto_es = 1 Then
                Dim al1 = memorizza(, , , , , , , , , , , True)
                If al1 = "inizio" Then
                    Dim testo1 As String = "Solve these two expressions by directly writing the result."
                    Dim testo2 As String = spieg_scrivi_tab_t_3
                    p_cons8(testo1, 100, 16, 12, 6, True, testo2, 1)
                    Dim col(0) As Color
                    col(0) = Color.Black
                    Dim txf(0) As Font
                    txf(0) = New Font("arial", 18 * rsh, FontStyle.Bold)
                    Dim dimy(0) As Integer
                    dimy(0) = 250
                    Dim riga1(0) As Integer
                    riga1(0) = 50
                    ' 1 row by 2 columns puts the factored form on the left and the distributed
                    ' form on the right.
                    Dim posx As Object = calc_posx(10, 280, 1, 2)
                    Dim posy As Object = calc_posy(140, 80, 1, 2)
                    Dim backy(0) As Color
                    backy(0) = Color.Yellow
                    Dim dataint() As String = {"(4+3)x2=", "(4x2)+(3x2)="}
                    p_t(riga1, dimy, dataint, posx, posy, backy, col, txf)
                    ' Both expressions give 14, and that equality is what the following variants
                    ' build on.
                    Dim data() As String = {"14", "14"}
                    ' Here the rows are 1 and 2 because there is no worked example row.
                    Dim riga() As Integer = {1, 2}
                    att_scrivi_tab_t_3(data, riga, tt, True)
                End If
            ElseIf sotto_es > 1 Then
                att_scrivi_tab_t_3(0, 0, 0, 0)
            End If

        ElseIf [Variant] = 2 Then
            ' Variant 2 asks if the two results are equal and uses SetupChoices instead of p_c,
            ' with separate width and height arrays and a plain text size.
            If sotto_es = 1 Then
                Dim al1 = memorizza(, , , , , , , , , , , True)
                If al1 = "inizio" Then
                    Dim testo1 As String = "Compare the result of the expression on the left with the one on the right. Are they equal? Choose the correct answer."
                    Dim testo2 As String = spieg_scrivi_tab_t_3
                    p_cons8(testo1, 100, 16, 12, 6, True, testo2, 1)
                    Dim dimx() As Integer = {100}
                    Dim dimy() As Integer = {60}
                    Dim posx As Object = calc_posx(200, 100, 1, 2)
                    Dim posy As Object = calc_posy(430, 60, 1, 2)
                    Dim testo() As String = {"Sì", "No"}
                    Dim textdim As Integer = 18
                    ' Note the argument order: dimy comes before dimx.
                    SetupChoices(dimy, dimx, posx, posy, textdim, testo)
                    ' Position 1 is "Sì": both sides gave 14 in variant 1.
                    Dim risp As Integer = 1
                    att_risposta_c(risp, True)
                End If
            ElseIf sotto_es > 1 Then
                att_risposta_c(0, 0)
            End If

        ElseIf [Variant] = 3 Then
            If sotto_es = 1 Then
                Dim al1 = memorizza(, , , , , , , , , , , True)
                If al1 = "inizio" Then
                    Dim testo1 As String = "How many parentheses are there in the expression on the right? Choose the correct answer."
                    Dim testo2 As String = ""
                    p_cons8(testo1, 100, 16, 12, 6, True, testo2, 1)
                    ' CardTiles 1 to 4 are hidden before the choices are shown; variant 6 hides
                    ' tiles 1 to 6.
                    For CardIndex = 1 To 4
                        CardTiles(CardIndex).visible = False
                    Next
                    Dim dimx() As Integer = {100}
                    Dim dimy() As Integer = {40}
                    Dim posx As Object = calc_posx(200, 100, 1, 2)
                    Dim posy As Object = calc_posy(430, 60, 1, 2)
                    ' The right-hand expression (4x2)+(3x2) has two parentheses, so the correct
                    ' choice is position 2.
                    Dim testo() As String = {"1", "2"}
                    Dim textdim As Integer = 18
                    SetupChoices(dimy, dimx, posx, posy, textdim, testo)
                    ' risp is the 1-based position of "2" in testo.
                    Dim risp As Integer = 2
                    att_risposta_c(risp, True)
                End If
            ElseIf sotto_es > 1 Then
                att_risposta_c(0, 0)
            End If

        ElseIf [Variant] = 4 Then
            If sotto_es = 1 Then
                Dim al1 = memorizza(, , , , , , , , , , , True)
                If al1 = "inizio" Then
                    Dim testo1 As String = "How many parentheses are there in the expression on the left? Choose the correct answer."
                    Dim testo2 As String = ""
                    p_cons8(testo1, 100, 16, 12, 6, True, testo2, 1)
                    For CardIndex = 1 To 4
                        CardTiles(CardIndex).visible = False
                    Next
                    Dim dimx() As Integer = {100}
                    Dim dimy() As Integer = {40}
                    Dim posx As Object = calc_posx(200, 100, 1, 2)
                    Dim posy As Object = calc_posy(430, 60, 1, 2)
                    Dim testo() As String = {"1", "2"}
                    Dim textdim As Integer = 18
                    SetupChoices(dimy, dimx, posx, posy, textdim, testo)
                    ' The left-hand expression (4+3)x2 has a single parenthesis, so position 1
                    ' ("1") is correct.
                    Dim risp As Integer = 1
                    att_risposta_c(risp, True)
                End If
            ElseIf sotto_es > 1 Then
                att_risposta_c(0, 0)
            End If

        ElseIf [Variant] = 5 Then
            If sotto_es = 1 Then
                Dim al1 = memorizza(, , , , , , , , , , , True)
                If al1 = "inizio" Then
                    Dim testo1 As String = "In the passage from the first expression to the second, where were the 3 terms (numbers) moved? Choose the correct answers."
                    Dim testo2 As String = ""
                    p_cons8(testo1, 100, 16, 12, 6, True, testo2, 1)
                    For CardIndex = 1 To 4
                        CardTiles(CardIndex).visible = False
                    Next

                    ' Six statements about where 4, 3 and 2 went when (4+3)x2 became (4x2)+(3x2);
                    ' only some of them are true.
                    Dim n0 As String = "The number 4 (the first addend) has moved into the first parenthesis."
                    Dim n01 As String = "The number 4 (the first addend) has moved into the second parenthesis."
                    Dim n1 As String = "The number 3 (the second addend) has moved into the first parenthesis."
                    Dim n2 As String = "The number 3 (the second addend) has moved into the second parenthesis."
                    Dim n3 As String = "The number 2 (the multiplier) has moved into the first parenthesis."
                    Dim n4 As String = "The number 2 (the multiplier) has moved into each of the two parentheses."
                    ' A width of 550 fits the full sentences, and the text size below drops to 12.
                    Dim dimx() As Integer = {550}
                    Dim dimy(0) As Integer
                    dimy(0) = 45
                    ' 6 rows by 1 column, one row per statement.
                    Dim posx As Object = calc_posx(5, 100, 6, 1)
                    Dim posy As Object = calc_posy(230, 40, 6, 1)
                    ' testo is declared as Object() here, while the other variants pass String()
                    ' to SetupChoices.
                    Dim testo() As Object = {n0, n01, n1, n2, n3, n4}
                    Dim textdim As Integer = 12
                    SetupChoices(dimy, dimx, posx, posy, textdim, testo)
                    ' 1-based positions of the true statements: 1 (4 went into the first
                    ' parenthesis), 4 (3 went into the second) and 6 (2 went into both), so the
                    ' multi-answer checker is used.
                    Dim risp() As Integer = {1, 4, 6}
                    att_risposte_c(risp, True)
                End If
            ElseIf sotto_es > 1 Then
                att_risposte_c(0, 0)
            End If

        ElseIf [Variant] = 6 Then
            If sotto_es = 1 Then
                Dim al1 = memorizza(, , , , , , , , , , , True)
                If al1 = "inizio" Then
                    Dim testo1 As String = "When an expression like the one on the left is transformed into another like the one on the right, it is said that the DISTRIBUTIVE PROPERTY of multiplication over addition has been applied." _
                        + vbNewLine + vbLf + "Does the result change when applying this property?"
                    Dim testo2 As String = ""
                    p_cons8(testo1, 100, 12, 12, 6, True, testo2, 1)
                    ' Six tiles are hidden here, against four in variants 3 to 5.
                    For CardIndex = 1 To 6
                        CardTiles(CardIndex).visible = False
                    Next
                    Dim dimx() As Integer = {100}
                    Dim dimy() As Integer = {40}
                    Dim posx As Object = calc_posx(200, 100, 1, 2)
                    Dim posy As Object = calc_posy(430, 60, 1, 2)
                    Dim testo() As String = {"Sì", "No"}
                    Dim textdim As Integer = 18
                    SetupChoices(dimy, dimx, posx, posy, textdim, testo)
                    ' Position 2 is "No": applying the property leaves the result at 14.
                    Dim risp As Integer = 2
                    att_risposta_c(risp, True)
                End If
            ElseIf sotto_es > 1 Then
                att_risposta_c(0, 0)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Two-column table pairing each factored expression with a distributed form that has one
    ''' parenthesis blanked as "(..)", plus yellow hint texts for the four rows the learner fills
    ''' in.
    ''' </summary>
    Private Sub esercizio11() 'distributiva
        If [Variant] = 1 Then
            If sotto_es = 1 Then
                Dim al1 = memorizza(, , , , , , , , , , , True)
                If al1 = "inizio" Then
                    Dim testo1 As String = "Complete the expressions in the right column knowing that they are equivalent to those in the left column, since the distributive property has been applied (look at the example and read the explanations below the cards)."
                    Dim testo2 As String = spieg_scrivi_tab_t_3
                    p_cons8(testo1, 100, 12, 12, 1, True, testo2, 1)
                    Dim col(0) As Color
                    col(0) = Color.Black
                    Dim txf(0) As Font
                    txf(0) = New Font("arial", 16 * rsh, FontStyle.Bold)
                    Dim dimy(0) As Integer
                    dimy(0) = 200
                    Dim riga1(0) As Integer
                    riga1(0) = 40
                    Dim posx As Object = calc_posx(30, 250, 5, 2)
                    Dim posy As Object = calc_posy(120, 90, 5, 2)
                    Dim backy(0) As Color
                    backy(0) = Color.Yellow
                    ' Ten cells in a 5x2 grid read row by row: odd positions hold the factored
                    ' expression and even positions the distributed one. Positions 1–2 form the
                    ' complete example.
                    Dim dataint() As String = {"(3+2)x2=", "(3x2)+(2x2)=", "(4+3)x2=", "(4x2)+(..)=", "(2+1)x2=", "(..)+(1x2)=", "(3+2)x3=", "(3x3)+(..)=", "(4+2)x3=", "(..)+(2x3)="}
                    p_t(riga1, dimy, dataint, posx, posy, backy, col, txf)

                    Dim dataint1 As String = "In the second parenthesis you must insert the second addend (3) and the multiplier (2)."
                    Dim dataint2 As String = "In the first parenthesis you must insert the first addend (2) and the multiplier (2)."
                    Dim dataint3 As String = "In the second parenthesis you must insert the second addend (2) and the multiplier (3)."
                    Dim dataint4 As String = "In the first parenthesis you must insert the first addend (4) and the multiplier (3)."
                    ' riga1, dimy and dataint are reassigned to new arrays for the hint captions,
                    ' while txf(0) is overwritten below.
                    riga1 = {60}
                    dimy = {200}
                    dataint = {dataint1, dataint2, dataint3, dataint4}
                    posx = calc_posx(281, 200, 4, 1)
                    posy = calc_posy(250, 90, 4, 1)
                    ' The hints use an 8-point font scaled by rsh and yellow text on a transparent
                    ' background.
                    txf(0) = New Font("arial", 8 * rsh, FontStyle.Bold)
                    Dim ncy(0) As Integer
                    ncy(0) = 1
                    Dim scrivi(0) As Integer
                    Dim coly(0) As Color
                    coly(0) = Color.Yellow
                    Dim backyh(0) As Color
                    backyh(0) = Color.Transparent
                    p_l1_11(riga1, dimy, dataint, posx, posy, txf, ncy, scrivi, coly, backyh)

                    ' Expected content of each "(..)" gap: position 4 "(4x2)+(..)" needs "3x2",
                    ' position 6 "(..)+(1x2)" needs "2x2", and so on.
                    Dim data() As String = {"3x2", "2x2", "2x3", "4x3"}
                    ' Positions 4, 6, 8 and 10 are the right-column cells of rows 2 to 5 in the
                    ' 5x2 grid.
                    Dim riga() As Integer = {4, 6, 8, 10}
                    ' data0 and riga0 are passed to the checker alongside the answers; the
                    ' asterisk strings alternate between two lengths, in step with the gap falling
                    ' in the second and then the first parenthesis.
                    Dim data0() As String = {"**", "********", "**", "********"}
                    Dim riga0() As Integer = {2, 2, 2, 2}
                    Dim fine As Boolean = True
                    att_scrivi_tab_mezzo_t_6(data, riga, tt, data0, riga0, fine)
                End If
            ElseIf sotto_es > 1 Then
                ' Later sub-steps pass zeros for all six arguments of this checker.
                att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
            End If

        End If
    End Sub
    ''' <summary>
    ''' Same table and expected answers as esercizio11, but without the hint captions.
    ''' </summary>
    Private Sub esercizio12() 'distributiva
        If [Variant] = 1 Then
            If sotto_es = 1 Then
                Dim al1 = memorizza(, , , , , , , , , , , True)
                If al1 = "inizio" Then
                    Dim testo1 As String = "Complete the expressions in the right column by applying the distributive property, without the help of the hints."
                    Dim testo2 As String = spieg_scrivi_tab_t_3
                    p_cons8(testo1, 100, 12, 12, 1, True, testo2, 1)
                    Dim col(0) As Color
                    col(0) = Color.Black
                    Dim txf(0) As Font
                    txf(0) = New Font("arial", 16 * rsh, FontStyle.Bold)
                    Dim dimy(0) As Integer
                    dimy(0) = 200
                    Dim riga1(0) As Integer
                    riga1(0) = 40
                    Dim posx As Object = calc_posx(30, 250, 5, 2)
                    Dim posy As Object = calc_posy(120, 90, 5, 2)
                    Dim backy(0) As Color
                    backy(0) = Color.Yellow
                    Dim dataint() As String = {"(3+2)x2=", "(3x2)+(2x2)=", "(4+3)x2=", "(4x2)+(..)=", "(2+1)x2=", "(..)+(1x2)=", "(3+2)x3=", "(3x3)+(..)=", "(4+2)x3=", "(..)+(2x3)="}
                    p_t(riga1, dimy, dataint, posx, posy, backy, col, txf)
                    Dim data() As String = {"3x2", "2x2", "2x3", "4x3"}
                    Dim riga() As Integer = {4, 6, 8, 10}
                    Dim data0() As String = {"**", "********", "**", "********"}
                    Dim riga0() As Integer = {2, 2, 2, 2}
                    Dim fine As Boolean = True
                    ' Same answer, row and data0 arrays as esercizio11, so both exercises accept
                    ' the same input.
                    att_scrivi_tab_mezzo_t_6(data, riga, tt, data0, riga0, fine)
                End If
            ElseIf sotto_es > 1 Then
                att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
            End If

        End If
    End Sub
    ''' <summary>
    ''' The right column starts empty, apart from the example, and the learner writes the whole
    ''' distributed expression.
    ''' </summary>
    Private Sub esercizio13() 'distributiva
        If [Variant] = 1 Then
            If sotto_es = 1 Then
                Dim al1 = memorizza(, , , , , , , , , , , True)
                If al1 = "inizio" Then
                    Dim testo1 As String = "Rewrite the expressions on your own by applying the distributive property."
                    Dim testo2 As String = spieg_scrivi_tab_t_3
                    p_cons8(testo1, 100, 14, 12, 1, True, testo2, 1)
                    Dim col(0) As Color
                    col(0) = Color.Black
                    Dim txf(0) As Font
                    txf(0) = New Font("arial", 16 * rsh, FontStyle.Bold)
                    Dim dimy(0) As Integer
                    dimy(0) = 200
                    Dim riga1(0) As Integer
                    riga1(0) = 40
                    Dim posx As Object = calc_posx(30, 250, 5, 2)
                    Dim posy As Object = calc_posy(120, 90, 5, 2)
                    Dim backy(0) As Color
                    backy(0) = Color.Yellow
                    ' Empty strings at positions 4, 6, 8 and 10 leave the right-hand cells blank,
                    ' and those are the positions listed in riga below.
                    Dim dataint() As String = {"(3+2)x2=", "(3x2)+(2x2)=", "(4+3)x2=", "", "(2+1)x2=", "", "(3+2)x3=", "", "(4+2)x3=", ""}
                    p_t(riga1, dimy, dataint, posx, posy, backy, col, txf)
                    ' Answers end at "=" with no result; for example "(4+3)x2=" expects
                    ' "(4x2)+(3x2)=".
                    Dim data() As String = {"(4x2)+(3x2)=", "(2x2)+(1x2)=", "(3x3)+(2x3)=", "(4x3)+(2x3)="}
                    Dim riga() As Integer = {4, 6, 8, 10}
                    att_scrivi_tab_t_3(data, riga, tt, True)
                End If
            ElseIf sotto_es > 1 Then
                att_scrivi_tab_t_3(0, 0, 0, 0)
            End If

        End If
    End Sub
    ''' <summary>
    ''' Like esercizio13 but with new numbers, and the result is written too.
    ''' </summary>
    Private Sub esercizio14() 'distributiva
        If [Variant] = 1 Then
            If sotto_es = 1 Then
                Dim al1 = memorizza(, , , , , , , , , , , True)
                If al1 = "inizio" Then
                    Dim testo1 As String = "Rewrite the expressions on your own, including the result, by applying the distributive property."
                    Dim testo2 As String = spieg_scrivi_tab_t_3
                    p_cons8(testo1, 100, 14, 12, 1, True, testo2, 1)
                    Dim col(0) As Color
                    col(0) = Color.Black
                    Dim txf(0) As Font
                    txf(0) = New Font("arial", 16 * rsh, FontStyle.Bold)
                    Dim dimy(0) As Integer
                    dimy(0) = 200
                    Dim riga1(0) As Integer
                    riga1(0) = 40
                    Dim posx As Object = calc_posx(30, 250, 5, 2)
                    Dim posy As Object = calc_posy(120, 90, 5, 2)
                    Dim backy(0) As Color
                    backy(0) = Color.Yellow
                    ' The left column keeps its results, for example "(5+3)x3=24", so the learner
                    ' can check the distributed sum against it.
                    Dim dataint() As String = {"(6+3)x2=18", "(6x2)+(3x2)=18", "(5+3)x3=24", "", "(6+3)x2=18", "", "(5+4)x3=27", "", "(7+2)x5=45", ""}
                    p_t(riga1, dimy, dataint, posx, posy, backy, col, txf)
                    ' "(5+3)x3=24" expects "(5x3)+(3x3)=24", since 15+9 = 24.
                    Dim data() As String = {"(5x3)+(3x3)=24", "(6x2)+(3x2)=18", "(5x3)+(4x3)=27", "(7x5)+(2x5)=45"}
                    Dim riga() As Integer = {4, 6, 8, 10}
                    att_scrivi_tab_t_3(data, riga, tt, True)
                End If
            ElseIf sotto_es > 1 Then
                att_scrivi_tab_t_3(0, 0, 0, 0)
            End If

        End If
    End Sub
    ''' <summary>
    ''' Same task with a two-digit first addend, so the learner splits tens and units.
    ''' </summary>
    Private Sub esercizio15() 'distributiva
        If [Variant] = 1 Then
            If sotto_es = 1 Then
                Dim al1 = memorizza(, , , , , , , , , , , True)
                If al1 = "inizio" Then
                    Dim testo1 As String = "Rewrite the expressions on your own, including the result, by applying the distributive property."
                    Dim testo2 As String = spieg_scrivi_tab_t_3
                    p_cons8(testo1, 100, 14, 12, 1, True, testo2, 1)
                    Dim col(0) As Color
                    col(0) = Color.Black
                    Dim txf(0) As Font
                    txf(0) = New Font("arial", 16 * rsh, FontStyle.Bold)
                    Dim dimy(0) As Integer
                    dimy(0) = 200
                    Dim riga1(0) As Integer
                    riga1(0) = 40
                    Dim posx As Object = calc_posx(30, 250, 5, 2)
                    Dim posy As Object = calc_posy(120, 90, 5, 2)
                    Dim backy(0) As Color
                    backy(0) = Color.Yellow
                    ' Here the left column has no results; only the example "(10x2)+(3x2)=26"
                    ' shows one.
                    Dim dataint() As String = {"(10+3)x2=", "(10x2)+(3x2)=26", "(10+4)x3=", "", "(20+3)x2=", "", "(10+4)x5=", "", "(20+3)x3=", ""}
                    p_t(riga1, dimy, dataint, posx, posy, backy, col, txf)
                    ' Each answer includes its result: "(10+4)x3" gives "(10x3)+(4x3)=42" because
                    ' 30+12 = 42; "(20+3)x3" gives 60+9 = 69.
                    Dim data() As String = {"(10x3)+(4x3)=42", "(20x2)+(3x2)=46", "(10x5)+(4x5)=70", "(20x3)+(3x3)=69"}
                    Dim riga() As Integer = {4, 6, 8, 10}
                    att_scrivi_tab_t_3(data, riga, tt, True)
                End If
            ElseIf sotto_es > 1 Then
                att_scrivi_tab_t_3(0, 0, 0, 0)
            End If

        End If
    End Sub


    'NO MODIFICHE SOTTO
    Public Sub inizio()
        ' The visibility of the main form's return button picks the path: hidden means the screen
        ' is prepared, visible means the current exercise is reloaded.
        If MainForm.ReturnButton.Visible = False Then
            Preparation.p_schermo()
        ElseIf MainForm.ReturnButton.Visible = True Then
            ' n_intervento is reset to 0 and scarica_tutto runs before ritorno, so the exercise is
            ' redrawn after that clean-up.
            n_intervento = 0
            scarica_tutto()
            ritorno()
        End If
    End Sub
    ''' <summary>
    ''' Sets the per-exercise variant counts, the last exercise number and the position counters,
    ''' then hands off to Preparation.prep_intervento.
    ''' </summary>
    Public Sub prep_int()
        eserc(1) = 1
        eserc(2) = 1
        eserc(3) = 1
        eserc(4) = 1
        eserc(5) = 1
        eserc(6) = 1
        eserc(7) = 1
        eserc(8) = 1
        eserc(9) = 1
        ' Exercise 10 is the only entry set to 6, matching the six [Variant] branches in
        ' esercizio10; every other exercise handles only variant 1.
        eserc(10) = 6
        eserc(11) = 1
        eserc(12) = 1
        eserc(13) = 1
        eserc(14) = 1
        eserc(15) = 1
        ' ult_eserc = 15 matches the fifteen cases dispatched in ritorno.
        ult_eserc = 15
        ' Position counters start at exercise 1, variant 1, sub-step 1, which is the state in
        ' which each exercise builds its screen.
        esercx = 1
        [Variant] = 1
        sotto_es = 1
        sotto_sotto_es = 1
        Counter = 0
        ' Preparation.prep_intervento runs after the counters are set.
        Preparation.prep_intervento()
    End Sub
    ''' <summary>
    ''' Public wrapper that lets other modules trigger the private dispatcher.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub
    ''' <summary>
    ''' Updates the remaining-exercise label and runs the exercise selected by esercx.
    ''' </summary>
    Private Sub ritorno()
        ' Shows how many exercises remain after the current one: esercx 1 gives 15 - 1 = 14, and
        ' the last exercise shows 0.
        MainForm.conta_es.text = ult_eserc - esercx
        ' esercx 1 to 15 each map to one exercise; any other value only updates the label and
        ' draws nothing.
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
            Case 13
                esercizio13()
            Case 14
                esercizio14()
            Case 15
                esercizio15()

        End Select
    End Sub


End Module
