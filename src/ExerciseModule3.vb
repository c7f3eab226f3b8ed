''' <summary>
''' Runs a sequence of sixteen exercises on improper and apparent fractions, built on screens with
''' sectored circles, fraction cards and answer buttons. ritorno picks the exercise routine from
''' esercx, and each routine branches first on [Variant] and then on sotto_es. When sotto_es is 1
''' and memorizza returns "inizio", the routine builds the screen: instruction text, a drawing
''' sheet, circles, then a call that turns on coloring or answer checking with the expected result.
''' Later sotto_es values only repeat the checking call. prep_int must run before the first ritorno,
''' because it fills eserc and resets esercx, [Variant] and sotto_es, which ritorno and every
''' routine read.
''' </summary>
Module ExerciseModule3

    ''' <summary>
    ''' Variant 1 asks for 5/4 on a single circle of four sectors, so five sectors are needed but
    ''' only four exist. Variant 2 then asks whether that was possible.
    ''' </summary>
    Private Sub esercizio01()
        ' Only Variant values 1 and 2 have a branch, so any other value returns without touching
        ' the screen.
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1

                        ' The memorizza result decides whether the screen is built. Any result
                        ' other than "inizio" leaves the screen untouched.
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            ' Each Variant 1 build in this module calls scarica_es before adding
                            ' anything. The Variant 2 question builds skip it.
                            scarica_es()
                            ' The wording offers pressing Enter when the task cannot be done,
                            ' which fits this screen: one circle of four sectors cannot show five
                            ' quarters.
                            Dim testo_c As String = "Color 5/4 of this circle (to color, read the explanations beside it). If it is not possible to color 5/4, press 'Enter' anyway and continue."
                            Dim spieg_c As String = spieg_cerchi_sett
                            ' The 110 passed here is the same y value used for the drawing sheet
                            ' below (posy0). The exercises 7 and 15 builds instead pass 90 to
                            ' both.
                            p_cons8(testo_c, 110, 14, 12, 9, True, spieg_c, 1)

                            Dim lar0 As Integer = 360
                            Dim alt0 As Integer = 560
                            Dim posx0 As Integer = 0
                            Dim posy0 As Integer = 110
                            Dim col0 As Color = Color.White
                            Dim sfondo0 As Boolean = True
                            ' The sheet is 360 by 560 at x 0, y 110 with a white colour. Exercises
                            ' 1 to 6 all use these same six values.
                            p_foglio_dis_6(lar0, alt0, posx0, posy0, col0, sfondo0)
                            MainForm.p.Refresh()

                            'disegna 1 cerchio
                            Dim x10 As Integer = 270 : Dim y10 As Integer = 160 : Dim R10 As Integer = 110 : Dim sett10 As Integer = 4 : Dim riemp10 As Integer = 0

                            ' There is one circle, centred at 270,160 with radius 110 and four
                            ' sectors. It therefore spans x 160 to 380.
                            p_cerchio_sett_2(x10, y10, R10, sett10, riemp10)

                            'attiva coloramento
                            Dim cx As Integer() = {270} : Dim cy As Integer() = {160} : Dim R As Integer = 110 : Dim sett As Integer = 4 : Dim tipo As Integer = 2 : Dim sc As Integer = 2 : Dim click As Boolean = True
                            ' cx and cy hold one entry per drawn circle and must repeat the centre
                            ' given to p_cerchio_sett_2 (270,160), with R and sett equal to R10
                            ' and sett10. The two calls receive separate values, so moving the
                            ' drawing alone leaves them out of step. Here tipo is 2 and sc is 2.
                            att_cerchi_sett(cx, cy, R, sett, tipo, sc, click)

                        End If

                    ' Case Else also receives 0 and negative sotto_es values. The inner test lets
                    ' only values above 1 through.
                    Case Else
                        If sotto_es > 1 Then
                            ' On later sub-steps the coloring call gets zeros in every argument
                            ' instead of the layout used on the build step.
                            att_cerchi_sett(0, 0, 0, 0, 0, 0, 0)
                        End If
                End Select

            ' Variant 2 asks the yes/no question about the coloring just done and checks the
            ' chosen option.
            Case 2
                Select Case sotto_es
                    Case 1

                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim domanda_cb As String = "Is it possible to color 5/4 when only one circle is available? Choose the correct answer."
                            p_cons2(domanda_cb, True)
                            ' Height and width arrays have a single element, which SetupChoices
                            ' receives together with the positions for two options.
                            Dim altcb As Integer() = {60} : Dim larcb As Integer() = {250}
                            ' The 250 given to calc_posx matches the button width in larcb.
                            ' Because VB reads the literal 030 as decimal 30, the first calc_posy
                            ' argument is 480.
                            Dim posx_cb = calc_posx(30, 250, 1, 2) : Dim posy_cb = calc_posy(030 + 450, 60, 1, 2)

                            ' Option order fixes the answer numbers: position 1 is "It is
                            ' possible." and position 2 is "It is not possible."
                            SetupChoices(altcb, larcb, posx_cb, posy_cb, 14, {"It is possible.", "It is not possible."})
                            ' The 2 selects "It is not possible.", which matches the sector count:
                            ' one circle gives 4 sectors and 5/4 needs 5.
                            att_risposta_c(2, True)
                        End If
                    Case Else
                        If sotto_es > 1 Then
                            ' Later sub-steps repeat the check with the same expected position and
                            ' the same True flag as the build step.
                            att_risposta_c(2, True)
                        End If
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' 5/4 is shown on two four-sector circles, 8 sectors in all, so the five sectors fit. Variant
    ''' 2 expects "It is possible."
    ''' </summary>
    Private Sub esercizio02()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1

                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            ' Unlike exercise 1, the text has no "not possible" escape, since this
                            ' screen always has enough sectors.
                            Dim testo_c As String = "Color 5/4 of a circle and then press 'Enter' (to color, read the explanations beside it)."
                            Dim spieg_c As String = spieg_cerchi_sett
                            p_cons8(testo_c, 110, 14, 12, 9, True, spieg_c, 1)

                            Dim lar0 As Integer = 360
                            Dim alt0 As Integer = 560
                            Dim posx0 As Integer = 0
                            Dim posy0 As Integer = 110
                            Dim col0 As Color = Color.White
                            Dim sfondo0 As Boolean = True
                            p_foglio_dis_6(lar0, alt0, posx0, posy0, col0, sfondo0)
                            MainForm.p.Refresh()

                            'disegna 2 cerchi
                            Dim x10 As Integer = 140 : Dim y10 As Integer = 160 : Dim R10 As Integer = 110 : Dim sett10 As Integer = 4 : Dim riemp10 As Integer = 0
                            ' The centres are 140 and 420 with radius 110, so the circles span x
                            ' 30 to 250 and 310 to 530, leaving a 60 gap.
                            p_cerchio_sett_2(x10, y10, R10, sett10, riemp10)
                            ' Every variable is reassigned before the second call, even where the
                            ' value is unchanged, so the second circle does not depend on the
                            ' first circle's values.
                            x10 = 420 : y10 = 160 : R10 = 110 : sett10 = 4 : riemp10 = 0
                            p_cerchio_sett_2(x10, y10, R10, sett10, riemp10)

                            'attiva coloramento
                            Dim cx As Integer() = {140, 420} : Dim cy As Integer() = {160, 160} : Dim R As Integer = 110 : Dim sett As Integer = 4 : Dim tipo As Integer = 5 : Dim sc As Integer = 0 : Dim click As Boolean = True
                            ' The two centres are listed in the same order the circles were drawn.
                            ' tipo is 5, the numerator of 5/4, and sc is 0 here.
                            att_cerchi_sett(cx, cy, R, sett, tipo, sc, click)

                        End If

                    Case Else
                        If sotto_es > 1 Then
                            att_cerchi_sett(0, 0, 0, 0, 0, 0, 0)
                        End If
                End Select

            Case 2
                Select Case sotto_es
                    Case 1

                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim domanda_cb As String = "Is it possible to color 5/4 when two circles are available? Choose the correct answer."
                            p_cons2(domanda_cb, True)
                            Dim altcb As Integer() = {60} : Dim larcb As Integer() = {250}
                            Dim posx_cb = calc_posx(30, 250, 1, 2) : Dim posy_cb = calc_posy(030 + 450, 60, 1, 2)

                            SetupChoices(altcb, larcb, posx_cb, posy_cb, 14, {"It is possible.", "It is not possible."})
                            ' Position 1, "It is possible.", is expected, since 8 available
                            ' sectors are at least the 5 needed.
                            att_risposta_c(1, True)

                        End If
                    Case Else
                        If sotto_es > 1 Then
                            att_risposta_c(1, True)
                        End If
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' 9/4 is shown on two four-sector circles, giving only 8 of the 9 sectors needed. The text
    ''' allows pressing Enter, and Variant 2 expects "It is not possible."
    ''' </summary>
    Private Sub esercizio03()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1

                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            Dim testo_c As String = "Color 9/4 of a circle (to color, read the explanations beside it). If it is not possible to color 9/4, press 'Enter' anyway and continue."
                            Dim spieg_c As String = spieg_cerchi_sett
                            p_cons8(testo_c, 110, 14, 12, 9, True, spieg_c, 1)

                            Dim lar0 As Integer = 360
                            Dim alt0 As Integer = 560
                            Dim posx0 As Integer = 0
                            Dim posy0 As Integer = 110
                            Dim col0 As Color = Color.White
                            Dim sfondo0 As Boolean = True
                            p_foglio_dis_6(lar0, alt0, posx0, posy0, col0, sfondo0)
                            MainForm.p.Refresh()

                            'disegna 2 cerchi
                            Dim x10 As Integer = 140 : Dim y10 As Integer = 160 : Dim R10 As Integer = 110 : Dim sett10 As Integer = 4 : Dim riemp10 As Integer = 0
                            ' The layout is the same two-circle layout as exercise 2: centres 140
                            ' and 420, radius 110, four sectors each.
                            p_cerchio_sett_2(x10, y10, R10, sett10, riemp10)
                            x10 = 420 : y10 = 160 : R10 = 110 : sett10 = 4 : riemp10 = 0
                            p_cerchio_sett_2(x10, y10, R10, sett10, riemp10)

                            'attiva coloramento
                            Dim cx As Integer() = {140, 420} : Dim cy As Integer() = {160, 160} : Dim R As Integer = 110 : Dim sett As Integer = 4 : Dim tipo As Integer = 4 : Dim sc As Integer = 4 : Dim click As Boolean = True
                            ' tipo and sc are both 4 on this screen.
                            att_cerchi_sett(cx, cy, R, sett, tipo, sc, click)

                        End If

                    Case Else
                        If sotto_es > 1 Then
                            att_cerchi_sett(0, 0, 0, 0, 0, 0, 0)
                        End If
                End Select

            Case 2
                Select Case sotto_es
                    Case 1

                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim domanda_cb As String = "Is it possible to color 9/4 when two circles are available? Choose the correct answer."
                            p_cons2(domanda_cb, True)
                            Dim altcb As Integer() = {60} : Dim larcb As Integer() = {250}
                            Dim posx_cb = calc_posx(30, 250, 1, 2) : Dim posy_cb = calc_posy(030 + 450, 60, 1, 2)

                            SetupChoices(altcb, larcb, posx_cb, posy_cb, 14, {"It is possible.", "It is not possible."})
                            ' The 2 matches "It is not possible.": two circles of 4 sectors give 8
                            ' and 9/4 needs 9.
                            att_risposta_c(2, True)
                        End If

                    Case Else
                        If sotto_es > 1 Then
                            att_risposta_c(2, True)
                        End If
                End Select
        End Select
    End Sub


    ''' <summary>
    ''' 9/4 is shown on three four-sector circles, 12 sectors in all, so the nine sectors fit.
    ''' Variant 2 expects "It is possible."
    ''' </summary>
    Private Sub esercizio04()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1

                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            ' This text passes spieg_c too but, unlike exercises 1 to 3, does not
                            ' say the explanations are beside it.
                            Dim testo_c As String = "Color 9/4 of a circle and then press 'Enter'."
                            Dim spieg_c As String = spieg_cerchi_sett
                            p_cons8(testo_c, 110, 14, 12, 9, True, spieg_c, 1)

                            Dim lar0 As Integer = 360
                            Dim alt0 As Integer = 560
                            Dim posx0 As Integer = 0
                            Dim posy0 As Integer = 110
                            Dim col0 As Color = Color.White
                            Dim sfondo0 As Boolean = True
                            p_foglio_dis_6(lar0, alt0, posx0, posy0, col0, sfondo0)
                            MainForm.p.Refresh()

                            'disegna 3 cerchi
                            Dim x10 As Integer = 90 : Dim y10 As Integer = 160 : Dim R10 As Integer = 80 : Dim sett10 As Integer = 4 : Dim riemp10 As Integer = 0
                            ' Radius 80 at centres 90, 280 and 470 spans x 10 to 170, 200 to 360
                            ' and 390 to 550, leaving gaps of 30. These are three circles inside
                            ' the same 360-wide sheet call used for two.
                            p_cerchio_sett_2(x10, y10, R10, sett10, riemp10)
                            x10 = 280 : y10 = 160 : R10 = 80 : sett10 = 4 : riemp10 = 0
                            p_cerchio_sett_2(x10, y10, R10, sett10, riemp10)
                            x10 = 470 : y10 = 160 : R10 = 80 : sett10 = 4 : riemp10 = 0
                            p_cerchio_sett_2(x10, y10, R10, sett10, riemp10)

                            'attiva coloramento
                            Dim cx As Integer() = {90, 280, 470} : Dim cy As Integer() = {160, 160, 160} : Dim R As Integer = 80 : Dim sett As Integer = 4 : Dim tipo As Integer = 9 : Dim sc As Integer = 0 : Dim click As Boolean = True
                            ' There are three entries in cx and cy, in drawing order. tipo 9 is
                            ' the numerator of 9/4.
                            att_cerchi_sett(cx, cy, R, sett, tipo, sc, click)
                        End If

                    Case Else
                        If sotto_es > 1 Then
                            att_cerchi_sett(0, 0, 0, 0, 0, 0, 0)
                        End If
                End Select

            Case 2
                Select Case sotto_es
                    Case 1

                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim domanda_cb As String = "Is it possible to color 9/4 when three circles are available? Choose the correct answer."
                            p_cons2(domanda_cb, True)
                            Dim altcb As Integer() = {60} : Dim larcb As Integer() = {250}
                            Dim posx_cb = calc_posx(30, 250, 1, 2) : Dim posy_cb = calc_posy(030 + 450, 60, 1, 2)

                            SetupChoices(altcb, larcb, posx_cb, posy_cb, 14, {"It is possible.", "It is not possible."})
                            ' Position 1 is expected, since 12 sectors cover the 9 needed.
                            att_risposta_c(1, True)

                        End If
                    Case Else
                        If sotto_es > 1 Then
                            att_risposta_c(1, True)
                        End If
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' 12/5 is shown on two five-sector circles, giving 10 of the 12 sectors needed. Variant 2
    ''' expects "It is not possible."
    ''' </summary>
    Private Sub esercizio05()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1

                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            Dim testo_c As String = "Color 12/5 of a circle (to color, read the explanations beside it). If it is not possible to color 12/5, press 'Enter' anyway and continue."
                            Dim spieg_c As String = spieg_cerchi_sett
                            p_cons8(testo_c, 110, 14, 12, 9, True, spieg_c, 1)

                            Dim lar0 As Integer = 360
                            Dim alt0 As Integer = 560
                            Dim posx0 As Integer = 0
                            Dim posy0 As Integer = 110
                            Dim col0 As Color = Color.White
                            Dim sfondo0 As Boolean = True
                            p_foglio_dis_6(lar0, alt0, posx0, posy0, col0, sfondo0)
                            MainForm.p.Refresh()

                            'disegna 2 cerchi
                            Dim x10 As Integer = 140 : Dim y10 As Integer = 160 : Dim R10 As Integer = 100 : Dim sett10 As Integer = 5 : Dim riemp10 As Integer = 0
                            ' Radius 100 at centres 140 and 420 spans x 40 to 240 and 320 to 520.
                            p_cerchio_sett_2(x10, y10, R10, sett10, riemp10)
                            x10 = 420 : y10 = 160 : R10 = 100 : sett10 = 5 : riemp10 = 0
                            p_cerchio_sett_2(x10, y10, R10, sett10, riemp10)

                            'attiva coloramento
                            Dim cx As Integer() = {140, 420} : Dim cy As Integer() = {160, 160} : Dim R As Integer = 100 : Dim sett As Integer = 5 : Dim tipo As Integer = 6 : Dim sc As Integer = 6 : Dim click As Boolean = True
                            ' tipo and sc are both 6 on this screen.
                            att_cerchi_sett(cx, cy, R, sett, tipo, sc, click)

                        End If

                    Case Else
                        If sotto_es > 1 Then
                            att_cerchi_sett(0, 0, 0, 0, 0, 0, 0)
                        End If
                End Select

            Case 2
                Select Case sotto_es
                    Case 1

                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim domanda_cb As String = "Is it possible to color 12/5 when two circles are available? Choose the correct answer."
                            p_cons2(domanda_cb, True)
                            Dim altcb As Integer() = {60} : Dim larcb As Integer() = {250}
                            Dim posx_cb = calc_posx(30, 250, 1, 2) : Dim posy_cb = calc_posy(030 + 450, 60, 1, 2)

                            SetupChoices(altcb, larcb, posx_cb, posy_cb, 14, {"It is possible.", "It is not possible."})
                            ' The 2 matches the shortfall: 10 sectors are available and 12 are
                            ' needed.
                            att_risposta_c(2, True)
                        End If

                    Case Else
                        If sotto_es > 1 Then
                            att_risposta_c(2, True)
                        End If
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' 12/5 is shown on three five-sector circles, 15 sectors in all, so the twelve sectors fit.
    ''' Variant 2 expects "It is possible."
    ''' </summary>
    Private Sub esercizio06()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1

                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            Dim testo_c As String = "Color 12/5 of a circle and then press 'Enter'."
                            Dim spieg_c As String = spieg_cerchi_sett
                            p_cons8(testo_c, 110, 14, 12, 9, True, spieg_c, 1)

                            Dim lar0 As Integer = 360
                            Dim alt0 As Integer = 560
                            Dim posx0 As Integer = 0
                            Dim posy0 As Integer = 110
                            Dim col0 As Color = Color.White
                            Dim sfondo0 As Boolean = True
                            p_foglio_dis_6(lar0, alt0, posx0, posy0, col0, sfondo0)
                            MainForm.p.Refresh()

                            'disegna 3 cerchi
                            Dim x10 As Integer = 90 : Dim y10 As Integer = 160 : Dim R10 As Integer = 30 : Dim sett10 As Integer = 5 : Dim riemp10 As Integer = 0
                            ' The centres are the same as exercise 4, but the radius is 30 instead
                            ' of 80. R in the coloring call below must stay at 30 to match.
                            p_cerchio_sett_2(x10, y10, R10, sett10, riemp10)
                            x10 = 280 : y10 = 160 : R10 = 30 : sett10 = 5 : riemp10 = 0
                            p_cerchio_sett_2(x10, y10, R10, sett10, riemp10)
                            x10 = 470 : y10 = 160 : R10 = 30 : sett10 = 5 : riemp10 = 0
                            p_cerchio_sett_2(x10, y10, R10, sett10, riemp10)

                            'attiva coloramento
                            Dim cx As Integer() = {90, 280, 470} : Dim cy As Integer() = {160, 160, 160} : Dim R As Integer = 30 : Dim sett As Integer = 5 : Dim tipo As Integer = 12 : Dim sc As Integer = 0 : Dim click As Boolean = True
                            ' tipo 12 is the numerator of 12/5. sc is 0, as in the other tasks
                            ' where the fraction fits.
                            att_cerchi_sett(cx, cy, R, sett, tipo, sc, click)
                        End If

                    Case Else
                        If sotto_es > 1 Then
                            att_cerchi_sett(0, 0, 0, 0, 0, 0, 0)
                        End If
                End Select

            Case 2
                Select Case sotto_es
                    Case 1

                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            Dim domanda_cb As String = "Is it possible to color 12/5 when three circles are available? Choose the correct answer."
                            p_cons2(domanda_cb, True)
                            Dim altcb As Integer() = {60} : Dim larcb As Integer() = {250}
                            Dim posx_cb = calc_posx(30, 250, 1, 2) : Dim posy_cb = calc_posy(030 + 450, 60, 1, 2)

                            SetupChoices(altcb, larcb, posx_cb, posy_cb, 14, {"It is possible.", "It is not possible."})
                            ' Position 1 is expected, since 15 sectors cover the 12 needed.
                            att_risposta_c(1, True)
                        End If

                    Case Else
                        If sotto_es > 1 Then
                            att_risposta_c(1, True)
                        End If
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Each of eight Variants asks for a different improper fraction taken from the Choose lists,
    ''' always on four equal circles. For example, Variant 3 gives denominator 7 and numerator 9, so
    ''' 9/7 is drawn on four seven-sector circles, 28 sectors in all. For every Variant, the
    ''' numerator stays within four times the denominator.
    ''' </summary>
    Private Sub esercizio07()
        Select Case [Variant]
            ' Choose returns Nothing for an index outside its list. This guard keeps [Variant]
            ' between 1 and 8, so every Choose below yields a value.
            Case 1, 2, 3, 4, 5, 6, 7, 8
                Select Case sotto_es
                    Case 1

                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()

                            ' Only the two If blocks below assign testo_c. Inside this Case,
                            ' [Variant] is either 1 or above 1, so one of them always runs.
                            Dim testo_c As String

                            ' Variant 1 adds the definition of an improper fraction. Later
                            ' Variants only give the instruction.
                            If [Variant] = 1 Then
                                testo_c = "Fractions that are greater than a whole are called IMPROPER FRACTIONS. Represent the improper fraction written on the yellow card."
                            End If

                            If [Variant] > 1 Then
                                testo_c = "Represent the fraction on the yellow card."
                            End If

                            Dim spieg_c As String = spieg_cerchi_sett
                            ' The 90 here equals posy0 below, and this screen's sheet starts at y
                            ' 90 rather than 110.
                            p_cons8(testo_c, 90, 14, 12, 9, True, spieg_c, 1)

                            ' The sheet is 410 wide, 50 more than the sheets in exercises 1 to 6.
                            Dim lar0 = 410
                            Dim alt0 = 560
                            Dim posx0 = 0
                            Dim posy0 = 90
                            Dim col0 = Color.White
                            Dim sfondo0 = True
                            p_foglio_dis_6(lar0, alt0, posx0, posy0, col0, sfondo0)
                            MainForm.p.Refresh()

                            'disegna 4 cerchi
                            Dim x10 = 140 : Dim y10 = 100 : Dim R10 = 30 : Dim sett10 = Choose([Variant], 3, 4, 7, 10, 3, 4, 10, 10) : Dim riemp10 = 0
                            p_cerchio_sett_2(x10, y10, R10, sett10, riemp10)
                            x10 = 420 : y10 = 100 : R10 = 30 : sett10 = Choose([Variant], 3, 4, 7, 10, 3, 4, 10, 10) : riemp10 = 0
                            p_cerchio_sett_2(x10, y10, R10, sett10, riemp10)
                            x10 = 140 : y10 = 210 : R10 = 30 : sett10 = Choose([Variant], 3, 4, 7, 10, 3, 4, 10, 10) : riemp10 = 0
                            p_cerchio_sett_2(x10, y10, R10, sett10, riemp10)
                            x10 = 420 : y10 = 210 : R10 = 30 : sett10 = Choose([Variant], 3, 4, 7, 10, 3, 4, 10, 10) : riemp10 = 0
                            p_cerchio_sett_2(x10, y10, R10, sett10, riemp10)

                            'attiva fraz
                            Dim fr_b = 250 : Dim fr_l = 510 : Dim fr_a = 60 : Dim fr_h = 40 : Dim fr_nu = Choose([Variant], 4, 5, 9, 19, 7, 11, 29, 35) : Dim fr_de = Choose([Variant], 3, 4, 7, 10, 3, 4, 10, 10) : Dim fr_col_sfo = Color.Yellow : Dim fr_car = New Font("arial", 24 * rsh, FontStyle.Bold) : Dim fr_col_car = Color.Black
                            p_fraz_t7(fr_b, fr_l, fr_a, fr_h, fr_nu, fr_de, fr_col_sfo, fr_car, fr_col_car)

                            ' tipo takes the numerator list and sett the denominator list, the
                            ' same lists used for the card. For Variant 8, tipo 35 against four
                            ' circles of 10 sectors leaves 5 sectors uncolored.
                            Dim cx As Integer() = {140, 420, 140, 420} : Dim cy As Integer() = {100, 100, 210, 210} : Dim R As Integer = 30 : Dim sett As Integer = Choose([Variant], 3, 4, 7, 10, 3, 4, 10, 10) : Dim tipo As Integer = Choose([Variant], 4, 5, 9, 19, 7, 11, 29, 35) : Dim sc As Integer = 0 : Dim click As Boolean = True
                            att_cerchi_sett(cx, cy, R, sett, tipo, sc, click)
                        End If

                    Case Else
                        If sotto_es > 1 Then
                            att_cerchi_sett(0, 0, 0, 0, 0, 0, 0)
                        End If
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Shows eighteen fraction cards, each with a numbered button, and checks a set of correct
    ''' buttons instead of a single option.
    ''' </summary>
    Private Sub esercizio08()
        Select Case [Variant]
            ' Nothing inside reads [Variant], so all eight Variant values build the same screen.
            Case 1, 2, 3, 4, 5, 6, 7, 8
                Select Case sotto_es
                    Case 1

                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            Dim testo_c As String = "Which of these fractions are IMPROPER FRACTIONS? Indicate them by pressing the numbered grey buttons next to each one."
                            ' An empty string goes where the coloring screens pass spieg_c.
                            Dim rn_con As String = ""
                            p_cons8(testo_c, 90, 14, 12, 9, True, rn_con, 1)

                            'definisce posizione t7
                            Dim ascissa_t7_t = calc_posx(80, 200, 6, 3)
                            Dim ordinata_t7_t = calc_posy(100 + 20, 70, 6, 3)

                            ' Declared without As and without an initializer, these are Object, so
                            ' indexing n and d and passing them on are resolved at run time.
                            Dim col_sfondo_t, car_t, col_car_t, n, d, larg_n, alt_n

                            ' b runs 0 to 17 over the position arrays and over n and d. The button
                            ' labels run 1 to 18, so button k belongs to the card at b = k − 1.
                            For b = 0 To 17

                                larg_n = 50 : alt_n = 25

                                ' n and d pair by index: entry 0 is 3/4 and entry 1 is 5/4. Both
                                ' arrays must keep the same length of 18 for the loop bound.
                                n = {"3", "5", "7", "9", "14", "21", "6", "9", "1", "7", "1", "3", "9", "9", "9", "25", "1", "2"}
                                d = {"4", "4", "6", "11", "1", "12", "5", "10", "4", "4", "7", "9", "7", "8", "16", "26", "3", "100"}

                                'COLORE DI DEFAULT
                                col_sfondo_t = Color.Yellow

                                'CARATTERE DI DEFAULT
                                car_t = New Font("arial", 12 * rsh, FontStyle.Bold)
                                col_car_t = Color.Black

                                'traccia t7
                                p_fraz_t7(ascissa_t7_t(b), ordinata_t7_t(b), larg_n, alt_n, n(b), d(b), col_sfondo_t, car_t, col_car_t)
                            Next

                            ' 36 is twice the 18 cards drawn above, and the loop counts from 1,
                            ' unlike b.
                            For c = 1 To 36
                                t7_t(c).borderstyle = 0
                            Next

                            For c = 1 To 36
                                t7_t(c).textalign = 2
                            Next

                            ' These loops run after all cards exist. The lin_t loop runs last, so
                            ' its 18 items, one per card, are brought forward after the t7_t ones.
                            For c = 1 To 36
                                t7_t(c).bringtofront()
                            Next

                            For c = 1 To 18
                                lin_t(c).bringtofront()
                            Next

                            'disegna cb

                            Dim x1 As Integer() = {40} : Dim y1 As Integer() = {030}
                            ' The buttons start at x 34 and y 130, against 80 and 120 for the
                            ' cards. With equal spacing, each button stays 46 to the left of and
                            ' 10 below its card.
                            Dim posx_cb = calc_posx(34, 200, 6, 3) : Dim posy_cb = calc_posy(130, 70, 6, 3)
                            ' By position, y1 fills the slot where other calls pass a height array
                            ' and x1 the width slot, so each button gets 30 and 40.
                            SetupChoices(y1, x1, posx_cb, posy_cb, 14, New String() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18"})

                            ' Every listed number points to a card whose numerator is larger than
                            ' its denominator: button 2 shows 5/4 and button 14 shows 9/8. The
                            ' flag is True on the build step and False on later sub-steps.
                            att_risposte_c(New Integer() {2, 3, 6, 7, 10, 13, 14}, True)
                        End If

                    Case Else
                        If sotto_es > 1 Then
                            att_risposte_c(New Integer() {2, 3, 6, 7, 10, 13, 14}, False)
                        End If
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Asks for 2/2 on four two-sector circles, then asks how many wholes were colored. Variant 2
    ''' expects the first option, 1 whole.
    ''' </summary>
    Private Sub esercizio09()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1

                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            Dim testo_c As String = "Color 2/2 of a circle and then press 'Enter'."
                            Dim spieg_c As String = spieg_cerchi_sett
                            ' This screen passes 90 to p_cons8, while its sheet below starts at y
                            ' 110.
                            p_cons8(testo_c, 90, 14, 12, 9, True, spieg_c, 1)

                            ' The sheet is 420 wide and 560 tall at y 110, and exercises 9 to 14
                            ' all use this sheet.
                            Dim lar0 As Integer = 420
                            Dim alt0 As Integer = 560
                            Dim posx0 As Integer = 0
                            Dim posy0 As Integer = 110
                            Dim col0 As Color = Color.White
                            Dim sfondo0 As Boolean = True
                            p_foglio_dis_6(lar0, alt0, posx0, posy0, col0, sfondo0)
                            MainForm.p.Refresh()

                            'disegna 4 cerchi
                            Dim x10 As Integer = 140 : Dim y10 As Integer = 100 : Dim R10 As Integer = 30 : Dim sett10 As Integer = 2 : Dim riemp10 As Integer = 0
                            ' The grid is the same four-circle grid as exercise 7, but the sector
                            ' count is a fixed 2.
                            p_cerchio_sett_2(x10, y10, R10, sett10, riemp10)
                            x10 = 420 : y10 = 100 : R10 = 30 : sett10 = 2 : riemp10 = 0
                            p_cerchio_sett_2(x10, y10, R10, sett10, riemp10)
                            x10 = 140 : y10 = 210 : R10 = 30 : sett10 = 2 : riemp10 = 0
                            p_cerchio_sett_2(x10, y10, R10, sett10, riemp10)
                            x10 = 420 : y10 = 210 : R10 = 30 : sett10 = 2 : riemp10 = 0
                            p_cerchio_sett_2(x10, y10, R10, sett10, riemp10)

                            ' tipo 2 is the numerator of 2/2 and sc is 0.
                            Dim cx As Integer() = {140, 420, 140, 420} : Dim cy As Integer() = {100, 100, 210, 210} : Dim R As Integer = 30 : Dim sett As Integer = 2 : Dim tipo As Integer = 2 : Dim sc As Integer = 0 : Dim click As Boolean = True
                            att_cerchi_sett(cx, cy, R, sett, tipo, sc, click)
                        End If

                    Case Else
                        If sotto_es > 1 Then
                            att_cerchi_sett(0, 0, 0, 0, 0, 0, 0)
                        End If
                End Select

            Case 2
                Select Case sotto_es
                    Case 1

                        If memorizza(, , , , , , , , , , , True) = "inizio" Then

                            ' This screen shows its question with p_cons2. Exercises 10 to 14 use
                            ' p_cons3 with an empty answer string and 1.
                            Dim domanda_cb As String = "How many whole units have you colored? Choose the correct answer."
                            p_cons2(domanda_cb, True)
                            Dim altcb As Integer() = {40} : Dim larcb As Integer() = {100}
                            ' calc_posx gets 100 to match the button width in larcb and a count of
                            ' 4. The first calc_posy argument is 030 + 510, which is 540.
                            Dim posx_cb = calc_posx(030 + 50, 100, 1, 4) : Dim posy_cb = calc_posy(030 + 510, 60, 1, 4)

                            ' Option k reads "k wholes", so the expected position equals numerator
                            ' divided by denominator: 2/2 gives 1.
                            SetupChoices(altcb, larcb, posx_cb, posy_cb, 14, {"1 whole", "2 wholes", "3 wholes", "4 wholes"})

                            ' True is passed on the build step and False on later sub-steps,
                            ' whereas exercises 1 to 6 pass True both times.
                            att_risposta_c(1, True)

                        End If
                    Case Else
                        If sotto_es > 1 Then
                            att_risposta_c(1, False)
                        End If
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Asks for 4/2 on four two-sector circles. The Variant 2 answer is position 2, since 4/2 is 2
    ''' wholes.
    ''' </summary>
    Private Sub esercizio10()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1

                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            Dim testo_c As String = "Color 4/2 of a circle and then press 'Enter'."
                            Dim spieg_c As String = spieg_cerchi_sett
                            p_cons8(testo_c, 90, 14, 12, 9, True, spieg_c, 1)

                            Dim lar0 As Integer = 420
                            Dim alt0 As Integer = 560
                            Dim posx0 As Integer = 0
                            Dim posy0 As Integer = 110
                            Dim col0 As Color = Color.White
                            Dim sfondo0 As Boolean = True
                            p_foglio_dis_6(lar0, alt0, posx0, posy0, col0, sfondo0)
                            MainForm.p.Refresh()

                            'disegna 4 cerchi
                            Dim x10 As Integer = 140 : Dim y10 As Integer = 100 : Dim R10 As Integer = 30 : Dim sett10 As Integer = 2 : Dim riemp10 As Integer = 0
                            p_cerchio_sett_2(x10, y10, R10, sett10, riemp10)
                            x10 = 420 : y10 = 100 : R10 = 30 : sett10 = 2 : riemp10 = 0
                            p_cerchio_sett_2(x10, y10, R10, sett10, riemp10)
                            x10 = 140 : y10 = 210 : R10 = 30 : sett10 = 2 : riemp10 = 0
                            p_cerchio_sett_2(x10, y10, R10, sett10, riemp10)
                            x10 = 420 : y10 = 210 : R10 = 30 : sett10 = 2 : riemp10 = 0
                            p_cerchio_sett_2(x10, y10, R10, sett10, riemp10)

                            ' tipo 4 is the numerator of 4/2, and sc is 2 here, unlike the 0 used
                            ' in exercises 9 and 11 to 14.
                            Dim cx As Integer() = {140, 420, 140, 420} : Dim cy As Integer() = {100, 100, 210, 210} : Dim R As Integer = 30 : Dim sett As Integer = 2 : Dim tipo As Integer = 4 : Dim sc As Integer = 2 : Dim click As Boolean = True
                            att_cerchi_sett(cx, cy, R, sett, tipo, sc, click)
                        End If

                    Case Else
                        If sotto_es > 1 Then
                            att_cerchi_sett(0, 0, 0, 0, 0, 0, 0)
                        End If
                End Select

            Case 2
                Select Case sotto_es
                    Case 1

                        If memorizza(, , , , , , , , , , , True) = "inizio" Then

                            Dim domanda_cb As String = "How many whole units have you colored? Choose the correct answer."
                            Dim risposta_cb As String = ""
                            ' risposta_cb is an empty string, passed along with the question and
                            ' 1.
                            p_cons3(domanda_cb, risposta_cb, 1)

                            Dim altcb As Integer() = {40} : Dim larcb As Integer() = {100}
                            Dim posx_cb = calc_posx(030 + 50, 100, 1, 4) : Dim posy_cb = calc_posy(030 + 510, 60, 1, 4)

                            SetupChoices(altcb, larcb, posx_cb, posy_cb, 14, {"1 whole", "2 wholes", "3 wholes", "4 wholes"})

                            ' The 2 picks "2 wholes": four sectors of two-sector circles fill two
                            ' circles.
                            att_risposta_c(2, True)

                        End If

                    Case Else
                        If sotto_es > 1 Then
                            att_risposta_c(2, False)
                        End If
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Asks for 6/3 on four three-sector circles. Six sectors fill two circles, so the Variant 2
    ''' answer is position 2.
    ''' </summary>
    Private Sub esercizio11()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1

                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            Dim testo_c As String = "Color 6/3 of a circle and then press 'Enter'."
                            Dim spieg_c As String = spieg_cerchi_sett
                            p_cons8(testo_c, 90, 14, 12, 9, True, spieg_c, 1)

                            Dim lar0 As Integer = 420
                            Dim alt0 As Integer = 560
                            Dim posx0 As Integer = 0
                            Dim posy0 As Integer = 110
                            Dim col0 As Color = Color.White
                            Dim sfondo0 As Boolean = True
                            p_foglio_dis_6(lar0, alt0, posx0, posy0, col0, sfondo0)
                            MainForm.p.Refresh()

                            'disegna 4 cerchi
                            Dim x10 As Integer = 140 : Dim y10 As Integer = 100 : Dim R10 As Integer = 30 : Dim sett10 As Integer = 3 : Dim riemp10 As Integer = 0
                            p_cerchio_sett_2(x10, y10, R10, sett10, riemp10)
                            x10 = 420 : y10 = 100 : R10 = 30 : sett10 = 3 : riemp10 = 0
                            p_cerchio_sett_2(x10, y10, R10, sett10, riemp10)
                            x10 = 140 : y10 = 210 : R10 = 30 : sett10 = 3 : riemp10 = 0
                            p_cerchio_sett_2(x10, y10, R10, sett10, riemp10)
                            x10 = 420 : y10 = 210 : R10 = 30 : sett10 = 3 : riemp10 = 0
                            p_cerchio_sett_2(x10, y10, R10, sett10, riemp10)

                            ' tipo 6 is the numerator of 6/3, and sc is 0.
                            Dim cx As Integer() = {140, 420, 140, 420} : Dim cy As Integer() = {100, 100, 210, 210} : Dim R As Integer = 30 : Dim sett As Integer = 3 : Dim tipo As Integer = 6 : Dim sc As Integer = 0 : Dim click As Boolean = True
                            att_cerchi_sett(cx, cy, R, sett, tipo, sc, click)
                        End If

                    Case Else
                        If sotto_es > 1 Then
                            att_cerchi_sett(0, 0, 0, 0, 0, 0, 0)
                        End If
                End Select

            Case 2
                Select Case sotto_es
                    Case 1

                        If memorizza(, , , , , , , , , , , True) = "inizio" Then

                            Dim domanda_cb As String = "How many whole units have you colored? Choose the correct answer."
                            Dim risposta_cb As String = ""
                            p_cons3(domanda_cb, risposta_cb, 1)

                            Dim altcb As Integer() = {40} : Dim larcb As Integer() = {100}
                            Dim posx_cb = calc_posx(030 + 50, 100, 1, 4) : Dim posy_cb = calc_posy(030 + 510, 60, 1, 4)

                            SetupChoices(altcb, larcb, posx_cb, posy_cb, 14, {"1 whole", "2 wholes", "3 wholes", "4 wholes"})

                            ' The 2 matches 6 ÷ 3 = 2 wholes.
                            att_risposta_c(2, True)
                        End If

                    Case Else
                        If sotto_es > 1 Then
                            att_risposta_c(2, False)
                        End If
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Asks for 12/3 on four three-sector circles. All 12 available sectors must be colored, so the
    ''' Variant 2 answer is position 4.
    ''' </summary>
    Private Sub esercizio12()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1

                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            Dim testo_c As String = "Color 12/3 of a circle and then press 'Enter'."
                            Dim spieg_c As String = spieg_cerchi_sett
                            p_cons8(testo_c, 90, 14, 12, 9, True, spieg_c, 1)

                            Dim lar0 As Integer = 420
                            Dim alt0 As Integer = 560
                            Dim posx0 As Integer = 0
                            Dim posy0 As Integer = 110
                            Dim col0 As Color = Color.White
                            Dim sfondo0 As Boolean = True
                            p_foglio_dis_6(lar0, alt0, posx0, posy0, col0, sfondo0)
                            MainForm.p.Refresh()

                            'disegna 4 cerchi
                            Dim x10 As Integer = 140 : Dim y10 As Integer = 100 : Dim R10 As Integer = 30 : Dim sett10 As Integer = 3 : Dim riemp10 As Integer = 0
                            p_cerchio_sett_2(x10, y10, R10, sett10, riemp10)
                            x10 = 420 : y10 = 100 : R10 = 30 : sett10 = 3 : riemp10 = 0
                            p_cerchio_sett_2(x10, y10, R10, sett10, riemp10)
                            x10 = 140 : y10 = 210 : R10 = 30 : sett10 = 3 : riemp10 = 0
                            p_cerchio_sett_2(x10, y10, R10, sett10, riemp10)
                            x10 = 420 : y10 = 210 : R10 = 30 : sett10 = 3 : riemp10 = 0
                            p_cerchio_sett_2(x10, y10, R10, sett10, riemp10)

                            ' tipo 12 equals the total sector count, 4 × 3, on this screen.
                            Dim cx As Integer() = {140, 420, 140, 420} : Dim cy As Integer() = {100, 100, 210, 210} : Dim R As Integer = 30 : Dim sett As Integer = 3 : Dim tipo As Integer = 12 : Dim sc As Integer = 0 : Dim click As Boolean = True
                            att_cerchi_sett(cx, cy, R, sett, tipo, sc, click)
                        End If

                    Case Else
                        If sotto_es > 1 Then
                            att_cerchi_sett(0, 0, 0, 0, 0, 0, 0)
                        End If
                End Select

            Case 2
                Select Case sotto_es
                    Case 1

                        If memorizza(, , , , , , , , , , , True) = "inizio" Then

                            Dim domanda_cb As String = "How many whole units have you colored? Choose the correct answer."
                            Dim risposta_cb As String = ""
                            p_cons3(domanda_cb, risposta_cb, 1)

                            Dim altcb As Integer() = {40} : Dim larcb As Integer() = {100}
                            Dim posx_cb = calc_posx(030 + 50, 100, 1, 4) : Dim posy_cb = calc_posy(030 + 510, 60, 1, 4)

                            SetupChoices(altcb, larcb, posx_cb, posy_cb, 14, {"1 whole", "2 wholes", "3 wholes", "4 wholes"})

                            ' The 4 matches 12 ÷ 3 = 4 wholes, the last option.
                            att_risposta_c(4, True)
                        End If

                    Case Else
                        If sotto_es > 1 Then
                            att_risposta_c(4, False)
                        End If
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Asks for 10/5 on four five-sector circles. Ten sectors fill two circles, so the Variant 2
    ''' answer is position 2.
    ''' </summary>
    Private Sub esercizio13()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1

                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            Dim testo_c As String = "Color 10/5 of a circle and then press 'Enter'."
                            Dim spieg_c As String = spieg_cerchi_sett
                            p_cons8(testo_c, 90, 14, 12, 9, True, spieg_c, 1)

                            Dim lar0 As Integer = 420
                            Dim alt0 As Integer = 560
                            Dim posx0 As Integer = 0
                            Dim posy0 As Integer = 110
                            Dim col0 As Color = Color.White
                            Dim sfondo0 As Boolean = True
                            p_foglio_dis_6(lar0, alt0, posx0, posy0, col0, sfondo0)
                            MainForm.p.Refresh()

                            'disegna 4 cerchi
                            Dim x10 As Integer = 140 : Dim y10 As Integer = 100 : Dim R10 As Integer = 30 : Dim sett10 As Integer = 5 : Dim riemp10 As Integer = 0
                            p_cerchio_sett_2(x10, y10, R10, sett10, riemp10)
                            x10 = 420 : y10 = 100 : R10 = 30 : sett10 = 5 : riemp10 = 0
                            p_cerchio_sett_2(x10, y10, R10, sett10, riemp10)
                            x10 = 140 : y10 = 210 : R10 = 30 : sett10 = 5 : riemp10 = 0
                            p_cerchio_sett_2(x10, y10, R10, sett10, riemp10)
                            x10 = 420 : y10 = 210 : R10 = 30 : sett10 = 5 : riemp10 = 0
                            p_cerchio_sett_2(x10, y10, R10, sett10, riemp10)

                            ' tipo 10 is the numerator of 10/5, out of 20 available sectors.
                            Dim cx As Integer() = {140, 420, 140, 420} : Dim cy As Integer() = {100, 100, 210, 210} : Dim R As Integer = 30 : Dim sett As Integer = 5 : Dim tipo As Integer = 10 : Dim sc As Integer = 0 : Dim click As Boolean = True
                            att_cerchi_sett(cx, cy, R, sett, tipo, sc, click)
                        End If

                    Case Else
                        If sotto_es > 1 Then
                            att_cerchi_sett(0, 0, 0, 0, 0, 0, 0)
                        End If
                End Select

            Case 2
                Select Case sotto_es
                    Case 1

                        If memorizza(, , , , , , , , , , , True) = "inizio" Then

                            Dim domanda_cb As String = "How many whole units have you colored? Choose the correct answer."
                            Dim risposta_cb As String = ""
                            p_cons3(domanda_cb, risposta_cb, 1)

                            Dim altcb As Integer() = {40} : Dim larcb As Integer() = {100}
                            Dim posx_cb = calc_posx(030 + 50, 100, 1, 4) : Dim posy_cb = calc_posy(030 + 510, 60, 1, 4)

                            SetupChoices(altcb, larcb, posx_cb, posy_cb, 14, {"1 whole", "2 wholes", "3 wholes", "4 wholes"})

                            ' The 2 matches 10 ÷ 5 = 2 wholes.
                            att_risposta_c(2, True)
                        End If

                    Case Else
                        If sotto_es > 1 Then
                            att_risposta_c(2, False)
                        End If
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Asks for 15/5 on four five-sector circles. Fifteen sectors fill three circles, so the
    ''' Variant 2 answer is position 3.
    ''' </summary>
    Private Sub esercizio14()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1

                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            Dim testo_c As String = "Color 15/5 of a circle and then press 'Enter'."
                            Dim spieg_c As String = spieg_cerchi_sett
                            p_cons8(testo_c, 90, 14, 12, 9, True, spieg_c, 1)

                            Dim lar0 As Integer = 420
                            Dim alt0 As Integer = 560
                            Dim posx0 As Integer = 0
                            Dim posy0 As Integer = 110
                            Dim col0 As Color = Color.White
                            Dim sfondo0 As Boolean = True
                            p_foglio_dis_6(lar0, alt0, posx0, posy0, col0, sfondo0)
                            MainForm.p.Refresh()

                            'disegna 4 cerchi
                            Dim x10 As Integer = 140 : Dim y10 As Integer = 100 : Dim R10 As Integer = 30 : Dim sett10 As Integer = 5 : Dim riemp10 As Integer = 0
                            p_cerchio_sett_2(x10, y10, R10, sett10, riemp10)
                            x10 = 420 : y10 = 100 : R10 = 30 : sett10 = 5 : riemp10 = 0
                            p_cerchio_sett_2(x10, y10, R10, sett10, riemp10)
                            x10 = 140 : y10 = 210 : R10 = 30 : sett10 = 5 : riemp10 = 0
                            p_cerchio_sett_2(x10, y10, R10, sett10, riemp10)
                            x10 = 420 : y10 = 210 : R10 = 30 : sett10 = 5 : riemp10 = 0
                            p_cerchio_sett_2(x10, y10, R10, sett10, riemp10)

                            ' tipo 15 is the numerator of 15/5, out of 20 available sectors.
                            Dim cx As Integer() = {140, 420, 140, 420} : Dim cy As Integer() = {100, 100, 210, 210} : Dim R As Integer = 30 : Dim sett As Integer = 5 : Dim tipo As Integer = 15 : Dim sc As Integer = 0 : Dim click As Boolean = True
                            att_cerchi_sett(cx, cy, R, sett, tipo, sc, click)
                        End If

                    Case Else
                        If sotto_es > 1 Then
                            att_cerchi_sett(0, 0, 0, 0, 0, 0, 0)
                        End If
                End Select

            Case 2
                Select Case sotto_es
                    Case 1

                        If memorizza(, , , , , , , , , , , True) = "inizio" Then

                            Dim domanda_cb As String = "How many whole units have you colored? Choose the correct answer."
                            Dim risposta_cb As String = ""
                            p_cons3(domanda_cb, risposta_cb, 1)

                            Dim altcb As Integer() = {40} : Dim larcb As Integer() = {100}
                            Dim posx_cb = calc_posx(030 + 50, 100, 1, 4) : Dim posy_cb = calc_posy(030 + 510, 60, 1, 4)

                            SetupChoices(altcb, larcb, posx_cb, posy_cb, 14, {"1 whole", "2 wholes", "3 wholes", "4 wholes"})

                            ' The 3 matches 15 ÷ 5 = 3 wholes.
                            att_risposta_c(3, True)
                        End If

                    Case Else
                        If sotto_es > 1 Then
                            att_risposta_c(3, False)
                        End If
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Each of eight Variants asks for an apparent fraction from the Choose lists, drawn on four
    ''' equal circles. Each numerator is a multiple of its denominator: Variant 6 gives 21/7, three
    ''' full circles, and Variant 4 gives 24/6, all 24 sectors of the four circles.
    ''' </summary>
    Private Sub esercizio15()
        Select Case [Variant]
            ' Restricting [Variant] to 1–8 keeps every Choose call below inside its eight-entry
            ' list.
            Case 1, 2, 3, 4, 5, 6, 7, 8
                Select Case sotto_es
                    Case 1

                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()

                            Dim testo_c As String

                            ' Variant 1 adds the definition of an apparent fraction. The If below
                            ' covers every other Variant in this Case.
                            If [Variant] = 1 Then
                                testo_c = "Fractions that represent whole units are called APPARENT FRACTIONS. Represent the apparent fraction written on the yellow card."
                            End If

                            If [Variant] > 1 Then
                                testo_c = "Represent the APPARENT fraction on the yellow card."
                            End If

                            Dim spieg_c As String = spieg_cerchi_sett
                            p_cons8(testo_c, 90, 14, 12, 9, True, spieg_c, 1)

                            Dim lar0 = 410
                            Dim alt0 = 560
                            Dim posx0 = 0
                            Dim posy0 = 90
                            Dim col0 = Color.White
                            Dim sfondo0 = True
                            p_foglio_dis_6(lar0, alt0, posx0, posy0, col0, sfondo0)
                            MainForm.p.Refresh()

                            'disegna 4 cerchi
                            Dim x10 As Integer = 140 : Dim y10 As Integer = 100 : Dim R10 As Integer = 30 : Dim sett10 As Integer = Choose([Variant], 4, 4, 6, 6, 7, 7, 9, 9) : Dim riemp10 As Integer = 0
                            p_cerchio_sett_2(x10, y10, R10, sett10, riemp10)
                            x10 = 420 : y10 = 100 : R10 = 30 : sett10 = Choose([Variant], 4, 4, 6, 6, 7, 7, 9, 9) : riemp10 = 0
                            p_cerchio_sett_2(x10, y10, R10, sett10, riemp10)
                            x10 = 140 : y10 = 210 : R10 = 30 : sett10 = Choose([Variant], 4, 4, 6, 6, 7, 7, 9, 9) : riemp10 = 0
                            p_cerchio_sett_2(x10, y10, R10, sett10, riemp10)
                            x10 = 420 : y10 = 210 : R10 = 30 : sett10 = Choose([Variant], 4, 4, 6, 6, 7, 7, 9, 9) : riemp10 = 0
                            p_cerchio_sett_2(x10, y10, R10, sett10, riemp10)

                            'attiva fraz
                            Dim fr_b = 250 : Dim fr_l = 510 : Dim fr_a = 60 : Dim fr_h = 40 : Dim fr_nu = Choose([Variant], 8, 16, 12, 24, 7, 21, 18, 36) : Dim fr_de = Choose([Variant], 4, 4, 6, 6, 7, 7, 9, 9) : Dim fr_col_sfo = Color.Yellow : Dim fr_car = New Font("arial", 24 * rsh, FontStyle.Bold) : Dim fr_col_car = Color.Black
                            p_fraz_t7(fr_b, fr_l, fr_a, fr_h, fr_nu, fr_de, fr_col_sfo, fr_car, fr_col_car)

                            ' tipo takes the same numerator list as the card, and cx and cy repeat
                            ' the four drawn centres in drawing order.
                            Dim cx As Integer() = {140, 420, 140, 420} : Dim cy As Integer() = {100, 100, 210, 210} : Dim R As Integer = 30 : Dim sett As Integer = Choose([Variant], 4, 4, 6, 6, 7, 7, 9, 9) : Dim tipo As Integer = Choose([Variant], 8, 16, 12, 24, 7, 21, 18, 36) : Dim sc As Integer = 0 : Dim click As Boolean = True
                            att_cerchi_sett(cx, cy, R, sett, tipo, sc, click)
                        End If

                    Case Else
                        If sotto_es > 1 Then
                            att_cerchi_sett(0, 0, 0, 0, 0, 0, 0)
                        End If
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Shows eighteen fraction cards in groups of three and checks the set of buttons on the
    ''' apparent fractions, one per group.
    ''' </summary>
    Private Sub esercizio16()
        Select Case [Variant]
            ' Nothing inside reads [Variant], so every Variant from 1 to 8 gives the same screen.
            Case 1, 2, 3, 4, 5, 6, 7, 8
                Select Case sotto_es
                    Case 1

                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            ' The text explains the rule the answer list follows: the numerator is
                            ' a multiple of the denominator.
                            Dim testo_c As String = "Which of these fractions are APPARENT FRACTIONS (there is one in each row)? These fractions are easy to recognize because the numerator is a multiple of the denominator, meaning the number above the fraction belongs to the same multiplication table as the number below."
                            Dim rn_con As String = ""
                            ' The third argument is 12 here, against 14 on the other screens, for
                            ' this longer text.
                            p_cons8(testo_c, 90, 12, 12, 9, True, rn_con, 1)

                            'definisce posizione t7
                            Dim ascissa_t7_t = calc_posx(80, 200, 6, 3)
                            Dim ordinata_t7_t = calc_posy(100 + 20, 70, 6, 3)

                            Dim col_sfondo_t, car_t, col_car_t, n, d, larg_n, alt_n

                            ' b is zero-based over the position arrays and over n and d. Button k
                            ' therefore labels the card at b = k − 1.
                            For b = 0 To 17

                                larg_n = 50 : alt_n = 25

                                ' Every three consecutive entries of d share one denominator: 3,
                                ' 8, 7, 10, 6 and then 9. In each triple, exactly one numerator is
                                ' a multiple of that denominator.
                                n = {"2", "6", "5", "7", "4", "16", "3", "21", "12", "3", "20", "15", "3", "6", "8", "3", "12", "27"}
                                d = {"3", "3", "3", "8", "8", "8", "7", "7", "7", "10", "10", "10", "6", "6", "6", "9", "9", "9"}

                                'COLORE DI DEFAULT
                                col_sfondo_t = Color.Yellow

                                'CARATTERE DI DEFAULT
                                car_t = New Font("arial", 12 * rsh, FontStyle.Bold)
                                col_car_t = Color.Black

                                'traccia t7
                                p_fraz_t7(ascissa_t7_t(b), ordinata_t7_t(b), larg_n, alt_n, n(b), d(b), col_sfondo_t, car_t, col_car_t)
                            Next

                            ' The 36 and 18 bounds are twice and once the eighteen cards, counted
                            ' from 1.
                            For c = 1 To 36
                                t7_t(c).borderstyle = 0
                            Next

                            For c = 1 To 36
                                t7_t(c).textalign = 2
                            Next

                            For c = 1 To 36
                                t7_t(c).bringtofront()
                            Next

                            For c = 1 To 18
                                lin_t(c).bringtofront()
                            Next

                            'disegna cb

                            Dim x1 As Integer() = {40} : Dim y1 As Integer() = {030}
                            ' These use the same offsets as exercise 8: 46 left of and 10 below
                            ' each card, with spacing 200 by 70.
                            Dim posx_cb = calc_posx(34, 200, 6, 3) : Dim posy_cb = calc_posy(130, 70, 6, 3)
                            SetupChoices(y1, x1, posx_cb, posy_cb, 14, New String() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18"})

                            ' Each index is the apparent fraction of its triple: 2 is 6/3, 6 is
                            ' 16/8, 8 is 21/7, 11 is 20/10, 14 is 6/6 and 18 is 27/9. The flag is
                            ' True on build and False later.
                            att_risposte_c(New Integer() {2, 6, 8, 11, 14, 18}, True)
                        End If

                    Case Else
                        If sotto_es > 1 Then
                            att_risposte_c(New Integer() {2, 6, 8, 11, 14, 18}, False)
                        End If
                End Select
        End Select
    End Sub

#Region "fisse - da non modificare"

    ''' <summary>
    ''' Decides between first display and resuming, based only on whether ReturnButton is visible.
    ''' </summary>
    Sub inizio()
        If MainForm.ReturnButton.Visible = False Then
            p_schermo()

        ElseIf MainForm.ReturnButton.Visible = True Then
            ' With the button visible, n_intervento is cleared before scarica_tutto runs and
            ' before ritorno shows the current exercise.
            n_intervento = 0
            scarica_tutto()
            ritorno()
        End If

    End Sub
    ''' <summary>
    ''' Fills eserc for exercises 1 to 16 and resets the shared counters to the start, then calls
    ''' prep_intervento last so that it sees these values.
    ''' </summary>
    Sub prep_int()
        ' The values match the Variant cases the routines handle, for example 2 for esercizio01
        ' with Cases 1 and 2, and 8 for esercizio07 with Cases 1 to 8.
        eserc(1) = 2
        eserc(2) = 2
        eserc(3) = 2
        eserc(4) = 2
        eserc(5) = 2
        eserc(6) = 2
        eserc(7) = 8
        eserc(8) = 1
        eserc(9) = 2
        eserc(10) = 2
        eserc(11) = 2
        eserc(12) = 2
        eserc(13) = 2
        eserc(14) = 2
        eserc(15) = 8
        eserc(16) = 1
        ' ult_eserc 16 equals the highest exercise filled in eserc and the last Case in ritorno.
        ult_eserc = 16
        esercx = 1
        [Variant] = 1
        sotto_es = 1
        sotto_sotto_es = 1
        Counter = 0

        prep_intervento()
    End Sub

    ''' <summary>
    ''' Gives outside code access to the private ritorno.
    ''' </summary>
    Sub ritorno_int()
        ritorno()
    End Sub

    ''' <summary>
    ''' Shows how many exercises remain, then runs the routine for esercx. For example, esercx 3
    ''' sets conta_es to 13, and esercx 16 sets it to 0.
    ''' </summary>
    Private Sub ritorno()
        MainForm.conta_es.Text = ult_eserc - esercx
        ' An esercx outside 1 to 16 matches no Case, so only the counter text changes.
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
            Case 13 : esercizio13()
            Case 14 : esercizio14()
            Case 15 : esercizio15()
            Case 16 : esercizio16()
        End Select
    End Sub

#End Region

End Module
