''' <summary>
''' Runs a sequence of metric length-conversion drills among meters, decameters, hectometers and
''' kilometers. prep_int seeds the shared counters (eserc, ult_eserc, esercx, [Variant], sotto_es),
''' and inizio or ritorno_int then reaches ritorno. ritorno picks an esercizioNN sub by esercx, and
''' that sub picks a screen by [Variant] and sotto_es. In each screen, sotto_es = 1 builds the
''' layout and registers the expected answers when memorizza returns "inizio", while sotto_es &gt; 1
''' only calls the answer checker again. All of this state lives outside the subs, so the starting
''' values prep_int sets are what the first dispatch reads.
''' </summary>
Module ExerciseRunner2

#Region "Intervento"

    ''' <summary>
    ''' Drills conversions into meters. Variant 1 is a fill-in table of ten items. Variants 2, 3 and
    ''' 4 ask which operation turns dam, hm and km into m, and expect choice 1, 2 and 3 of the
    ''' shared multiply list, which are ×10, ×100 and ×1000.
    ''' </summary>
    Private Sub esercizio01()

        ' Neither Select has a Case Else, so a [Variant] outside 1–4 or a sotto_es below 1 matches
        ' nothing and the sub returns without drawing or checking.
        Select Case [Variant]

            Case = 1
                Select Case sotto_es

                    Case 1
                        ' memorizza gets only its twelfth argument. The screen is built only when
                        ' it returns "inizio"; any other result leaves this step without drawing.
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            ' Variant 1 is the only variant that calls scarica_es before drawing;
                            ' variants 2–4 draw straight away.
                            scarica_es()

                            'SCRITTURA DI TABELLE CON PASSAGGI MOLTIPLICATIVI 
                            p_cons8("Complete these equivalences.", 110, 18, 10, 3, True, spieg_scrivi_tab_mezzo_t_6, 1)
                            ' Declared As Object so each can hold an array literal; the callees
                            ' receive them late-bound.
                            Dim posx, posy, t As Object
                            Dim dim_popup_y, dim_popup_x, col1 As Object
                            ' Ten prompts, whose order must line up with t, aa, suf and b below,
                            ' each also ten long. For example, item 4, "6 hm = .. m", pairs with
                            ' t(3) = "600".
                            Dim stringa() As Object = {"3 dam = .. m", "12 dam = .. m", "123 dam = .. m", "6 hm = .. m", "12 hm = .. m", "10 hm = .. m", "6 km = .. m", "16 km = .. m", "30 km = .. m", "123 km = .. m"}
                            ' Single-element size arrays, 250 wide and 35 high, used for every
                            ' prompt box p_t_7 draws.
                            dim_popup_x = {250}
                            dim_popup_y = {35}
                            ' The third argument, 10, equals the number of prompts; the y call
                            ' uses the same count with its own start and step values.
                            posx = calc_posx(10, 50, 10, 1)
                            posy = calc_posy(130, 40, 10, 1)
                            col1 = {Color.Yellow}

                            ' p_t_7 receives sizes, positions, the prompt strings, font size 14
                            ' and a one-color array, so every box gets the same color.
                            p_t_7(dim_popup_y, dim_popup_x, posx, posy, stringa, 14, col1)

                            ' Expected answers as strings in prompt order. Each one is the
                            ' prompt's number times 10, 100 or 1000: 123 dam gives "1230" and 123
                            ' km gives "123000".
                            t = {"30", "120", "1230", "600", "1200", "1000", "6000", "16000", "30000", "123000"}
                            ' aa numbers the items 1 to 10 and b holds 2 for every item. All of
                            ' these arrays are passed unchanged to att_scrivi_tab_mezzo_t_6.
                            Dim aa As Object = {1, 2, 3, 4, 5, 6, 7, 8, 9, 10}
                            Dim suf As Object = {" x", " x", " x", " x", " x", " x", " x", " x", " x", " x"}
                            Dim b As Object = {2, 2, 2, 2, 2, 2, 2, 2, 2, 2}
                            Dim icon As Object = True

                            ' tt is not a local of this sub, so its value comes from a wider scope
                            ' and not from the arrays built here.
                            att_scrivi_tab_mezzo_t_6(t, aa, tt, suf, b, icon)
                        End If

                    ' Later steps of the table call the checker again with six zeros in place of
                    ' the answer arrays.
                    Case Is > 1
                        att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)

                End Select

            ' Variant 2 skips scarica_es and the CardTiles hiding that variants 3 and 4 do, so it
            ' starts from whatever variant 1 left on screen.
            Case = 2
                Select Case sotto_es

                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            ' Unlike the table prompt, the explanation argument is an empty string
                            ' and the last argument is 3.
                            p_cons8("I REFLECT: what operation is used to perform an equivalence between DECAMETERS and METERS?", 110, 14, 10, 3, True, "", 3)
                            'ATTIVITA CB_6
                            Dim dim_popup_y As Object
                            ' Choice boxes are 250 by 60. calc_posx and calc_posy get 4 as their
                            ' count, one slot per option in testo_CB.
                            Dim dim_popup_x As Object = {250}
                            dim_popup_y = {60}
                            Dim posx, posy, testo_CB As Object
                            posx = calc_posx(300, 180, 4, 1)
                            posy = calc_posy(230, 60, 4, 1)
                            ' The index passed to att_risposte_c is 1-based into this list, so {1}
                            ' picks "You multiply by 10.", the dam-to-m rule.
                            testo_CB = {"You multiply by 10.", "You multiply by 100.", "You multiply by 1000.", "You multiply by 2."}
                            SetupChoices(dim_popup_y, dim_popup_x, posx, posy, 12, testo_CB)
                            ' The same {1} is repeated in the sotto_es > 1 branch. Changing one
                            ' without the other would make the first check and the later checks
                            ' disagree.
                            att_risposte_c({1}, )
                        End If

                    Case Is > 1
                        att_risposte_c({1}, )

                End Select

            Case = 3
                Select Case sotto_es

                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            ' Hides CardTiles 1 to 4 before the new prompt and choices are drawn.
                            For CardIndex = 1 To 4

                                CardTiles(CardIndex).visible = False

                            Next CardIndex
                            p_cons8("I REFLECT: what operation is used to perform an equivalence between HECTOMETERS and METERS?", 110, 14, 10, 3, True, "", 3)
                            'ATTIVITA CB_6
                            Dim dim_popup_y As Object
                            Dim dim_popup_x As Object = {250}
                            dim_popup_y = {60}
                            Dim posx, posy, testo_CB As Object
                            posx = calc_posx(300, 180, 4, 1)
                            posy = calc_posy(230, 60, 4, 1)
                            testo_CB = {"You multiply by 10.", "You multiply by 100.", "You multiply by 1000.", "You multiply by 2."}
                            SetupChoices(dim_popup_y, dim_popup_x, posx, posy, 12, testo_CB)
                            ' {2} selects "You multiply by 100.", since 1 hm = 100 m; the
                            ' later-step branch must keep the same index.
                            att_risposte_c({2}, )
                        End If

                    Case Is > 1
                        att_risposte_c({2}, )

                End Select

            Case = 4
                Select Case sotto_es

                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            For CardIndex = 1 To 4

                                CardTiles(CardIndex).visible = False

                            Next CardIndex
                            p_cons8("I REFLECT: what operation is used to perform an equivalence between KILOMETERS and METERS?", 110, 14, 10, 3, True, "", 3)
                            'ATTIVITA CB_6
                            Dim dim_popup_y As Object
                            Dim dim_popup_x As Object = {250}
                            dim_popup_y = {60}
                            Dim posx, posy, testo_CB As Object
                            posx = calc_posx(300, 180, 4, 1)
                            posy = calc_posy(230, 60, 4, 1)
                            testo_CB = {"You multiply by 10.", "You multiply by 100.", "You multiply by 1000.", "You multiply by 2."}
                            SetupChoices(dim_popup_y, dim_popup_x, posx, posy, 12, testo_CB)
                            ' {3} selects "You multiply by 1000.", since 1 km = 1000 m.
                            att_risposte_c({3}, )
                        End If

                    Case Is > 1
                        att_risposte_c({3}, )

                End Select

        End Select

    End Sub

    ''' <summary>
    ''' Same structure as esercizio01, but the table converts hm or km into dam or hm. The
    ''' reflections ask about hm→dam (×10, choice 1), km→hm (×10, choice 1) and km→dam (×100, choice
    ''' 2), reusing the multiply list unchanged.
    ''' </summary>
    Private Sub esercizio02()

        Select Case [Variant]

            Case = 1
                Select Case sotto_es

                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()

                            'SCRITTURA DI TABELLE CON PASSAGGI MOLTIPLICATIVI 
                            p_cons8("Complete these equivalences.", 110, 18, 10, 3, True, spieg_scrivi_tab_mezzo_t_6, 1)
                            Dim posx, posy, t As Object
                            Dim dim_popup_y, dim_popup_x, col1 As Object
                            ' The target unit varies per item, so each answer in t must be checked
                            ' against its own pair: 4 km = 40 hm but 12 km = 1200 dam. "12 km = ..
                            ' dam" appears at positions 5 and 10, both with answer "1200".
                            Dim stringa() As Object = {"3 hm = .. dam", "13 hm = .. dam", "4 km = .. hm", "6 km = .. hm", "12 km = .. dam", "10 km = .. dam", "6 km = .. dam", "17 km = .. hm", "34 km = .. dam", "12 km = .. dam"}
                            dim_popup_x = {250}
                            dim_popup_y = {35}
                            posx = calc_posx(10, 50, 10, 1)
                            posy = calc_posy(130, 40, 10, 1)
                            col1 = {Color.Yellow}

                            p_t_7(dim_popup_y, dim_popup_x, posx, posy, stringa, 14, col1)

                            t = {"30", "130", "40", "60", "1200", "1000", "600", "170", "3400", "1200"}
                            Dim aa As Object = {1, 2, 3, 4, 5, 6, 7, 8, 9, 10}
                            ' suf is not uniform here; its entries must stay aligned by position
                            ' with stringa and t.
                            Dim suf As Object = {" xxx", " xxx", " xx", " xx", " xxx", " xxx", " xxx", " xx", " xxx", " xxx"}
                            Dim b As Object = {2, 2, 2, 2, 2, 2, 2, 2, 2, 2}
                            Dim icon As Object = True

                            att_scrivi_tab_mezzo_t_6(t, aa, tt, suf, b, icon)
                        End If

                    Case Is > 1
                        att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)

                End Select

            ' Only the prompt text and the expected index change from esercizio01's variant 2; the
            ' option list is identical.
            Case = 2
                Select Case sotto_es

                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons8("I REFLECT: what operation is used to perform an equivalence between HECTOMETERS and DECAMETERS?", 110, 14, 10, 3, True, "", 3)
                            'ATTIVITA CB_6
                            Dim dim_popup_y As Object
                            Dim dim_popup_x As Object = {250}
                            dim_popup_y = {60}
                            Dim posx, posy, testo_CB As Object
                            posx = calc_posx(300, 180, 4, 1)
                            posy = calc_posy(230, 60, 4, 1)
                            testo_CB = {"You multiply by 10.", "You multiply by 100.", "You multiply by 1000.", "You multiply by 2."}
                            SetupChoices(dim_popup_y, dim_popup_x, posx, posy, 12, testo_CB)
                            att_risposte_c({1}, )
                        End If

                    Case Is > 1
                        att_risposte_c({1}, )

                End Select

            Case = 3
                Select Case sotto_es

                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            For CardIndex = 1 To 4

                                CardTiles(CardIndex).visible = False

                            Next CardIndex
                            ' km→hm expects choice 1 like hm→dam, because both pairs are one step
                            ' of ten apart.
                            p_cons8("I REFLECT: what operation is used to perform an equivalence between KILOMETERS and HECTOMETERS?", 110, 14, 10, 3, True, "", 3)
                            'ATTIVITA CB_6
                            Dim dim_popup_y As Object
                            Dim dim_popup_x As Object = {250}
                            dim_popup_y = {60}
                            Dim posx, posy, testo_CB As Object
                            posx = calc_posx(300, 180, 4, 1)
                            posy = calc_posy(230, 60, 4, 1)
                            testo_CB = {"You multiply by 10.", "You multiply by 100.", "You multiply by 1000.", "You multiply by 2."}
                            SetupChoices(dim_popup_y, dim_popup_x, posx, posy, 12, testo_CB)
                            att_risposte_c({1}, )
                        End If

                    Case Is > 1
                        att_risposte_c({1}, )

                End Select

            Case = 4
                Select Case sotto_es

                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            For CardIndex = 1 To 4

                                CardTiles(CardIndex).visible = False

                            Next CardIndex
                            p_cons8("I REFLECT: what operation is used to perform an equivalence between KILOMETERS and DECAMETERS?", 110, 14, 10, 3, True, "", 3)
                            'ATTIVITA CB_6
                            Dim dim_popup_y As Object
                            Dim dim_popup_x As Object = {250}
                            dim_popup_y = {60}
                            Dim posx, posy, testo_CB As Object
                            posx = calc_posx(300, 180, 4, 1)
                            posy = calc_posy(230, 60, 4, 1)
                            testo_CB = {"You multiply by 10.", "You multiply by 100.", "You multiply by 1000.", "You multiply by 2."}
                            SetupChoices(dim_popup_y, dim_popup_x, posx, posy, 12, testo_CB)
                            ' {2} for km to dam, two steps apart, so ×100.
                            att_risposte_c({2}, )
                        End If

                    Case Is > 1
                        att_risposte_c({2}, )

                End Select

        End Select

    End Sub

    ''' <summary>
    ''' Reverse direction: meters up to dam, hm and km. The table answers are quotients, and the
    ''' option list switches to division, with "You multiply by 10." kept as the fourth option.
    ''' </summary>
    Private Sub esercizio03()

        Select Case [Variant]

            Case = 1
                Select Case sotto_es

                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()

                            'SCRITTURA DI TABELLE CON PASSAGGI MOLTIPLICATIVI 
                            p_cons8("Complete these equivalences.", 110, 18, 10, 3, True, spieg_scrivi_tab_mezzo_t_6, 1)
                            Dim posx, posy, t As Object
                            Dim dim_popup_y, dim_popup_x, col1 As Object
                            ' Every prompt value divides evenly by its factor, so every answer in
                            ' t is a whole number.
                            Dim stringa() As Object = {"20 m = .. dam", "40 m = .. dam", "400 m = .. dam", "350 m = .. dam", "200 m = .. hm", "400 m = .. hm", "7500 m = .. hm", "2000 m = .. km", "25000 m = .. km", "325000 m = .. km"}
                            dim_popup_x = {250}
                            dim_popup_y = {35}
                            posx = calc_posx(10, 50, 10, 1)
                            posy = calc_posy(130, 40, 10, 1)
                            col1 = {Color.Yellow}

                            p_t_7(dim_popup_y, dim_popup_x, posx, posy, stringa, 14, col1)

                            ' Each answer is the prompt value divided by 10, 100 or 1000: 7500 m /
                            ' 100 gives "75" hm and 325000 m / 1000 gives "325" km.
                            t = {"2", "4", "40", "35", "2", "4", "75", "2", "25", "325"}
                            Dim aa As Object = {1, 2, 3, 4, 5, 6, 7, 8, 9, 10}
                            Dim suf As Object = {" xxx", " xxx", " xxx", " xxx", " xx", " xx", " xx", " xx", " xx", " xx"}
                            Dim b As Object = {2, 2, 2, 2, 2, 2, 2, 2, 2, 2}
                            Dim icon As Object = True

                            att_scrivi_tab_mezzo_t_6(t, aa, tt, suf, b, icon)
                        End If

                    Case Is > 1
                        att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)

                End Select

            Case = 2
                Select Case sotto_es

                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons8("I REFLECT: what operation is used to perform an equivalence between METERS and DECAMETERS?", 110, 14, 10, 3, True, "", 3)
                            'ATTIVITA CB_6
                            Dim dim_popup_y As Object
                            Dim dim_popup_x As Object = {250}
                            dim_popup_y = {60}
                            Dim posx, posy, testo_CB As Object
                            posx = calc_posx(300, 180, 4, 1)
                            posy = calc_posy(230, 60, 4, 1)
                            ' Division options: index 1 is ÷10 for m to dam, 2 is ÷100 for m to
                            ' hm, 3 is ÷1000 for m to km.
                            testo_CB = {"You divide by 10.", "You divide by 100.", "You divide by 1000.", "You multiply by 10."}
                            SetupChoices(dim_popup_y, dim_popup_x, posx, posy, 12, testo_CB)
                            att_risposte_c({1}, )
                        End If

                    Case Is > 1
                        att_risposte_c({1}, )

                End Select

            Case = 3
                Select Case sotto_es

                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            For CardIndex = 1 To 4

                                CardTiles(CardIndex).visible = False

                            Next CardIndex
                            p_cons8("I REFLECT: what operation is used to perform an equivalence between METERS and HECTOMETERS?", 110, 14, 10, 3, True, "", 3)
                            'ATTIVITA CB_6
                            Dim dim_popup_y As Object
                            Dim dim_popup_x As Object = {250}
                            dim_popup_y = {60}
                            Dim posx, posy, testo_CB As Object
                            posx = calc_posx(300, 180, 4, 1)
                            posy = calc_posy(230, 60, 4, 1)
                            testo_CB = {"You divide by 10.", "You divide by 100.", "You divide by 1000.", "You multiply by 10."}
                            SetupChoices(dim_popup_y, dim_popup_x, posx, posy, 12, testo_CB)
                            att_risposte_c({2}, )
                        End If

                    Case Is > 1
                        att_risposte_c({2}, )

                End Select

            Case = 4
                Select Case sotto_es

                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            For CardIndex = 1 To 4

                                CardTiles(CardIndex).visible = False

                            Next CardIndex
                            p_cons8("I REFLECT: what operation is used to perform an equivalence between METERS and KILOMETERS?", 110, 14, 10, 3, True, "", 3)
                            'ATTIVITA CB_6
                            Dim dim_popup_y As Object
                            Dim dim_popup_x As Object = {250}
                            dim_popup_y = {60}
                            Dim posx, posy, testo_CB As Object
                            posx = calc_posx(300, 180, 4, 1)
                            posy = calc_posy(230, 60, 4, 1)
                            testo_CB = {"You divide by 10.", "You divide by 100.", "You divide by 1000.", "You multiply by 10."}
                            SetupChoices(dim_popup_y, dim_popup_x, posx, posy, 12, testo_CB)
                            att_risposte_c({3}, )
                        End If

                    Case Is > 1
                        att_risposte_c({3}, )

                End Select

        End Select

    End Sub

    ''' <summary>
    ''' Converts between the multiples themselves, dam to hm or km and hm to km, all by division.
    ''' The reflections expect ÷10 for dam→hm, ÷100 for dam→km and ÷10 for hm→km.
    ''' </summary>
    Private Sub esercizio04()

        Select Case [Variant]

            Case = 1
                Select Case sotto_es

                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()

                            'SCRITTURA DI TABELLE CON PASSAGGI MOLTIPLICATIVI 
                            p_cons8("Complete these equivalences.", 110, 18, 10, 3, True, spieg_scrivi_tab_mezzo_t_6, 1)
                            Dim posx, posy, t As Object
                            Dim dim_popup_y, dim_popup_x, col1 As Object
                            Dim stringa() As Object = {"20 dam = .. hm", "40 dam = .. hm", "400 dam = .. hm", "300 dam = .. km", "200 dam = .. km", "600 dam = .. km", "1300 dam = .. km", "350 hm = .. km", "500 hm = .. km", "320 hm = .. km"}
                            dim_popup_x = {250}
                            dim_popup_y = {35}
                            posx = calc_posx(10, 50, 10, 1)
                            posy = calc_posy(130, 40, 10, 1)
                            col1 = {Color.Yellow}

                            p_t_7(dim_popup_y, dim_popup_x, posx, posy, stringa, 14, col1)

                            ' Two traces: "1300 dam = .. km" divides by 100 to give "13", while
                            ' "350 hm = .. km" divides by 10 to give "35".
                            t = {"2", "4", "40", "3", "2", "6", "13", "35", "50", "32"}
                            Dim aa As Object = {1, 2, 3, 4, 5, 6, 7, 8, 9, 10}
                            Dim suf As Object = {" xx", " xx", " xx", " xx", " xx", " xx", " xx", " xx", " xx", " xx"}
                            Dim b As Object = {2, 2, 2, 2, 2, 2, 2, 2, 2, 2}
                            Dim icon As Object = True

                            att_scrivi_tab_mezzo_t_6(t, aa, tt, suf, b, icon)
                        End If

                    Case Is > 1
                        att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)

                End Select

            Case = 2
                Select Case sotto_es

                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons8("I REFLECT: what operation is used to perform an equivalence between DECAMETERS and HECTOMETERS?", 110, 14, 10, 3, True, "", 3)
                            'ATTIVITA CB_6
                            Dim dim_popup_y As Object
                            Dim dim_popup_x As Object = {250}
                            dim_popup_y = {60}
                            Dim posx, posy, testo_CB As Object
                            posx = calc_posx(300, 180, 4, 1)
                            posy = calc_posy(230, 60, 4, 1)
                            testo_CB = {"You divide by 10.", "You divide by 100.", "You divide by 1000.", "You multiply by 10."}
                            SetupChoices(dim_popup_y, dim_popup_x, posx, posy, 12, testo_CB)
                            att_risposte_c({1}, )
                        End If

                    Case Is > 1
                        att_risposte_c({1}, )

                End Select

            Case = 3
                Select Case sotto_es

                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            For CardIndex = 1 To 4

                                CardTiles(CardIndex).visible = False

                            Next CardIndex
                            p_cons8("I REFLECT: what operation is used to perform an equivalence between DECAMETERS and KILOMETERS?", 110, 14, 10, 3, True, "", 3)
                            'ATTIVITA CB_6
                            Dim dim_popup_y As Object
                            Dim dim_popup_x As Object = {250}
                            dim_popup_y = {60}
                            Dim posx, posy, testo_CB As Object
                            posx = calc_posx(300, 180, 4, 1)
                            posy = calc_posy(230, 60, 4, 1)
                            testo_CB = {"You divide by 10.", "You divide by 100.", "You divide by 1000.", "You multiply by 10."}
                            SetupChoices(dim_popup_y, dim_popup_x, posx, posy, 12, testo_CB)
                            ' {2} for dam to km, which is ÷100 in this list.
                            att_risposte_c({2}, )
                        End If

                    Case Is > 1
                        att_risposte_c({2}, )

                End Select

            Case = 4
                Select Case sotto_es

                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            For CardIndex = 1 To 4

                                CardTiles(CardIndex).visible = False

                            Next CardIndex
                            p_cons8("I REFLECT: what operation is used to perform an equivalence between HECTOMETERS and KILOMETERS?", 110, 14, 10, 3, True, "", 3)
                            'ATTIVITA CB_6
                            Dim dim_popup_y As Object
                            Dim dim_popup_x As Object = {250}
                            dim_popup_y = {60}
                            Dim posx, posy, testo_CB As Object
                            posx = calc_posx(300, 180, 4, 1)
                            posy = calc_posy(230, 60, 4, 1)
                            testo_CB = {"You divide by 10.", "You divide by 100.", "You divide by 1000.", "You multiply by 10."}
                            SetupChoices(dim_popup_y, dim_popup_x, posx, posy, 12, testo_CB)
                            ' Hm to km is ÷ 10, option 1.
                            att_risposte_c({1}, )
                        End If

                    Case Is > 1
                        att_risposte_c({1}, )

                End Select

        End Select

    End Sub

    ''' <summary>
    ''' esercizio05 through esercizio12 have empty bodies. ritorno still routes esercx values 5 to
    ''' 12 here, and prep_int sets eserc to 0 for each of them.
    ''' </summary>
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
    ''' Branches on MainForm.ReturnButton.Visible. When it is hidden, the sub hands off to
    ''' Preparation.p_schermo and exits, so at most one branch runs. When it is shown, the sub
    ''' resets n_intervento to 0, calls scarica_tutto and resumes through ritorno at the current
    ''' esercx.
    ''' </summary>
    Public Sub inizio()
        If MainForm.ReturnButton.Visible = False Then
            Preparation.p_schermo()
            Exit Sub
        End If
        If MainForm.ReturnButton.Visible = True Then
            n_intervento = 0
            scarica_tutto()

            ritorno()
        End If
    End Sub
    ''' <summary>
    ''' Exercises 1 to 4 get 4 in eserc, the same as the number of [Variant] cases each of
    ''' esercizio01 to esercizio04 handles; 5 to 12 get 0.
    ''' </summary>
    Public Sub prep_int()
        eserc(1) = 4
        eserc(2) = 4
        eserc(3) = 4
        eserc(4) = 4
        eserc(5) = 0
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        'CARICAMENTO ESERCIZI ****************************************
        ult_eserc = 4
        esercx = 1
        [Variant] = 1
        sotto_es = 1
        sotto_sotto_es = 1
        Counter = 0
        ' Preparation.prep_intervento runs last, after every counter already holds its starting
        ' value.
        Preparation.prep_intervento()
    End Sub

    ''' <summary>
    ''' Public entry that only forwards to the private ritorno.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub

    ''' <summary>
    ''' Writes ult_eserc - esercx to MainForm.conta_es, giving 2 on the second exercise and 0 on the
    ''' fourth, then calls the esercizioNN sub for esercx. An esercx outside 1–12 matches no Case,
    ''' so only the counter text changes.
    ''' </summary>
    Private Sub ritorno()

        MainForm.conta_es.text = ult_eserc - esercx

        Select Case esercx
            Case = 1
                esercizio01()
            Case = 2
                esercizio02()
            Case = 3
                esercizio03()
            Case = 4
                esercizio04()
            Case = 5
                esercizio05()
            Case = 6
                esercizio06()
            Case = 7
                esercizio07()

            Case = 8
                esercizio08()
            Case = 9
                esercizio09()
            Case = 10
                esercizio10()
            Case = 11
                esercizio11()
            Case = 12
                esercizio12()

        End Select
    End Sub

#End Region

End Module
