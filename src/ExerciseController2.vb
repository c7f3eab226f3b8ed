''' <summary>
''' Runs six decimal place-value exercises in which a pupil adds or removes a tenth or a hundredth
''' on coloured tablets and then types the resulting number. prep_int sets how many variants each
''' exercise has and starts at exercise 1, variant 1, step 1. After that, each event goes through
''' ritorno, which picks the exercise method by esercx. Each exercise method reads the current event
''' from ExerciseSession.memorizza and acts according to [Variant] and sotto_es, which keep their
''' values between calls. Odd variants draw the tablets and, on "ok", count the painted cells and
''' report through errore or esatto. Even variants ask for the number the odd variant left on
''' screen.
''' </summary>
Module ExerciseController2
    ''' <summary>
    ''' Exercise 1 works on tenths. Odd variants 1, 3, 5 and 7 show tenths tablets at a start value
    ''' and have the pupil colour one more tenth. Each even variant then asks for the resulting
    ''' number to be typed. The method runs once per event, and sotto_es records how far the current
    ''' variant has got between calls.
    ''' </summary>
    Private Sub esercizio01()
        ' Only variants 1 to 8 match one of the two lists. Any other value of [Variant] falls
        ' through both branches, and the call changes nothing.
        If [Variant] = 1 Or [Variant] = 3 Or [Variant] = 5 Or [Variant] = 7 Then
            If sotto_es = 1 Then
                Dim t_lis As Object
                t_lis = ExerciseSession.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                ' In step 1 every event other than "inizio" is ignored and sotto_es stays 1, so
                ' the tablets are drawn only once per variant.
                If t_lis = "inizio" Then
                    ' Clears what the previous exercise left on screen before the tablets are
                    ' drawn.
                    ExerciseSession.scarica_es()
                    ' Both names are declared Object. sc_1 is always set, because every variant
                    ' that reaches here is at least 1.
                    Dim sc_1, sc_2 As Object
                    ' Only variant 1 spells out that adding a tenth means colouring one more
                    ' strip; later variants get the short instruction.
                    If [Variant] = 1 Then sc_1 = "Add one tenth, that is color one more tenth of the tablet, and then press 'Enter'."
                    If [Variant] > 1 Then sc_1 = "Add one tenth."
                    sc_2 = "To color the strips, move the pointer over them while holding down the left mouse button. To remove the color, hold down the right button."
                    ' Every exercise's step 1 calls p_cons8 with the same numeric arguments; only
                    ' the two texts change from exercise to exercise.
                    prep_cons.p_cons8(sc_1, 110, 14, 12, 9, True, sc_2, 1)
                    ' Choose maps the odd variants 1, 3, 5, 7 to positions 1 to 4: (3 + 1) / 2 = 2
                    ' picks 0.9. The index is whole for every odd variant. Choose returns Nothing
                    ' past the end of its list, so a new variant needs a value here, in t1 below
                    ' and in the expected count of step 2.
                    Dim t As Object = Choose(([Variant] + 1) / 2, 1.7, 0.9, 2, 3.9)
                    ' The expected counts in step 2 include the starting strips, so they rely on
                    ' this fill being the same named Color.Cyan that the count tests. For example,
                    ' 1.7 must start as 17 cyan strips.
                    prep_fraz.p_tavolette_dec(10, 120, 3, 2, 150, 15, 180, 180, t, Color.Cyan)
                    ' The loops below and the count in step 2 treat l2_t(1) to l2_t(60) as the
                    ' strips of the tenths tablets.
                    For CardIndex = 1 To 60
                        l2_t(CardIndex).enabled = False
                    Next
                    For CardIndex = 1 To 60
                        l2_t(CardIndex).BringToFront()
                    Next
                    For CardIndex = 1 To 60
                        ' The tag marks these strips as paintable; the mouse handler in step 2
                        ' checks for it.
                        l2_t(CardIndex).tag = "marcato"
                    Next
                    ' This label must show the same number as t above. The two lists are kept in
                    ' step by hand, value for value.
                    Dim t1 As Object = Choose(([Variant] + 1) / 2, "1.7", "0.9", "2", "3.9")
                    ' Every setting passed to p_l is a one-element array, so each describes a
                    ' single item, and t_t carries the starting number t1 for it.
                    Dim i_0 As Object = New Integer() {2}
                    Dim cl As Object = New Integer() {1}
                    Dim c As Object = New Color() {Color.Black}
                    ' Both font sizes in this step are multiplied by rsh. With rsh = 1.5 the
                    ' number is drawn at 36 points, and the empty box below gets 30.
                    Dim f As Object = New Font() {New Font("arial", 24 * rsh, FontStyle.Bold)}
                    Dim larg As Object = New Integer() {120}
                    Dim alt As Object = New Integer() {50}
                    Dim xe As Object = New Integer() {120}
                    Dim ye As Object = New Integer() {450}
                    Dim ce As Object = New Color() {Color.Orange}
                    Dim t_t As Object = New Object() {t1}
                    prep_la.p_l(alt, larg, t_t, xe, ye, ce, f, i_0, cl, c)
                    larg = New Integer() {120}
                    alt = New Integer() {50}
                    ' The second item sits at x 250, beside the first at 120, on the same row 450.
                    ' It has empty text and yellow colouring, and the even variant's pupil types
                    ' into this box.
                    xe = New Integer() {250}
                    ye = New Integer() {450}
                    ' t_t now holds a String array where the first call got an Object array; the
                    ' variable is declared Object, so either fits.
                    t_t = New String() {""}
                    f = New Font() {New Font("arial", 20 * rsh, FontStyle.Bold)}
                    Dim c_2 As Object = New Color() {Color.Yellow}
                    c = New Color() {Color.Black}
                    ' The second item goes through p_t8 rather than p_l, with the yellow colour in
                    ' c_2 and black in c.
                    prep_tx.p_t8(alt, larg, t_t, xe, ye, c_2, c, f)
                    ' The start button is blanked and disabled, and OK is shown and focused, so
                    ' 'Enter' triggers the check.
                    MainForm.inizio.Text = ""
                    MainForm.inizio.Enabled = False
                    MainForm.ok.Visible = True
                    MainForm.ok.Enabled = True
                    MainForm.ok.Focus()
                    ' From here on, mouse events and the check are handled by the sotto_es = 2
                    ' branch.
                    sotto_es = 2
                End If
            ElseIf sotto_es = 2 Then
                Dim t_lis, v, cella, tasti As Object
                ' The position that holds True selects which stored value memorizza reads. From
                ' how the results are used, these four calls give the event name, the mouse event,
                ' the key of the control under the pointer and the mouse button.
                t_lis = ExerciseSession.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                v = ExerciseSession.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                cella = ExerciseSession.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                tasti = ExerciseSession.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                ' Each call handles a single event: "f" for pointer activity over the tablets,
                ' "ok" for the check.
                If t_lis = "f" Then
                    ' Other mouse event names, such as a button release, fall through and change
                    ' nothing.
                    If v = "mousemove" Or v = "mousedown" Then
                        ' Only controls tagged "marcato" in step 1 are recoloured. Dragging over
                        ' any other control on the form leaves it as it is.
                        If MainForm.Controls.Item(cella).tag = "marcato" Then
                            ' Pressing both buttons gives a value equal to neither Left nor Right,
                            ' so it changes nothing.
                            If tasti = MouseButtons.Left Then MainForm.Controls.Item(cella).BackColor = Color.Cyan
                            ' Right paints White, which the count never matches, so erasing
                            ' removes a strip from the total, even a strip that started coloured.
                            If tasti = MouseButtons.Right Then MainForm.Controls.Item(cella).BackColor = Color.White
                        End If
                    End If
                End If
                If t_lis = "ok" Then
                    ' e_1 keeps 0 for any variant not listed, but only the four odd variants reach
                    ' this code.
                    Dim e_1 As Integer = 0
                    ' The expected count is the total of cyan strips after the change, including
                    ' the starting value. 1.7 is 17 strips plus one tenth, giving 18. 0.9 gives 9
                    ' + 1 = 10, and 3.9 gives 39 + 1 = 40.
                    If [Variant] = 1 Then e_1 = 18
                    If [Variant] = 3 Then e_1 = 10
                    ' 2 fills 20 strips, so one more tenth gives 21.
                    If [Variant] = 5 Then e_1 = 21
                    If [Variant] = 7 Then e_1 = 40
                    Dim e_2 As Object = 0
                    ' The count covers all 60 strips, not just the ones the pupil touched, so
                    ' colouring a strip in any tablet adds to the total.
                    For CardIndex = 1 To 60
                        ' The count compares against the same named Color.Cyan that the left
                        ' button assigns. A Color built from ARGB values does not compare equal to
                        ' a named colour, so the fill and the count must use the same value.
                        If l2_t(CardIndex).BackColor = Color.Cyan Then e_2 += 1
                    Next
                    ' A wrong count only reports the error. sotto_es stays 2, so the pupil can
                    ' recolour and press 'Enter' again.
                    If e_2 <> e_1 Then ExerciseSession.errore()
                    ' e_2 is Object and e_1 is Integer, so this is a late-bound numeric
                    ' comparison. 18 coloured strips against e_1 = 18 passes.
                    If e_2 = e_1 Then
                        ExerciseSession.esatto()
                        ' This runs only on a correct count. The sotto_es = 3 branch then ends the
                        ' exercise on the next "inizio".
                        Preparation.p_inizio(3, True)
                    End If
                End If
            ElseIf sotto_es = 3 Then
                Dim t_lis As Object
                t_lis = ExerciseSession.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                ' In step 3, every event other than "inizio", such as a stray mouse move, is
                ' ignored.
                If t_lis = "inizio" Then ExerciseSession.fine()
            End If
        ElseIf [Variant] = 2 Or [Variant] = 4 Or [Variant] = 6 Or [Variant] = 8 Then
            ' The fixed answers below assume the tablets show the count the odd variant accepted.
            ' For example, the 18 strips of variant 1 read as "1.8".
            If sotto_es = 1 Then
                Dim t_lis As Object
                t_lis = ExerciseSession.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                ' There is no scarica_es here, so the tablets and the empty yellow box from the
                ' preceding odd variant stay on screen. The pupil reads the tablets and types the
                ' answer into that box.
                If t_lis = "inizio" Then
                    Dim sc_1, sc_2 As Object
                    sc_1 = "Now write in the yellow label the number represented by the tablets and then press 'Enter'."
                    ' Here sc_2 comes from prep_testo instead of the colouring hint used in the
                    ' odd variants.
                    sc_2 = prep_testo.spieg_scrivi_tab_t_3
                    prep_cons.p_cons8(sc_1, 110, 14, 12, 9, True, sc_2, 1)
                    ' Each even variant checks the result of the odd variant before it. [Variant]
                    ' / 2 maps 2, 4, 6, 8 to positions 1 to 4, and variant 2 expects "1.8", that
                    ' is 1.7 from variant 1 plus one tenth.
                    Dim t1 As Object = Choose([Variant] / 2, "1.8", "1", "2.1", "4")
                    ' The expected answer goes in as a String inside a one-element array, so its
                    ' exact spelling, such as "1.8" rather than "1.80", is what the call receives.
                    attiva_scrivi.att_scrivi_tab_t_3(New Object() {t1}, New Integer() {1}, t8_t, True)
                End If
            ElseIf sotto_es > 1 Then
                ' Every later event of this variant goes to the typing handler, which then gets
                ' zeros instead of the setup arguments.
                attiva_scrivi.att_scrivi_tab_t_3(0, 0, 0, 0)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Exercise 2 repeats exercise 1's flow on hundredths. Eight odd variants add one tenth, that
    ''' is ten cells, on 600 yellow cells, and eight even variants ask for the result. Step 2 keeps
    ''' the fill colour, the cell total and the target in the locals co, nu and t instead of writing
    ''' the values inline.
    ''' </summary>
    Private Sub esercizio02()
        ' The odd and even lists hold eight values each. A variant above 16 matches neither, and
        ' the call does nothing.
        If [Variant] = 1 Or [Variant] = 3 Or [Variant] = 5 Or [Variant] = 7 Or [Variant] = 9 Or [Variant] = 11 Or [Variant] = 13 Or [Variant] = 15 Then
            If sotto_es = 1 Then
                Dim t_lis As Object
                t_lis = ExerciseSession.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                If t_lis = "inizio" Then
                    ExerciseSession.scarica_es()
                    Dim sc_1, sc_2 As Object
                    ' Only variant 1 explains that a tenth equals 10 hundredths.
                    If [Variant] = 1 Then sc_1 = "Add one tenth, that is 10 hundredths, and then press 'Enter'."
                    ' Variants 3 to 15 get only the short form, so the explanation shows only on
                    ' variant 1.
                    If [Variant] > 1 Then sc_1 = "Add one tenth."
                    sc_2 = "To color the strips, move the pointer over them while holding down the left mouse button. To remove the color, hold down the right button."
                    prep_cons.p_cons8(sc_1, 110, 14, 12, 9, True, sc_2, 1)
                    ' This is the same odd-variant mapping over eight values: (15 + 1) / 2 = 8
                    ' picks 1.95.
                    Dim t As Object = Choose(([Variant] + 1) / 2, 1.6, 1.55, 1.66, 2.33, 3, 2.97, 1.94, 1.95)
                    ' The targets in step 2 assume the tablets start with one yellow cell per
                    ' hundredth, so 1.6 starts as 160 yellow cells out of 600.
                    prep_fraz.p_tavolette_cent(10, 120, 3, 2, 15, 15, 180, 180, t, Color.Yellow)
                    ' The loops and the count in step 2 treat l3_t(1) to l3_t(600) as the cells of
                    ' the hundredths tablets.
                    For CardIndex = 1 To 600
                        l3_t(CardIndex).enabled = False
                    Next
                    For CardIndex = 1 To 600
                        l3_t(CardIndex).BringToFront()
                    Next
                    For CardIndex = 1 To 600
                        l3_t(CardIndex).tag = "marcato"
                    Next
                    ' Each text must match the number at the same position in t, spelled the way
                    ' the label should show it, such as "3" rather than "3.00".
                    Dim t1 As Object = Choose(([Variant] + 1) / 2, "1.6", "1.55", "1.66", "2.33", "3", "2.97", "1.94", "1.95")
                    Dim i_0 As Object = New Integer() {2}
                    Dim cl As Object = New Integer() {1}
                    Dim c As Object = New Color() {Color.Black}
                    Dim f As Object = New Font() {New Font("arial", 24 * rsh, FontStyle.Bold)}
                    Dim larg As Object = New Integer() {120}
                    Dim alt As Object = New Integer() {50}
                    Dim xe As Object = New Integer() {120}
                    Dim ye As Object = New Integer() {450}
                    Dim ce As Object = New Color() {Color.Orange}
                    Dim t_t As Object = New Object() {t1}
                    prep_la.p_l(alt, larg, t_t, xe, ye, ce, f, i_0, cl, c)
                    larg = New Integer() {120}
                    alt = New Integer() {50}
                    xe = New Integer() {250}
                    ye = New Integer() {450}
                    t_t = New String() {""}
                    f = New Font() {New Font("arial", 20 * rsh, FontStyle.Bold)}
                    Dim c_2 As Object = New Color() {Color.Yellow}
                    c = New Color() {Color.Black}
                    prep_tx.p_t8(alt, larg, t_t, xe, ye, c_2, c, f)
                    MainForm.inizio.Text = ""
                    MainForm.inizio.Enabled = False
                    MainForm.ok.Visible = True
                    MainForm.ok.Enabled = True
                    MainForm.ok.Focus()
                    sotto_es = 2
                End If
            ElseIf sotto_es = 2 Then
                Dim t_lis, v, cella, tasti As Object
                t_lis = ExerciseSession.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                v = ExerciseSession.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                cella = ExerciseSession.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                tasti = ExerciseSession.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                ' co is the left-button fill and must stay equal to the Color.Yellow the count
                ' compares against.
                Dim co As Object = Color.Yellow
                ' nu must match the 600 cells prepared in step 1.
                Dim nu As Object = 600
                Dim t As Object
                ' Adding one tenth means ten more hundredths. 1.6 is 160 + 10 = 170, 2.97 gives
                ' 297 + 10 = 307, and 1.94 gives 204.
                If [Variant] = 1 Then t = 170
                If [Variant] = 3 Then t = 165
                If [Variant] = 5 Then t = 176
                If [Variant] = 7 Then t = 243
                ' 3 fills 300 cells, and ten more give 310.
                If [Variant] = 9 Then t = 310
                If [Variant] = 11 Then t = 307
                If [Variant] = 13 Then t = 204
                If [Variant] = 15 Then t = 205
                ' Each "f" event recolours at most one cell, the one under the pointer. Dragging
                ' sends a stream of mousemove events, so a drag paints every tagged cell it
                ' crosses.
                If t_lis = "f" Then
                    If v = "mousemove" Or v = "mousedown" Then
                        If MainForm.Controls.Item(cella).tag = "marcato" Then
                            If tasti = MouseButtons.Left Then
                                MainForm.Controls.Item(cella).BackColor = co
                            End If
                            If tasti = MouseButtons.Right Then
                                MainForm.Controls.Item(cella).BackColor = Color.White
                            End If
                        End If
                    End If
                End If
                If t_lis = "ok" Then
                    Dim co_l As Object = 0
                    ' Looping to nu instead of a literal ties the count to the 600 cells tagged in
                    ' step 1.
                    For CardIndex = 1 To nu
                        If l3_t(CardIndex).BackColor = Color.Yellow Then co_l += 1
                    Next
                    ' co_l and t are both Object, so the comparison is late-bound and numeric. 170
                    ' yellow cells against t = 170 passes.
                    If co_l <> t Then ExerciseSession.errore()
                    If co_l = t Then
                        ExerciseSession.esatto()
                        Preparation.p_inizio(3, True)
                    End If
                End If
            ElseIf sotto_es = 3 Then
                Dim t_lis As Object
                ' Step 3 waits for the next "inizio" and ignores every other event, as in exercise
                ' 1.
                t_lis = ExerciseSession.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                If t_lis = "inizio" Then ExerciseSession.fine()
            End If
        ElseIf [Variant] = 2 Or [Variant] = 4 Or [Variant] = 6 Or [Variant] = 8 Or [Variant] = 10 Or [Variant] = 12 Or [Variant] = 14 Or [Variant] = 16 Then
            If sotto_es = 1 Then
                Dim t_lis As Object
                t_lis = ExerciseSession.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                If t_lis = "inizio" Then
                    Dim sc_1, sc_2 As Object
                    sc_1 = "Now write in the yellow label the number represented by the tablets and then press 'Enter'."
                    sc_2 = prep_testo.spieg_scrivi_tab_t_3
                    prep_cons.p_cons8(sc_1, 110, 14, 12, 9, True, sc_2, 1)
                    ' The answers are the odd variant's start plus one tenth: 1.6 gives "1.7",
                    ' 2.97 gives "3.07", 1.95 gives "2.05".
                    Dim t1 As Object = Choose([Variant] / 2, "1.7", "1.65", "1.76", "2.43", "3.1", "3.07", "2.04", "2.05")
                    attiva_scrivi.att_scrivi_tab_t_3(New Object() {t1}, New Integer() {1}, t8_t, True)
                End If
            ElseIf sotto_es > 1 Then
                attiva_scrivi.att_scrivi_tab_t_3(0, 0, 0, 0)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Exercise 3 uses the hundredths tablets of exercise 2 for adding one hundredth, a single
    ''' cell, over four variant pairs.
    ''' </summary>
    Private Sub esercizio03()
        If [Variant] = 1 Or [Variant] = 3 Or [Variant] = 5 Or [Variant] = 7 Then
            If sotto_es = 1 Then
                Dim t_lis As Object
                t_lis = ExerciseSession.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                If t_lis = "inizio" Then
                    ExerciseSession.scarica_es()
                    Dim sc_1, sc_2 As Object
                    sc_1 = "Add one hundredth and then press 'Enter'."
                    ' sc_2 is empty here, unlike exercises 1 and 2, which explain how to colour
                    ' the cells.
                    sc_2 = ""
                    prep_cons.p_cons8(sc_1, 110, 14, 12, 9, True, sc_2, 1)
                    ' Start values sit where one more hundredth can cross a tenth or a unit, as
                    ' with 0.79 and 3.99.
                    Dim t As Object = Choose(([Variant] + 1) / 2, 1.75, 0.79, 2, 3.99)
                    ' These are the same yellow hundredths tablets as in exercise 2, so 3.99
                    ' starts with 399 of the 600 cells coloured.
                    prep_fraz.p_tavolette_cent(10, 120, 3, 2, 15, 15, 180, 180, t, Color.Yellow)
                    For CardIndex = 1 To 600
                        l3_t(CardIndex).enabled = False
                    Next
                    For CardIndex = 1 To 600
                        l3_t(CardIndex).BringToFront()
                    Next
                    For CardIndex = 1 To 600
                        l3_t(CardIndex).tag = "marcato"
                    Next
                    ' Each label text pairs with the number at the same position in t, so "0.79"
                    ' goes with 0.79.
                    Dim t1 As Object = Choose(([Variant] + 1) / 2, "1.75", "0.79", "2", "3.99")
                    Dim i_0 As Object = New Integer() {2}
                    Dim cl As Object = New Integer() {1}
                    Dim c As Object = New Color() {Color.Black}
                    Dim f As Object = New Font() {New Font("arial", 24 * rsh, FontStyle.Bold)}
                    Dim larg As Object = New Integer() {120}
                    Dim alt As Object = New Integer() {50}
                    Dim xe As Object = New Integer() {120}
                    Dim ye As Object = New Integer() {450}
                    Dim ce As Object = New Color() {Color.Orange}
                    Dim t_t As Object = New Object() {t1}
                    prep_la.p_l(alt, larg, t_t, xe, ye, ce, f, i_0, cl, c)
                    larg = New Integer() {120}
                    alt = New Integer() {50}
                    xe = New Integer() {250}
                    ye = New Integer() {450}
                    t_t = New String() {""}
                    f = New Font() {New Font("arial", 20 * rsh, FontStyle.Bold)}
                    Dim c_2 As Object = New Color() {Color.Yellow}
                    c = New Color() {Color.Black}
                    prep_tx.p_t8(alt, larg, t_t, xe, ye, c_2, c, f)
                    MainForm.inizio.Text = ""
                    MainForm.inizio.Enabled = False
                    MainForm.ok.Visible = True
                    MainForm.ok.Enabled = True
                    MainForm.ok.Focus()
                    sotto_es = 2
                End If
            ElseIf sotto_es = 2 Then
                Dim t_lis, v, cella, tasti As Object
                t_lis = ExerciseSession.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                v = ExerciseSession.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                cella = ExerciseSession.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                tasti = ExerciseSession.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                Dim co As Object = Color.Yellow
                Dim nu As Object = 600
                Dim t As Object
                ' One hundredth is one cell. 1.75 is 175 + 1 = 176, 0.79 gives 80, and 3.99 gives
                ' 399 + 1 = 400.
                If [Variant] = 1 Then t = 176
                If [Variant] = 3 Then t = 80
                ' 2 is 200 cells, so one added hundredth makes 201.
                If [Variant] = 5 Then t = 201
                If [Variant] = 7 Then t = 400
                If t_lis = "f" Then
                    If v = "mousemove" Or v = "mousedown" Then
                        If MainForm.Controls.Item(cella).tag = "marcato" Then
                            If tasti = MouseButtons.Left Then
                                MainForm.Controls.Item(cella).BackColor = co
                            End If
                            If tasti = MouseButtons.Right Then
                                MainForm.Controls.Item(cella).BackColor = Color.White
                            End If
                        End If
                    End If
                End If
                ' The check counts every yellow cell against t. One extra cell or one missing cell
                ' reports an error and leaves the step open for another try.
                If t_lis = "ok" Then
                    Dim co_l As Object = 0
                    For CardIndex = 1 To nu
                        If l3_t(CardIndex).BackColor = Color.Yellow Then co_l += 1
                    Next
                    If co_l <> t Then ExerciseSession.errore()
                    If co_l = t Then
                        ExerciseSession.esatto()
                        Preparation.p_inizio(3, True)
                    End If
                End If
            ElseIf sotto_es = 3 Then
                Dim t_lis As Object
                t_lis = ExerciseSession.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                If t_lis = "inizio" Then ExerciseSession.fine()
            End If
        ElseIf [Variant] = 2 Or [Variant] = 4 Or [Variant] = 6 Or [Variant] = 8 Then
            If sotto_es = 1 Then
                Dim t_lis As Object
                t_lis = ExerciseSession.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                If t_lis = "inizio" Then
                    Dim sc_1, sc_2 As Object
                    sc_1 = "Now write in the yellow label the number represented by the tablets and then press 'Enter'."
                    sc_2 = prep_testo.spieg_scrivi_tab_t_3
                    prep_cons.p_cons8(sc_1, 110, 14, 12, 9, True, sc_2, 1)
                    ' The answers are the start plus one hundredth: 0.79 gives "0.80", 2 gives
                    ' "2.01", 3.99 gives "4".
                    Dim t1 As Object = Choose([Variant] / 2, "1.76", "0.80", "2.01", "4")
                    attiva_scrivi.att_scrivi_tab_t_3(New Object() {t1}, New Integer() {1}, t8_t, True)
                End If
            ElseIf sotto_es > 1 Then
                attiva_scrivi.att_scrivi_tab_t_3(0, 0, 0, 0)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Exercise 4 returns to the 60 tenths strips and asks for one tenth to be removed, so each
    ''' target in step 2 is one strip below the start.
    ''' </summary>
    Private Sub esercizio04()
        If [Variant] = 1 Or [Variant] = 3 Or [Variant] = 5 Or [Variant] = 7 Then
            If sotto_es = 1 Then
                Dim t_lis As Object
                t_lis = ExerciseSession.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                If t_lis = "inizio" Then
                    ExerciseSession.scarica_es()
                    Dim sc_1, sc_2 As Object
                    sc_1 = "Remove one tenth and then press 'Enter'."
                    sc_2 = ""
                    prep_cons.p_cons8(sc_1, 110, 14, 12, 9, True, sc_2, 1)
                    ' Start values fit in the 60 strips and leave a tenth to remove; 5 fills 50 of
                    ' them.
                    Dim t As Object = Choose(([Variant] + 1) / 2, 1.7, 4.1, 2, 5)
                    ' The fill is Cyan, as in exercise 1, and the count in step 2 tests the same
                    ' named colour.
                    prep_fraz.p_tavolette_dec(10, 120, 3, 2, 150, 15, 180, 180, t, Color.Cyan)
                    For CardIndex = 1 To 60
                        l2_t(CardIndex).enabled = False
                    Next
                    For CardIndex = 1 To 60
                        l2_t(CardIndex).BringToFront()
                    Next
                    For CardIndex = 1 To 60
                        l2_t(CardIndex).tag = "marcato"
                    Next
                    Dim t1 As Object = Choose(([Variant] + 1) / 2, "1.7", "4.1", "2", "5")
                    Dim i_0 As Object = New Integer() {2}
                    Dim cl As Object = New Integer() {1}
                    Dim c As Object = New Color() {Color.Black}
                    Dim f As Object = New Font() {New Font("arial", 24 * rsh, FontStyle.Bold)}
                    Dim larg As Object = New Integer() {120}
                    Dim alt As Object = New Integer() {50}
                    Dim xe As Object = New Integer() {120}
                    Dim ye As Object = New Integer() {450}
                    Dim ce As Object = New Color() {Color.Orange}
                    Dim t_t As Object = New Object() {t1}
                    prep_la.p_l(alt, larg, t_t, xe, ye, ce, f, i_0, cl, c)
                    larg = New Integer() {120}
                    alt = New Integer() {50}
                    xe = New Integer() {250}
                    ye = New Integer() {450}
                    t_t = New String() {""}
                    f = New Font() {New Font("arial", 20 * rsh, FontStyle.Bold)}
                    Dim c_2 As Object = New Color() {Color.Yellow}
                    c = New Color() {Color.Black}
                    prep_tx.p_t8(alt, larg, t_t, xe, ye, c_2, c, f)
                    MainForm.inizio.Text = ""
                    MainForm.inizio.Enabled = False
                    MainForm.ok.Visible = True
                    MainForm.ok.Enabled = True
                    MainForm.ok.Focus()
                    sotto_es = 2
                End If
            ElseIf sotto_es = 2 Then
                Dim t_lis, v, cella, tasti As Object
                t_lis = ExerciseSession.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                v = ExerciseSession.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                cella = ExerciseSession.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                tasti = ExerciseSession.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                If t_lis = "f" Then
                    If v = "mousemove" Or v = "mousedown" Then
                        If MainForm.Controls.Item(cella).tag = "marcato" Then
                            ' Removing a tenth means right-dragging a cyan strip to white.
                            ' Left-dragging adds strips and moves the count away from the target.
                            If tasti = MouseButtons.Left Then MainForm.Controls.Item(cella).BackColor = Color.Cyan
                            If tasti = MouseButtons.Right Then MainForm.Controls.Item(cella).BackColor = Color.White
                        End If
                    End If
                End If
                If t_lis = "ok" Then
                    Dim e_1 As Integer = 0
                    ' After removing one tenth, 1.7 is 17 - 1 = 16 strips. 4.1 gives 40, 2 gives
                    ' 19 and 5 gives 49.
                    If [Variant] = 1 Then e_1 = 16
                    If [Variant] = 3 Then e_1 = 40
                    If [Variant] = 5 Then e_1 = 19
                    If [Variant] = 7 Then e_1 = 49
                    Dim e_2 As Object = 0
                    For CardIndex = 1 To 60
                        If l2_t(CardIndex).BackColor = Color.Cyan Then e_2 += 1
                    Next
                    ' e_2 counts every cyan strip, so clearing any one strip reaches the same
                    ' total, whichever tablet it sits in.
                    If e_2 <> e_1 Then ExerciseSession.errore()
                    If e_2 = e_1 Then
                        ExerciseSession.esatto()
                        Preparation.p_inizio(3, True)
                    End If
                End If
            ElseIf sotto_es = 3 Then
                Dim t_lis As Object
                t_lis = ExerciseSession.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                ' A correct answer leads here, and only "inizio" calls fine.
                If t_lis = "inizio" Then ExerciseSession.fine()
            End If
        ElseIf [Variant] = 2 Or [Variant] = 4 Or [Variant] = 6 Or [Variant] = 8 Then
            If sotto_es = 1 Then
                Dim t_lis As Object
                t_lis = ExerciseSession.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                If t_lis = "inizio" Then
                    Dim sc_1, sc_2 As Object
                    sc_1 = "Now write in the yellow label the number represented by the tablets and then press 'Enter'."
                    sc_2 = prep_testo.spieg_scrivi_tab_t_3
                    prep_cons.p_cons8(sc_1, 110, 14, 12, 9, True, sc_2, 1)
                    ' The answers are the start minus one tenth: 1.7 gives "1.6", 2 gives "1.9", 5
                    ' gives "4.9".
                    Dim t1 As Object = Choose([Variant] / 2, "1.6", "4", "1.9", "4.9")
                    attiva_scrivi.att_scrivi_tab_t_3(New Object() {t1}, New Integer() {1}, t8_t, True)
                End If
            ElseIf sotto_es > 1 Then
                attiva_scrivi.att_scrivi_tab_t_3(0, 0, 0, 0)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Exercise 5 reverses exercise 2. It has eight variant pairs on the 600 hundredths cells, and
    ''' each one removes one tenth, that is ten cells.
    ''' </summary>
    Private Sub esercizio05()
        If [Variant] = 1 Or [Variant] = 3 Or [Variant] = 5 Or [Variant] = 7 Or [Variant] = 9 Or [Variant] = 11 Or [Variant] = 13 Or [Variant] = 15 Then
            If sotto_es = 1 Then
                Dim t_lis As Object
                t_lis = ExerciseSession.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                If t_lis = "inizio" Then
                    ExerciseSession.scarica_es()
                    Dim sc_1, sc_2 As Object
                    sc_1 = "Remove one tenth and then press 'Enter'."
                    sc_2 = ""
                    prep_cons.p_cons8(sc_1, 110, 14, 12, 9, True, sc_2, 1)
                    ' Several starts force a borrow when one tenth is removed, as with 4, 2.02 and
                    ' 1.05.
                    Dim t As Object = Choose(([Variant] + 1) / 2, 1.6, 1.55, 1.66, 2.33, 4, 2.02, 1.3, 1.05)
                    ' The tablets are the same yellow hundredths tablets. 1.05 starts with 105
                    ' cells, so ten must be cleared even though the tenths digit is 0.
                    prep_fraz.p_tavolette_cent(10, 120, 3, 2, 15, 15, 180, 180, t, Color.Yellow)
                    For CardIndex = 1 To 600
                        l3_t(CardIndex).enabled = False
                    Next
                    For CardIndex = 1 To 600
                        l3_t(CardIndex).BringToFront()
                    Next
                    For CardIndex = 1 To 600
                        l3_t(CardIndex).tag = "marcato"
                    Next
                    Dim t1 As Object = Choose(([Variant] + 1) / 2, "1.6", "1.55", "1.66", "2.33", "4", "2.02", "1.3", "1.05")
                    Dim i_0 As Object = New Integer() {2}
                    Dim cl As Object = New Integer() {1}
                    Dim c As Object = New Color() {Color.Black}
                    Dim f As Object = New Font() {New Font("arial", 24 * rsh, FontStyle.Bold)}
                    Dim larg As Object = New Integer() {120}
                    Dim alt As Object = New Integer() {50}
                    Dim xe As Object = New Integer() {120}
                    Dim ye As Object = New Integer() {450}
                    Dim ce As Object = New Color() {Color.Orange}
                    Dim t_t As Object = New Object() {t1}
                    prep_la.p_l(alt, larg, t_t, xe, ye, ce, f, i_0, cl, c)
                    larg = New Integer() {120}
                    alt = New Integer() {50}
                    xe = New Integer() {250}
                    ye = New Integer() {450}
                    t_t = New String() {""}
                    f = New Font() {New Font("arial", 20 * rsh, FontStyle.Bold)}
                    Dim c_2 As Object = New Color() {Color.Yellow}
                    c = New Color() {Color.Black}
                    prep_tx.p_t8(alt, larg, t_t, xe, ye, c_2, c, f)
                    MainForm.inizio.Text = ""
                    MainForm.inizio.Enabled = False
                    MainForm.ok.Visible = True
                    MainForm.ok.Enabled = True
                    MainForm.ok.Focus()
                    sotto_es = 2
                End If
            ElseIf sotto_es = 2 Then
                Dim t_lis, v, cella, tasti As Object
                t_lis = ExerciseSession.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                v = ExerciseSession.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                cella = ExerciseSession.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                tasti = ExerciseSession.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                Dim co As Object = Color.Yellow
                Dim nu As Object = 600
                Dim t As Object
                ' Removing one tenth leaves ten fewer cells. 1.6 is 160 - 10 = 150, 4 gives 390,
                ' and 1.05 gives 95.
                If [Variant] = 1 Then t = 150
                If [Variant] = 3 Then t = 145
                ' 1.66 is 166 cells, and ten fewer leaves 156.
                If [Variant] = 5 Then t = 156
                If [Variant] = 7 Then t = 223
                If [Variant] = 9 Then t = 390
                ' 2.02 is 202 cells, and ten fewer leaves 192.
                If [Variant] = 11 Then t = 192
                ' 1.3 is 130 cells, and ten fewer leaves 120.
                If [Variant] = 13 Then t = 120
                If [Variant] = 15 Then t = 95
                If t_lis = "f" Then
                    If v = "mousemove" Or v = "mousedown" Then
                        If MainForm.Controls.Item(cella).tag = "marcato" Then
                            If tasti = MouseButtons.Left Then
                                MainForm.Controls.Item(cella).BackColor = co
                            End If
                            If tasti = MouseButtons.Right Then
                                MainForm.Controls.Item(cella).BackColor = Color.White
                            End If
                        End If
                    End If
                End If
                If t_lis = "ok" Then
                    Dim co_l As Object = 0
                    For CardIndex = 1 To nu
                        If l3_t(CardIndex).BackColor = Color.Yellow Then co_l += 1
                    Next
                    ' A count that is off by any amount, such as clearing nine cells instead of
                    ' ten, reports an error and keeps the step at 2.
                    If co_l <> t Then ExerciseSession.errore()
                    If co_l = t Then
                        ExerciseSession.esatto()
                        Preparation.p_inizio(3, True)
                    End If
                End If
            ElseIf sotto_es = 3 Then
                Dim t_lis As Object
                t_lis = ExerciseSession.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                If t_lis = "inizio" Then ExerciseSession.fine()
            End If
        ElseIf [Variant] = 2 Or [Variant] = 4 Or [Variant] = 6 Or [Variant] = 8 Or [Variant] = 10 Or [Variant] = 12 Or [Variant] = 14 Or [Variant] = 16 Then
            If sotto_es = 1 Then
                Dim t_lis As Object
                t_lis = ExerciseSession.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                If t_lis = "inizio" Then
                    Dim sc_1, sc_2 As Object
                    sc_1 = "Now write in the yellow label the number represented by the tablets and then press 'Enter'."
                    sc_2 = prep_testo.spieg_scrivi_tab_t_3
                    prep_cons.p_cons8(sc_1, 110, 14, 12, 9, True, sc_2, 1)
                    ' The answers are the start minus one tenth: 2.02 gives "1.92", 1.05 gives
                    ' "0.95".
                    Dim t1 As Object = Choose([Variant] / 2, "1.5", "1.45", "1.56", "2.23", "3.9", "1.92", "1.2", "0.95")
                    attiva_scrivi.att_scrivi_tab_t_3(New Object() {t1}, New Integer() {1}, t8_t, True)
                End If
            ElseIf sotto_es > 1 Then
                attiva_scrivi.att_scrivi_tab_t_3(0, 0, 0, 0)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Exercise 6 removes one hundredth, a single cell, from the hundredths tablets over four
    ''' variant pairs.
    ''' </summary>
    Private Sub esercizio06()
        If [Variant] = 1 Or [Variant] = 3 Or [Variant] = 5 Or [Variant] = 7 Then
            If sotto_es = 1 Then
                Dim t_lis As Object
                t_lis = ExerciseSession.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                If t_lis = "inizio" Then
                    ExerciseSession.scarica_es()
                    Dim sc_1, sc_2 As Object
                    sc_1 = "Remove one hundredth and then press 'Enter'."
                    sc_2 = ""
                    prep_cons.p_cons8(sc_1, 110, 14, 12, 9, True, sc_2, 1)
                    ' Start values make one hundredth less cross a tenth or a unit, as with 2 and
                    ' 3.01.
                    Dim t As Object = Choose(([Variant] + 1) / 2, 1.75, 0.79, 2, 3.01)
                    prep_fraz.p_tavolette_cent(10, 120, 3, 2, 15, 15, 180, 180, t, Color.Yellow)
                    For CardIndex = 1 To 600
                        l3_t(CardIndex).enabled = False
                    Next
                    For CardIndex = 1 To 600
                        l3_t(CardIndex).BringToFront()
                    Next
                    For CardIndex = 1 To 600
                        l3_t(CardIndex).tag = "marcato"
                    Next
                    Dim t1 As Object = Choose(([Variant] + 1) / 2, "1.75", "0.79", "2", "3.01")
                    Dim i_0 As Object = New Integer() {2}
                    Dim cl As Object = New Integer() {1}
                    Dim c As Object = New Color() {Color.Black}
                    Dim f As Object = New Font() {New Font("arial", 24 * rsh, FontStyle.Bold)}
                    Dim larg As Object = New Integer() {120}
                    Dim alt As Object = New Integer() {50}
                    Dim xe As Object = New Integer() {120}
                    Dim ye As Object = New Integer() {450}
                    Dim ce As Object = New Color() {Color.Orange}
                    Dim t_t As Object = New Object() {t1}
                    prep_la.p_l(alt, larg, t_t, xe, ye, ce, f, i_0, cl, c)
                    larg = New Integer() {120}
                    alt = New Integer() {50}
                    xe = New Integer() {250}
                    ye = New Integer() {450}
                    t_t = New String() {""}
                    f = New Font() {New Font("arial", 20 * rsh, FontStyle.Bold)}
                    Dim c_2 As Object = New Color() {Color.Yellow}
                    c = New Color() {Color.Black}
                    prep_tx.p_t8(alt, larg, t_t, xe, ye, c_2, c, f)
                    MainForm.inizio.Text = ""
                    MainForm.inizio.Enabled = False
                    MainForm.ok.Visible = True
                    MainForm.ok.Enabled = True
                    MainForm.ok.Focus()
                    sotto_es = 2
                End If
            ElseIf sotto_es = 2 Then
                Dim t_lis, v, cella, tasti As Object
                t_lis = ExerciseSession.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                v = ExerciseSession.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                cella = ExerciseSession.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                tasti = ExerciseSession.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                Dim co As Object = Color.Yellow
                Dim nu As Object = 600
                Dim t As Object
                ' Removing one hundredth leaves one cell fewer. 1.75 gives 174, 0.79 gives 78, 2
                ' gives 199 and 3.01 gives 300.
                If [Variant] = 1 Then t = 174
                If [Variant] = 3 Then t = 78
                If [Variant] = 5 Then t = 199
                If [Variant] = 7 Then t = 300
                If t_lis = "f" Then
                    If v = "mousemove" Or v = "mousedown" Then
                        If MainForm.Controls.Item(cella).tag = "marcato" Then
                            If tasti = MouseButtons.Left Then
                                MainForm.Controls.Item(cella).BackColor = co
                            End If
                            If tasti = MouseButtons.Right Then
                                MainForm.Controls.Item(cella).BackColor = Color.White
                            End If
                        End If
                    End If
                End If
                ' Any mix of left and right colouring is accepted, as long as the final number of
                ' yellow cells equals t. For example, 3.01 must end at 300.
                If t_lis = "ok" Then
                    Dim co_l As Object = 0
                    For CardIndex = 1 To nu
                        If l3_t(CardIndex).BackColor = Color.Yellow Then co_l += 1
                    Next
                    If co_l <> t Then ExerciseSession.errore()
                    If co_l = t Then
                        ExerciseSession.esatto()
                        Preparation.p_inizio(3, True)
                    End If
                End If
            ElseIf sotto_es = 3 Then
                Dim t_lis As Object
                t_lis = ExerciseSession.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                If t_lis = "inizio" Then ExerciseSession.fine()
            End If
        ElseIf [Variant] = 2 Or [Variant] = 4 Or [Variant] = 6 Or [Variant] = 8 Then
            If sotto_es = 1 Then
                Dim t_lis As Object
                t_lis = ExerciseSession.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True)
                If t_lis = "inizio" Then
                    Dim sc_1, sc_2 As Object
                    sc_1 = "Now write in the yellow label the number represented by the tablets and then press 'Enter'."
                    sc_2 = prep_testo.spieg_scrivi_tab_t_3
                    prep_cons.p_cons8(sc_1, 110, 14, 12, 9, True, sc_2, 1)
                    ' The answers are the start minus one hundredth: 2 gives "1.99", 3.01 gives
                    ' "3".
                    Dim t1 As Object = Choose([Variant] / 2, "1.74", "0.78", "1.99", "3")
                    attiva_scrivi.att_scrivi_tab_t_3(New Object() {t1}, New Integer() {1}, t8_t, True)
                End If
            ElseIf sotto_es > 1 Then
                attiva_scrivi.att_scrivi_tab_t_3(0, 0, 0, 0)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Exercises 7 to 12 have empty bodies. prep_int gives them zero variants and sets ult_eserc to
    ''' 6.
    ''' </summary>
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
    ''' With ReturnButton hidden, this prepares the screen. With it shown, it resets n_intervento,
    ''' clears everything and re-enters the current exercise through ritorno.
    ''' </summary>
    Sub inizio()
        ' Visible is a Boolean, so the two cases cover every value.
        Select Case MainForm.ReturnButton.Visible
            Case False
                Preparation.p_schermo()
            Case True
                ' Only n_intervento is reset. The screen is then cleared, and ritorno re-runs the
                ' exercise at the current esercx, [Variant] and sotto_es, none of which this
                ' method changes.
                n_intervento = 0
                ExerciseSession.scarica_tutto()
                ritorno()
        End Select
    End Sub
    ''' <summary>
    ''' Sets up the session: it fills eserc, fixes how many exercises are in use and the starting
    ''' position, then hands over to prep_intervento.
    ''' </summary>
    Public Sub prep_int()
        ' eserc(n) is the number of variants of exercise n: 8 for four odd and even pairs, 16 for
        ' eight pairs, 0 for the empty exercises.
        eserc(1) = 8
        eserc(2) = 16
        eserc(3) = 8
        eserc(4) = 8
        eserc(5) = 16
        eserc(6) = 8
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ' Six exercises are in use; ritorno shows ult_eserc - esercx as the number left.
        ult_eserc = 6
        ' Start at exercise 1, variant 1, step 1 before the shared preparation runs.
        esercx = 1
        [Variant] = 1
        sotto_es = 1
        sotto_sotto_es = 1
        Counter = 0
        ' prep_intervento is called last, after every counter and position has been set.
        Preparation.prep_intervento()
    End Sub
    ''' <summary>
    ''' A public entry point to the private ritorno.
    ''' </summary>
    Sub ritorno_int()
        ritorno()
    End Sub
    ''' <summary>
    ''' Every event reaches the current exercise through here, whether it is the start, a mouse move
    ''' or "ok". The exercise then decides what to do from its own [Variant] and sotto_es.
    ''' </summary>
    Private Sub ritorno()
        ' Shows how many exercises follow the current one: at esercx = 1 the box reads 6 - 1 = 5.
        MainForm.conta_es.text = ult_eserc - esercx
        ' Routes each event to the exercise numbered esercx; any esercx outside 1 to 12 does
        ' nothing.
        Select Case esercx
            ' The exercise methods take no arguments. Each one reads the event itself through
            ' memorizza, so the same dispatch serves every step.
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
