''' <summary>
''' Sets up and checks a run of place-value exercises on an abacus, with five working exercises.
''' Shared counters select the current step: esercx picks the exercise, [Variant] picks the item
''' within it, and sotto_es picks the sub-step. prep_int stores each exercise's item count in eserc,
''' sets ult_eserc and resets the counters to 1 before calling prep_intervento. ritorno updates
''' conta_es and dispatches on esercx to one exerciseN routine. On sub-step 1, and only when
''' memorizza returns "inizio", that routine draws the prompt, the abacus and the answer controls
''' and arms the check; on later sub-steps it only re-arms the check.
''' </summary>
Module Exercises
    Private Sub esercizio01()
        ' The range test admits only Variant 1 to 4, the same as eserc(1) = 4 in prep_int. Any
        ' other value returns without drawing anything.
        Dim num_eser As Object = [Variant]
        If num_eser = 1 Or num_eser = 2 Or num_eser = 3 Or num_eser = 4 Then
            Dim sotto_eser As Object = sotto_es
            If sotto_eser = 1 Then
                ' memorizza is called here only on sub-step 1, and everything below runs only when
                ' it returns "inizio".
                Dim es01 = memorizza(, , , , , , , , , , , True)
                If es01 = "inizio" Then
                    scarica_es()
                    Dim testo_cons As Object
                    ' The range check above guarantees that exactly one of these four blocks
                    ' assigns testo_cons.
                    If [Variant] = 1 Then
                        testo_cons = "What is a hundred made of?"
                    End If
                    If [Variant] = 2 Then
                        testo_cons = "What is a ten made of?"
                    End If
                    If [Variant] = 3 Then
                        testo_cons = "What is a unit made of?"
                    End If
                    If [Variant] = 4 Then
                        testo_cons = "What is a tenth made of?"
                    End If
                    Dim testo_sotto As Object
                    testo_sotto = "Click on the correct answer written on the buttons at the bottom."
                    p_cons8(testo_cons, 70, 18, 12, 1, True, testo_sotto, 3)



                    ' Choose is 1-based and follows the prompt order. Variant 2 ("a ten") passes
                    ' 10 to p_abaco, and Variant 4 ("a tenth") passes 0.1.
                    Dim rapp_abaco As Object = Choose([Variant], 100, 10, 1, 0.1)
                    p_abaco(540, 350, 10, 430, 3, 2, rapp_abaco)

                    ' Single-element arrays give one width, one top, one color and one font,
                    ' shared by all four answer texts in testo_s_arg.
                    Dim l_s As Object = New Integer() {40}
                    Dim t_s As Object = New Integer() {270}
                    Dim pos_x As Object = calc_posx(10, 270, 2, 2)
                    Dim pos_y As Object = calc_posy(500, 40, 2, 2)

                    Dim col_s_arg As Object = New Color() {Color.DarkGray}
                    Dim testo_s_arg As Object
                    testo_s_arg = New String() {"From ten tens", "From ten units", "From ten tenths", "From ten hundredths"}
                    Dim font_s_arg As Object = New Font() {New Font("arial", 14 * rsh, FontStyle.Bold)}
                    p_c(l_s, t_s, testo_s_arg, pos_x, pos_y, col_s_arg, font_s_arg)

                    ' The button texts are ordered so the right answer sits at the same index as
                    ' the question. Variant 2 asks about a ten, and button 2 reads "From ten
                    ' units", so the index is simply Variant.
                    Dim ris_esatta As Object = Choose([Variant], 1, 2, 3, 4)
                    att_risposta_c(ris_esatta, False)

                End If
            End If
            ' Later sub-steps draw nothing new and only call att_risposta_c again with zero
            ' arguments.
            If sotto_eser > 1 Then
                att_risposta_c(0, 0)
            End If

        End If

    End Sub
    Private Sub esercizio02()
        ' Unlike esercizio01, memorizza runs here before the range and sub-step checks, so it is
        ' called on every entry.
        Dim parte1 = memorizza(, , , , , , , , , , , True)
        Dim num_eser As Object = [Variant]
        If num_eser = 1 Or num_eser = 2 Or num_eser = 3 Or num_eser = 4 Then
            Dim sotto_eser As Object = sotto_es
            If sotto_eser = 1 Then
                If parte1 = "inizio" Then
                    scarica_es()
                    Dim testo_cons As Object
                    If [Variant] = 1 Then
                        testo_cons = "Put a bead on the tens rod and then press the 'Enter' key (read the instructions beside)."
                    End If
                    If [Variant] = 2 Then
                        testo_cons = "Put a bead on the units rod."
                    End If
                    If [Variant] = 3 Then
                        testo_cons = "Put a bead on the tenths rod."
                    End If
                    If [Variant] = 4 Then
                        testo_cons = "Put a bead on the hundredths rod."
                    End If
                    Dim testo_sotto As Object
                    testo_sotto = spieg_abaco
                    p_cons8(testo_cons, 100, 14, 12, 9, True, testo_sotto, 3)
                    p_abaco(540, 350, 10, 450, 4, 2, 0)
                    ' The target value must match the rod named in the prompt. Variant 1 asks for
                    ' a bead on the tens rod, so the target is 10; Variant 4 asks for the
                    ' hundredths rod, so it is 0.01.
                    Dim uni1 As Object
                    If [Variant] = 1 Then
                        uni1 = 10
                    End If
                    If [Variant] = 2 Then
                        uni1 = 1
                    End If
                    If [Variant] = 3 Then
                        uni1 = 0.1
                    End If
                    If [Variant] = 4 Then
                        uni1 = 0.01
                    End If

                    att_abaco_mod_ok(uni1, 4, 2)
                End If
            End If

            ' uni1 from the first branch is out of scope here, so the same table is rebuilt. Both
            ' tables, and the prompts, must stay in the same order.
            If sotto_eser > 1 Then
                Dim uni1 As Object
                If [Variant] = 1 Then
                    uni1 = 10
                End If
                If [Variant] = 2 Then
                    uni1 = 1
                End If
                If [Variant] = 3 Then
                    uni1 = 0.1
                End If
                If [Variant] = 4 Then
                    uni1 = 0.01
                End If
                att_abaco_mod_ok(uni1, 4, 2)
            End If

        End If

    End Sub
    Private Sub esercizio03()
        Dim num_eser As Object = [Variant]
        ' Admits Variant 1 to 8, matching eserc(3) = 8.
        If num_eser = 1 Or num_eser = 2 Or num_eser = 3 Or num_eser = 4 Or num_eser = 5 Or num_eser = 6 Or num_eser = 7 Or num_eser = 8 Then
            Dim sotto_eser As Object = sotto_es
            If sotto_eser = 1 Then
                Dim parte1 = memorizza(, , , , , , , , , , , True)
                If parte1 = "inizio" Then
                    Dim testo_cons As Object
                    If [Variant] = 1 Then
                        testo_cons = "Write the number represented on the abacus and then press 'Enter' (same instruction for 8 times)."
                    End If
                    If [Variant] > 1 Then
                        testo_cons = "Write the number represented on the abacus."
                    End If
                    Dim testo_sotto As Object
                    testo_sotto = spieg_scrivi_tab_t_3
                    p_cons8(testo_cons, 70, 16, 12, 8, True, testo_sotto, 2)
                    Dim rapp_abaco As Object
                    ' These strings use a comma as the decimal separator because they are parsed
                    ' with the it-IT culture below. They are also passed unchanged to the abacus
                    ' drawing calls.
                    rapp_abaco = Choose([Variant], "27", "450", "22,6", "214,3", "32,14", "21,06", "200,07", "200,1")
                    ' p_abaco is called only for the first item. Items 2 to 8 redraw the number
                    ' through abaco_rappr_num with pt.
                    If [Variant] = 1 Then
                        p_abaco(540, 350, 10, 450, 4, 2, rapp_abaco)
                    Else
                        abaco_rappr_num(pt, 4, 2, rapp_abaco)
                    End If
                    lt(7).Visible = False
                    t8_t(1).visible = False
                    Dim a_s_arg, c_s_arg As Object
                    Dim l_s_arg, t_s_arg As Object
                    Dim txt_s_arg, font_s_arg, col_s_arg As Object
                    l_s_arg = New Integer() {100}
                    a_s_arg = New Integer() {40}
                    c_s_arg = New Integer() {200}
                    t_s_arg = New Integer() {550}
                    txt_s_arg = New String() {""}
                    font_s_arg = New Font() {New Font("arial", 18 * rsh, FontStyle.Bold)}
                    col_s_arg = New Color() {Color.Yellow}
                    Dim col_s_caratt As Object = New Color() {Color.Black}

                    p_t8(a_s_arg, l_s_arg, txt_s_arg, c_s_arg, t_s_arg, col_s_arg, col_s_caratt, font_s_arg)


                    Dim ris_scrivi_t_3_arg As Object
                    Dim quale_tab_t_8_s As Object = New Integer() {1}
                    ' The expected answer is turned into an invariant-culture string. For example,
                    ' "22,6" parses to 22.6 and becomes "22.6", "21,06" becomes "21.06", and "27"
                    ' stays "27".
                    Dim val_att = Decimal.Parse(CStr(rapp_abaco), Globalization.CultureInfo.GetCultureInfo("it-IT"))
                    Dim val_att_in As String = val_att.ToString(Globalization.CultureInfo.InvariantCulture)

                    ris_scrivi_t_3_arg = New String() {val_att_in}
                    ' The one expected string is tied to the first entry of quale_tab_t_8_s, the
                    ' box created by p_t8 just above.
                    att_scrivi_tab_t_3(ris_scrivi_t_3_arg, quale_tab_t_8_s, t8_t, True)
                End If

            End If
            ' Later sub-steps only call att_scrivi_tab_t_3 again with all-zero arguments.
            If sotto_eser > 1 Then

                att_scrivi_tab_t_3(0, 0, 0, 0)
            End If
        End If

    End Sub
    Private Sub esercizio04()
        Dim num_eser As Object = [Variant]
        If num_eser = 1 Or num_eser = 2 Or num_eser = 3 Or num_eser = 4 Or num_eser = 5 Or num_eser = 6 Or num_eser = 7 Or num_eser = 8 Then
            Dim sotto_eser As Object = sotto_es
            If sotto_eser = 1 Then
                Dim parte1 = memorizza(, , , , , , , , , , , True)
                If parte1 = "inizio" Then
                    Dim testo_cons As Object
                    If [Variant] = 1 Then
                        testo_cons = "How do you read the number represented on the abacus? Choose one of the 3 answers written at the bottom (for 8 times)."
                    End If
                    If [Variant] > 1 Then
                        testo_cons = "How do you read this number?"
                    End If
                    Dim testo_sotto As Object

                    testo_sotto = ""

                    p_cons8(testo_cons, 80, 16, 12, 2, True, testo_sotto, 2)
                    ' Each number here pairs with the ris1 text of the same index. For example,
                    ' 0.5 pairs with "zero and five tenths" and 4 pairs with "four".
                    Dim rapp_abaco = Choose([Variant], 0.5, 0.2, 2.1, 4, 0.31, 3.02, 2.41, 2.99)
                    If [Variant] = 1 Then
                        p_abaco(540, 350, 10, 430, 4, 2, rapp_abaco)
                    Else
                        abaco_rappr_num(pt, 4, 2, rapp_abaco)
                    End If
                    lt(7).Visible = False
                    ' Hides the three CardTiles entries before the new answer buttons are drawn by
                    ' p_c.
                    For CardIndex = 1 To 3
                        CardTiles(CardIndex).visible = False
                    Next CardIndex
                    Dim ris1, ris2, ris3 As Object

                    ' ris1 always holds the correct reading of rapp_abaco; ris2 and ris3 are the
                    ' two wrong choices.
                    ris1 = Choose([Variant], "zero and five tenths", "zero and two tenths", "two and one tenth", "four", "zero and thirty‑one hundredths", "three and two hundredths", "two and forty‑one hundredths", "two and ninety‑nine hundredths")
                    ris2 = Choose([Variant], "five", "two", "twenty‑one", "forty", "thirty‑one", "three hundred and two", "two hundred and forty‑one", "two hundred and ninety‑nine")
                    ris3 = Choose([Variant], "zero and five hundredths", "zero and two hundredths", "two and one hundredth", "four hundred", "zero and thirty‑one tenths", "three and two tenths", "two and forty‑one tenths", "two and ninety‑nine tenths")
                    Dim testo_s_arg As Object
                    ' Only the button order changes from item to item. Whatever the order,
                    ' ris_esatta below must equal the position of ris1 in testo_s_arg.
                    If [Variant] = 1 Then
                        testo_s_arg = New Object() {ris1, ris2, ris3}
                    End If
                    If [Variant] = 2 Then
                        testo_s_arg = New Object() {ris2, ris3, ris1}
                    End If
                    If [Variant] = 3 Then
                        testo_s_arg = New Object() {ris2, ris1, ris3}
                    End If
                    If [Variant] = 4 Then
                        testo_s_arg = New Object() {ris2, ris1, ris3}
                    End If
                    If [Variant] = 5 Then
                        testo_s_arg = New Object() {ris1, ris2, ris3}
                    End If
                    If [Variant] = 6 Then
                        testo_s_arg = New Object() {ris2, ris3, ris1}
                    End If
                    If [Variant] = 7 Then
                        testo_s_arg = New Object() {ris2, ris1, ris3}
                    End If
                    If [Variant] = 8 Then
                        testo_s_arg = New Object() {ris1, ris2, ris3}
                    End If
                    Dim l_s_arg, t_s_arg, pos_x, pos_y As Object
                    l_s_arg = New Integer() {30}

                    pos_x = calc_posx(80, 185, 3, 1)
                    pos_y = calc_posy(505, 30, 3, 1)

                    t_s_arg = New Integer() {270}
                    Dim col_s_arg As Object = New Color() {Color.DarkGray}
                    Dim font_s_arg As Object = New Font() {New Font("arial", 14 * rsh, FontStyle.Bold)}
                    p_c(l_s_arg, t_s_arg, testo_s_arg, pos_x, pos_y, col_s_arg, font_s_arg)
                    ' Each value matches the order chosen above. Variant 2 uses {ris2, ris3,
                    ' ris1}, so ris1 is third and the value is 3. Variant 3 uses {ris2, ris1,
                    ' ris3}, which gives 2. Variant 8 uses {ris1, ...}, which gives 1.
                    Dim ris_esatta As Object = Choose([Variant], 1, 3, 2, 2, 1, 3, 2, 1)
                    att_risposta_c(ris_esatta, False)

                End If
            End If
            ' As in esercizio01, later sub-steps only re-arm att_risposta_c with zeros.
            If sotto_eser > 1 Then
                att_risposta_c(0, 0)
            End If
        End If
    End Sub
    Private Sub esercizio05()
        Dim parte1 = memorizza(, , , , , , , , , , , True)
        Dim num_eser As Object = [Variant]
        If num_eser = 1 Or num_eser = 2 Or num_eser = 3 Or num_eser = 4 Or num_eser = 5 Or num_eser = 6 Or num_eser = 7 Or num_eser = 8 Then
            Dim sotto_eser As Object = sotto_es
            If sotto_eser = 1 Then
                If parte1 = "inizio" Then
                    Dim testo_cons As Object
                    testo_cons = "Represent on the abacus the number written on the white label and then press 'Enter'."
                    Dim testo_sotto As Object
                    testo_sotto = spieg_abaco
                    ' The prompt and a fresh abacus are drawn only for the first item. Later items
                    ' call abaco_rappr_num with 0 and leave the earlier prompt in place.
                    If [Variant] = 1 Then
                        p_cons8(testo_cons, 70, 18, 12, 5, True, testo_sotto, 3)
                    End If
                    If [Variant] = 1 Then
                        p_abaco(540, 350, 10, 450, 4, 2, 0)
                    End If
                    If [Variant] > 1 Then
                        abaco_rappr_num(pt, 4, 2, 0)
                    End If

                    ' The ok control on MainForm is made visible here.
                    MainForm.ok.Visible = True

                    Dim testo_num As Object
                    ' These texts are only displayed on the label and never parsed, so they use a
                    ' period as the decimal separator. esercizio03 parses its strings with a comma
                    ' instead.
                    testo_num = Choose([Variant], "10.6", "100.9", "12.4", "13", "1.2", "3.04", "3.24", "1.98")

                    ' lt(8) is hidden and lt(7) is recolored before the new label is placed.
                    lt(8).visible = False
                    lt(7).forecolor = Color.Yellow
                    Dim l_s_arg, a_s_arg, txt_s_arg, c_s_arg, t_s_arg, col_s_arg, font_s_arg As Object
                    Dim bordo_s_arg As Object = New Integer() {2}
                    Dim allin_s_arg As Object = New Integer() {1}
                    Dim col_s_caratt As Object = New Color() {Color.Black}
                    font_s_arg = New Font() {New Font("arial", 18 * rsh, FontStyle.Bold)}
                    a_s_arg = New Integer() {90}
                    l_s_arg = New Integer() {40}
                    c_s_arg = New Integer() {200}
                    t_s_arg = New Integer() {530}
                    col_s_arg = New Color() {Color.White}
                    txt_s_arg = New Object() {testo_num}
                    p_l(l_s_arg, a_s_arg, txt_s_arg, c_s_arg, t_s_arg, col_s_arg, font_s_arg, bordo_s_arg, allin_s_arg, col_s_caratt)
                    Dim valore As Object
                    ' These values must match the label texts in testo_num one for one: the label shows
                    ' "10.6" and the abacus is checked against 10.6. The same list is repeated for
                    ' later sub-steps and must be kept in step.
                    valore = Choose([Variant], 10.6, 100.9, 12.4, 13, 1.2, 3.04, 3.24, 1.98)

                    att_abaco_mod_ok(valore, 4, 2)
                End If
            End If
            ' Later sub-steps rebuild the same target list and pass it to att_abaco_mod_ok again.
            If sotto_eser > 1 Then
                Dim valore As Object
                valore = Choose([Variant], 10.6, 100.9, 12.4, 13, 1.2, 3.04, 3.24, 1.98)


                att_abaco_mod_ok(valore, 4, 2)
            End If
        End If

    End Sub
    ''' <summary>
    ''' esercizio06 through esercizio12 have empty bodies. prep_int gives each of them a count of 0,
    ''' yet ritorno still dispatches to them.
    ''' </summary>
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
        ' The two branches depend on ReturnButton's visibility. When it is hidden, p_schermo is
        ' called. When it is shown, n_intervento is zeroed and scarica_tutto runs before ritorno,
        ' so the current exercise is rebuilt after that call.
        If MainForm.ReturnButton.Visible = False Then
            p_schermo()
        ElseIf MainForm.ReturnButton.Visible = True Then
            n_intervento = 0
            scarica_tutto()
            ritorno()
        End If

    End Sub
    Public Sub prep_int()
        ' Each count is the number of items that exercise accepts, and it matches the range test
        ' inside that routine: 4 for exercises 1 and 2, and 8 for exercises 3 to 5.
        eserc(1) = 4
        eserc(2) = 4
        eserc(3) = 8
        eserc(4) = 8
        eserc(5) = 8
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0

        ' ult_eserc is the highest exercise with a nonzero count. All four counters start at 1 so
        ' that ritorno begins with esercizio01, item 1, sub-step 1.
        ult_eserc = 5
        esercx = 1
        [Variant] = 1
        sotto_es = 1
        sotto_sotto_es = 1

        Counter = 0

        ' prep_intervento is called only after the counters above have been set.
        prep_intervento()

    End Sub
    Public Sub ritorno_int()
        ' A public entry point for the private ritorno.
        ritorno()


    End Sub

    Private Sub ritorno()
        ' The integer difference is converted to text for display. With ult_eserc = 5, esercx 1
        ' shows "4" and esercx 5 shows "0".
        MainForm.conta_es.text = ult_eserc - esercx


        ' An esercx value outside 1 to 12 matches no Case, so nothing is drawn.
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
