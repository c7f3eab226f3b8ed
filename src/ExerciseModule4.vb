''' <summary>
''' Builds and dispatches seven exercises on revenue, expense and profit, together with the setup
''' and re-entry routines that run them. prep_int fills the shared state: the eserc counts, exercise
''' number, Variant and sub-step indexes. It then hands off to Preparation.prep_intervento. inizio
''' and ritorno_int both reach ritorno, which refreshes the remaining-exercise counter and calls the
''' esercizioNN routine chosen by esercx. Each routine branches on the shared Variant and sotto_es.
''' On sub-step 1, when ExerciseSession.memorizza returns "inizio", it draws the instruction text,
''' problem box, labels and choices, then registers the expected answers. On later sub-steps it
''' calls the same activator with zero arguments.
''' </summary>
Module ExerciseModule4
    '1inglese
    Private Sub esercizio01()
        '                     riquadro problema  numero immagine  testo cons2   larg con2
        '                  font1    col font  num eser  spiega  nome tabella  colonne   
        '                  riq ris   riq eq  riq f  riq scrivi   riq bott   test1  test2
        Select Case [Variant]
            ' Variant 1 is a reading step that shows the problem text and registers no answer.
            ' Variants 2 to 5 ask multiple-choice questions about it. prep_int sets eserc(1) = 5,
            ' one for each Variant branch in this routine.
            Case Is = 1
                ' Only sub-step 1 builds the screen. Values above 1 go to the closing call, and a
                ' sotto_es of 0 or below matches no branch, so nothing is called.
                Select Case sotto_es
                    Case Is = 1
                        ' Setup runs only when memorizza returns "inizio". Any other return value
                        ' skips the whole block, and no activator is called for this sub-step.
                        Select Case ExerciseSession.memorizza(, , , , , , , , , , , True)
                            ' The order inside this block is instruction text, then problem box,
                            ' then activator. Every Variant in the module calls its activator
                            ' after the controls it refers to have been prepared.
                            Case Is = "inizio"
                                '
                                Dim txt_cons9 = "After reading this text, press the 'Continue' button or 'Enter' and answer the questions that will be asked."
                                ' disp is empty for this reading step. The written-answer
                                ' exercises pass prep_testo.spieg_scrivi_tab_mezzo_t_6 in the same
                                ' p_cons8 slot. The probl_83 box that follows is placed at y 80,
                                ' the same value given to p_cons8 as its second argument. Changing
                                ' one of these two numbers needs the same change in the other.
                                Dim disp As String = ""
                                '                        testo cons2       alt con2 larg con3
                                prep_cons.p_cons8(txt_cons9, 80, 14, 12, 1, True, disp, 3)
                                '                  problema
                                '                  larg rtb  alt rtb   pos x  pos y  colore     chiave    e-testo
                                prep_rtbox.p_rtb(180, 560, 0, 80, Color.Yellow, "probl_83", "f.i.n.e.83")
                                '
                                attiva.att_niente()
                        End Select
                    ' Later sub-steps also call att_niente, so neither branch of Variant 1
                    ' registers an answer.
                    Case Is > 1
                        attiva.att_niente()
                End Select
            ' The key {1} picks "€0.2", the first choice when counted from 1. esercizio04 confirms
            ' this counting, since its expense key {2} is "€0.5", which its question names as the
            ' buy price.
            Case Is = 2
                Select Case sotto_es
                    Case Is = 1
                        Select Case ExerciseSession.memorizza(, , , , , , , , , , , True)
                            Case Is = "inizio"
                                ' risposta chiusa
                                Dim t_r As String = "How much would Luca’s father earn for each carton of milk if he sold it for €0.7 each? Choose the correct answer."
                                ' The question text goes to the same instruction area as in
                                ' Variant 1, with the same height of 80 and an empty disp.
                                Dim disp As String = ""
                                ' In the next call the last two arguments of calc_posx and
                                ' calc_posy are 4 and 1. Their product matches the four choice
                                ' texts. The other choice screens keep the same match: 3 and 1 in
                                ' Variant 5, and 1 and 3 in esercizio04.
                                prep_cons.p_cons8(t_r, 80, 14, 12, 1, True, disp, 3)
                                '              alt    larg
                                prep_cb.SetupChoices({30}, {400}, ExerciseSession.calc_posx(130, 180, 4, 1), ExerciseSession.calc_posy(350, 40, 4, 1), 14, {"€0.2", "€0.7", "Nothing", "He would lose €0.1"})
                                '                               risposte      grassetto
                                att_risp.att_risposte_c({1}, True)
                        End Select
                    ' Every choice Variant ends with att_risposte_c(0, 0) on later sub-steps,
                    ' instead of an answer array and a flag.
                    Case Is > 1
                        att_risp.att_risposte_c(0, 0)
                End Select
            ' Same four choices as Variant 2 at a lower price, and the key {3} selects "Nothing".
            ' From this Variant on, card tiles 1 to 5 are hidden before drawing. Variant 2 does
            ' not hide them.
            Case Is = 3
                Select Case sotto_es
                    Case Is = 1
                        Select Case ExerciseSession.memorizza(, , , , , , , , , , , True)
                            Case Is = "inizio"
                                ' The loop reads CardTiles(1) to CardTiles(5), so all five of
                                ' those indexes must exist or the assignment throws.
                                For CardIndex = 1 To 5
                                    CardTiles(CardIndex).visible = False
                                Next
                                ' risposta chiusa
                                Dim t_r As String = "How much would he earn if he sold it for €0.5 each?"
                                Dim disp As String = ""
                                ' The box width passed to SetupChoices is 300 here and 400 in
                                ' Variant 2. The height and the position grid stay the same.
                                prep_cons.p_cons8(t_r, 80, 14, 12, 1, True, disp, 3)
                                '              alt    larg
                                prep_cb.SetupChoices({40}, {300}, ExerciseSession.calc_posx(130, 180, 4, 1), ExerciseSession.calc_posy(350, 40, 4, 1), 14, {"€0.2", "€0.7", "Nothing", "He would lose €0.1"})
                                '                               risposte      grassetto
                                att_risp.att_risposte_c({3}, True)
                        End Select
                    Case Is > 1
                        att_risp.att_risposte_c(0, 0)
                End Select
            ' The key {4} picks "He would lose €0.1". Across Variants 2 to 4 the keys fit a cost
            ' of €0.5 per carton: 0.7 − 0.5 = 0.2, 0.5 − 0.5 = 0 ("Nothing"), and 0.4 − 0.5 =
            ' −0.1. Changing a price in one question text means rechecking its key.
            Case Is = 4
                Select Case sotto_es
                    Case Is = 1
                        Select Case ExerciseSession.memorizza(, , , , , , , , , , , True)
                            Case Is = "inizio"
                                For CardIndex = 1 To 5
                                    CardTiles(CardIndex).visible = False
                                Next
                                ' risposta chiusa
                                Dim t_r As String = "How much would he earn if he sold it for €0.4 each?"
                                Dim disp As String = ""
                                prep_cons.p_cons8(t_r, 80, 14, 12, 1, True, disp, 3)
                                '              alt    larg
                                prep_cb.SetupChoices({30}, {300}, ExerciseSession.calc_posx(130, 180, 4, 1), ExerciseSession.calc_posy(350, 40, 4, 1), 14, {"€0.2", "€0.7", "Nothing", "He would lose €0.1"})
                                '                               risposte      grassetto
                                att_risp.att_risposte_c({4}, True)
                        End Select
                    Case Is > 1
                        att_risp.att_risposte_c(0, 0)
                End Select
            ' Variant 5 switches to three longer choices. The grid arguments become 3 and 1, the
            ' start x is 30 instead of 130, and the width is 500. The key {1} is the
            ' higher-than-purchase price.
            Case Is = 5
                Select Case sotto_es
                    Case Is = 1
                        Select Case ExerciseSession.memorizza(, , , , , , , , , , , True)
                            Case Is = "inizio"
                                For CardIndex = 1 To 5
                                    CardTiles(CardIndex).visible = False
                                Next
                                ' risposta chiusa
                                Dim t_r As String = "A shopkeeper, in order to make a profit, at what price must he sell a product?"
                                ' The question here stands on its own and does not depend on the
                                ' probl_83 numbers, but it still appears after the Variants that
                                ' used them.
                                Dim disp As String = ""
                                prep_cons.p_cons8(t_r, 80, 14, 12, 1, True, disp, 3)
                                '              alt    larg
                                prep_cb.SetupChoices({40}, {500}, ExerciseSession.calc_posx(30, 180, 3, 1), ExerciseSession.calc_posy(350, 40, 3, 1), 14, {"at a price higher than the purchase price", "at a price lower than the purchase price", "at a price equal to the purchase price"})
                                '                               risposte      grassetto
                                att_risp.att_risposte_c({1}, True)
                        End Select
                    Case Is > 1
                        att_risp.att_risposte_c(0, 0)
                End Select
        End Select
    End Sub
    '2inglese
    Private Sub esercizio02()
        '                     riquadro problema  numero immagine  testo cons2   larg con2
        '                  font1    col font  num eser  spiega  nome tabella  colonne   
        '                  riq ris   riq eq  riq f  riq scrivi   riq bott   test1  test2
        Select Case [Variant]
            ' A single Variant covers all three problems in the probl_84 text, so eserc(2) is 1.
            ' The player writes one value into each of three rows.
            Case Is = 1
                Select Case sotto_es
                    Case Is = 1
                        Select Case ExerciseSession.memorizza(, , , , , , , , , , , True)
                            Case Is = "inizio"
                                '
                                Dim txt_cons9 = "Complete the answers to these 3 problems."
                                ' disp takes the explanation whose name ends like the activator
                                ' called below, att_scrivi_tab_mezzo_t_6. esercizio03, 05, 06 and
                                ' 07 pass the same text.
                                Dim disp As String = prep_testo.spieg_scrivi_tab_mezzo_t_6
                                '                        testo cons2       alt con2 larg con3
                                prep_cons.p_cons8(txt_cons9, 80, 14, 12, 1, True, disp, 3)
                                '                  problema
                                '                  larg rtb  alt rtb   pos x  pos y  colore     chiave    e-testo
                                prep_rtbox.p_rtb(220, 560, 0, 80, Color.Yellow, "probl_84", "f.i.n.e.84")
                                '                           larg lab  alt lab  pos x pos y                      testo   	         colore sfondo
                                prep_la.p_l2_7({20}, {100}, {200}, {330}, {"Answers"}, 10, {Color.LightCyan})
                                ' Each row leaves a ".." gap where the value is written. The tail
                                ' after the gap is repeated, in the same order, in the suffix
                                ' array given to att_scrivi_tab_mezzo_t_6.
                                Dim risp_1 = "Ans 1      His profit is € .. for each notebook."
                                Dim risp_2 = "Ans 2      His profit is € .. per hectogram."
                                Dim risp_3 = "Ans 3      His profit is € .. per liter."
                                ' The font size is 12 * rsh. Every text-row font in this module
                                ' uses this same scaling.
                                Dim ft() As Font = {New Font("arial", 12 * rsh, FontStyle.Bold)}
                                Dim cl() As Color = {Color.Black}
                                '
                                prep_tx.p_t({30},
                                            {550},
                                            {risp_1, risp_2, risp_3},
                                            ExerciseSession.calc_posx(5, 68, 3, 1),
                                            ExerciseSession.calc_posy(380, 38, 3, 1),
                                            {Color.Yellow},
                                            cl,
                                             ft)
                                ' The expected values line up by position with rows 1 to 3: 0.2
                                ' per notebook, 0.4 per hectogram and 0.1 per liter. esercizio03
                                ' shows the same probl_84 text and asks for the subtractions that
                                ' give these numbers, so a change here needs the same change
                                ' there.
                                Dim risp As String()
                                risp = {"0.2", "0.4", "0.1"}
                                '
                                attiva_scrivi.att_scrivi_tab_mezzo_t_6(risp, {1, 2, 3}, tt, {" for each notebook.", " per hectogram.", " per liter."}, {2, 2, 2}, True)
                        End Select
                    ' Later sub-steps call the activator with six zeros, one per argument of the
                    ' setup call above.
                    Case Is > 1
                        attiva_scrivi.att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
                End Select
        End Select
    End Sub
    '3inglese
    Private Sub esercizio03()
        '                     riquadro problema  numero immagine  testo cons2   larg con2
        '                  font1    col font  num eser  spiega  nome tabella  colonne   
        '                  riq ris   riq eq  riq f  riq scrivi   riq bott   test1  test2
        Select Case [Variant]
            ' Same problem box, label and row layout as esercizio02, but here the player writes
            ' whole operations. The answers go through att_scrivi_tab_t_3, which receives no
            ' suffix array.
            Case Is = 1
                Select Case sotto_es
                    Case Is = 1
                        Select Case ExerciseSession.memorizza(, , , , , , , , , , , True)
                            Case Is = "inizio"
                                '
                                Dim txt_cons9 = "Which operation do you need to perform to calculate the profit? For each problem, write the operation with the result (do not include units in the calculation)."
                                ' As in esercizio02, disp here takes the
                                ' spieg_scrivi_tab_mezzo_t_6 explanation, even though the
                                ' activator used below is att_scrivi_tab_t_3.
                                Dim disp As String = prep_testo.spieg_scrivi_tab_mezzo_t_6
                                '                         testo cons2       alt con2 larg con3
                                prep_cons.p_cons8(txt_cons9, 80, 14, 12, 1, True, disp, 3)
                                '                  problema
                                '                  larg rtb  alt rtb   pos x  pos y  colore     chiave    e-testo
                                prep_rtbox.p_rtb(220, 560, 0, 80, Color.Yellow, "probl_84", "f.i.n.e.84")
                                '                           larg lab  alt lab  pos x pos y                      testo   	         colore sfondo
                                prep_la.p_l2_7({20}, {100}, {200}, {330}, {"Operations"}, 10, {Color.LightCyan})
                                ' testo*********************************************************************************
                                Dim risp_1 = "Probl. N°1       "
                                ' These rows carry only a problem label and trailing spaces. They
                                ' have no ".." gap like the rows in esercizio02.
                                Dim risp_2 = "Probl. N°2       "
                                Dim risp_3 = "Probl. N°3       "
                                Dim cl() As Color = {Color.Black}
                                Dim ft() As Font = {New Font("arial", 12 * rsh, FontStyle.Bold)}
                                '                                                                   pos x pos y   larg lab   alt lab  testo arr
                                prep_tx.p_t({30},
                                            {550},
                                            {risp_1, risp_2, risp_3},
                                            ExerciseSession.calc_posx(5, 68, 3, 1),
                                            ExerciseSession.calc_posy(380, 38, 3, 1),
                                            {Color.Yellow},
                                            cl,
                                             ft)
                                Dim risp As String()
                                ' Each operation is sale price minus purchase price and gives the
                                ' matching esercizio02 value: 0.7 − 0.5 = 0.2, 2.4 − 2 = 0.4 and
                                ' 1.1 − 1 = 0.1. They are written without units, as the
                                ' instruction asks.
                                risp = {"0.7-0.5=0.2", "2.4-2=0.4", "1.1-1=0.1"}
                                attiva_scrivi.att_scrivi_tab_t_3(risp, {1, 2, 3}, tt, True)
                        End Select
                    ' Later sub-steps pass four zeros, one for each argument of the setup call.
                    Case Is > 1
                        attiva_scrivi.att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub
    '4inglese
    Private Sub esercizio04()
        '                     riquadro problema  numero immagine  testo cons2   larg con2
        '                  font1    col font  num eser  spiega  nome tabella  colonne   
        '                  riq ris   riq eq  riq f  riq scrivi   riq bott   test1  test2
        Select Case [Variant]
            ' Like esercizio01, this opens with a reading step. Every p_cons8 call in this routine
            ' uses 110 instead of 80, and the probl_85 box starts at y 110 to match. prep_int sets
            ' eserc(4) = 4 for the four Variants.
            Case Is = 1
                Select Case sotto_es
                    Case Is = 1
                        Select Case ExerciseSession.memorizza(, , , , , , , , , , , True)
                            Case Is = "inizio"
                                '
                                Dim txt_cons9 = "After reading this text, press the 'Continue' button or 'Enter' and answer the questions that will be asked."
                                Dim disp As String = ""
                                '                        testo cons2       alt con2 larg con3
                                prep_cons.p_cons8(txt_cons9, 110, 14, 12, 1, True, disp, 3)
                                '                  problema
                                '                  larg rtb  alt rtb   pos x  pos y  colore     chiave    e-testo
                                prep_rtbox.p_rtb(250, 560, 0, 110, Color.Yellow, "probl_85", "f.i.n.e.85")
                                '
                                attiva.att_niente()
                        End Select
                    Case Is > 1
                        attiva.att_niente()
                End Select
            ' Variants 2 to 4 repeat one question with the same three prices, and only the
            ' capitalised word and the key change. EXPENSE {2} is €0.5, the buy price. REVENUE {1}
            ' is €0.7, the sell price. PROFIT {3} is €0.2, which is 0.7 − 0.5.
            Case Is = 2
                Select Case sotto_es
                    Case Is = 1
                        Select Case ExerciseSession.memorizza(, , , , , , , , , , , True)
                            Case Is = "inizio"
                                ' risposta chiusa
                                Dim t_r As String = "A tobacconist sells a magazine for €0.7 and buys it for €0.5, earning €0.2. What is the EXPENSE? Choose the correct answer."
                                Dim disp As String = ""
                                ' In the next call calc_posx and calc_posy get 1 and 3 as their
                                ' last two arguments, against 4 and 1 in esercizio01. The
                                ' horizontal spacing of 100 equals the box width of 100, so the
                                ' three short prices use a different grid shape from the longer
                                ' choices there.
                                prep_cons.p_cons8(t_r, 110, 14, 12, 1, True, disp, 3)
                                '              alt    larg
                                prep_cb.SetupChoices({40}, {100}, ExerciseSession.calc_posx(130, 100, 1, 3), ExerciseSession.calc_posy(400, 40, 1, 3), 14, {"€0.7", "€0.5", "€0.2"})
                                '                               risposte      grassetto
                                att_risp.att_risposte_c({2}, True)
                        End Select
                    Case Is > 1
                        att_risp.att_risposte_c(0, 0)
                End Select
            Case Is = 3
                Select Case sotto_es
                    Case Is = 1
                        Select Case ExerciseSession.memorizza(, , , , , , , , , , , True)
                            Case Is = "inizio"
                                For CardIndex = 1 To 5
                                    CardTiles(CardIndex).visible = False
                                Next
                                ' risposta chiusa
                                Dim t_r As String = "A tobacconist sells a magazine for €0.7 and buys it for €0.5, earning €0.2. What is the REVENUE? Choose the correct answer."
                                Dim disp As String = ""
                                prep_cons.p_cons8(t_r, 110, 14, 12, 1, True, disp, 3)
                                '              alt    larg
                                prep_cb.SetupChoices({40}, {100}, ExerciseSession.calc_posx(130, 100, 1, 3), ExerciseSession.calc_posy(400, 40, 1, 3), 14, {"€0.7", "€0.5", "€0.2"})
                                '                               risposte      grassetto
                                att_risp.att_risposte_c({1}, True)
                        End Select
                    ' Same closing call as every choice Variant: att_risposte_c(0, 0).
                    Case Is > 1
                        att_risp.att_risposte_c(0, 0)
                End Select
            Case Is = 4
                Select Case sotto_es
                    Case Is = 1
                        Select Case ExerciseSession.memorizza(, , , , , , , , , , , True)
                            Case Is = "inizio"
                                For CardIndex = 1 To 5
                                    CardTiles(CardIndex).visible = False
                                Next
                                ' risposta chiusa
                                Dim t_r As String = "A tobacconist sells a magazine for €0.7 and buys it for €0.5, earning €0.2. What is the PROFIT? Choose the correct answer."
                                Dim disp As String = ""
                                prep_cons.p_cons8(t_r, 110, 14, 12, 1, True, disp, 3)
                                '              alt    larg
                                prep_cb.SetupChoices({40}, {100}, ExerciseSession.calc_posx(130, 100, 1, 3), ExerciseSession.calc_posy(400, 40, 1, 3), 14, {"€0.7", "€0.5", "€0.2"})
                                '                               risposte      grassetto
                                att_risp.att_risposte_c({3}, True)
                        End Select
                    Case Is > 1
                        att_risp.att_risposte_c(0, 0)
                End Select
        End Select
    End Sub
    '5inglese
    Private Sub esercizio05()
        '                     riquadro problema  numero immagine  testo cons2   larg con2
        '                  font1    col font  num eser  spiega  nome tabella  colonne   
        '                  riq ris   riq eq  riq f  riq scrivi   riq bott   test1  test2
        Select Case [Variant]
            ' esercizio05, 06 and 07 share one layout. They differ only in the probl_ key (86, 87,
            ' 88), the first p_rtb argument (110, 110, 180) and the expected values.
            Case Is = 1
                Select Case sotto_es
                    Case Is = 1
                        Select Case ExerciseSession.memorizza(, , , , , , , , , , , True)
                            Case Is = "inizio"
                                '
                                Dim txt_cons9 = "Solve this problem by indicating expense, profit, and revenue."
                                ' The instruction asks for all three quantities at once, so a
                                ' single Variant and a single sub-step carry the whole exercise.
                                Dim disp As String = prep_testo.spieg_scrivi_tab_mezzo_t_6
                                '                        testo cons2       alt con2 larg con3
                                prep_cons.p_cons8(txt_cons9, 80, 14, 12, 1, True, disp, 3)
                                '                  problema
                                '                  larg rtb  alt rtb   pos x  pos y  colore     chiave    e-testo
                                prep_rtbox.p_rtb(110, 560, 0, 80, Color.Yellow, "probl_86", "f.i.n.e.86")
                                '                          testo 1               font1      colore font
                                Dim ft() As Font = {New Font("arial", 12 * rsh, FontStyle.Bold)}
                                Dim cf() As Color = {Color.Black}
                                ' The label order Revenue, Expense, Profit fixes the order of the
                                ' expected values given to att_scrivi_tab_t_3 in the next
                                ' statement. These rows start at x 130 and y 280, not at the 5 and
                                ' 380 used in esercizio02 and 03.
                                prep_tx.p_t({30},
                                            {300},
                                            {"Revenue          =     ", "Expense           =     ", "Profit   =     "},
                                            ExerciseSession.calc_posx(130, 68, 3, 1),
                                            ExerciseSession.calc_posy(280, 38, 3, 1),
                                            {Color.Yellow},
                                            cf,
                                             ft)
                                ' The expected strings include the € sign, unlike esercizio03
                                ' where units are left out. The values keep revenue − expense =
                                ' profit: 1.2 − 1 = 0.2.
                                attiva_scrivi.att_scrivi_tab_t_3({"€1.2", "€1", "€0.2"}, {1, 2, 3}, tt, True)
                        End Select
                    Case Is > 1
                        attiva_scrivi.att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub
    '6inglese
    Private Sub esercizio06()
        '                     riquadro problema  numero immagine  testo cons2   larg con2
        '                  font1    col font  num eser  spiega  nome tabella  colonne   
        '                  riq ris   riq eq  riq f  riq scrivi   riq bott   test1  test2
        Select Case [Variant]
            ' Same structure as esercizio05, with its own probl_87 text.
            Case Is = 1
                Select Case sotto_es
                    Case Is = 1
                        Select Case ExerciseSession.memorizza(, , , , , , , , , , , True)
                            Case Is = "inizio"
                                '
                                Dim txt_cons9 = "Solve this problem by indicating expense, profit, and revenue."
                                Dim disp As String = prep_testo.spieg_scrivi_tab_mezzo_t_6
                                '                        testo cons2       alt con2 larg con3
                                prep_cons.p_cons8(txt_cons9, 80, 14, 12, 1, True, disp, 3)
                                '                  problema
                                '                  larg rtb  alt rtb   pos x  pos y  colore     chiave    e-testo
                                prep_rtbox.p_rtb(110, 560, 0, 80, Color.Yellow, "probl_87", "f.i.n.e.87")
                                '                          testo 1               font1      colore font
                                Dim ft() As Font = {New Font("arial", 12 * rsh, FontStyle.Bold)}
                                Dim cf() As Color = {Color.Black}
                                prep_tx.p_t({30},
                                            {300},
                                            {"Revenue          =     ", "Expense           =     ", "Profit   =     "},
                                            ExerciseSession.calc_posx(130, 68, 3, 1),
                                            ExerciseSession.calc_posy(280, 38, 3, 1),
                                            {Color.Yellow},
                                            cf,
                                             ft)
                                ' Same check as esercizio05 with smaller numbers: revenue 0.4 −
                                ' expense 0.3 = profit 0.1.
                                attiva_scrivi.att_scrivi_tab_t_3({"€0.4", "€0.3", "€0.1"}, {1, 2, 3}, tt, True)
                        End Select
                    Case Is > 1
                        attiva_scrivi.att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub
    '7inglese
    Private Sub esercizio07()
        '                     riquadro problema  numero immagine  testo cons2   larg con2
        '                  font1    col font  num eser  spiega  nome tabella  colonne   
        '                  riq ris   riq eq  riq f  riq scrivi   riq bott   test1  test2
        Select Case [Variant]
            ' Same structure as esercizio05. The first p_rtb argument for probl_88 is 180 instead
            ' of 110, while the row positions below are unchanged.
            Case Is = 1
                Select Case sotto_es
                    Case Is = 1
                        Select Case ExerciseSession.memorizza(, , , , , , , , , , , True)
                            Case Is = "inizio"
                                '
                                Dim txt_cons9 = "Solve this problem by indicating expense, profit, and revenue."
                                Dim disp As String = prep_testo.spieg_scrivi_tab_mezzo_t_6
                                '                        testo cons2       alt con2 larg con3
                                prep_cons.p_cons8(txt_cons9, 80, 14, 12, 1, True, disp, 3)
                                '                  problema
                                '                  larg rtb  alt rtb   pos x  pos y  colore     chiave    e-testo
                                prep_rtbox.p_rtb(180, 560, 0, 80, Color.Yellow, "probl_88", "f.i.n.e.88")
                                '                          testo 1               font1      colore font
                                Dim ft() As Font = {New Font("arial", 12 * rsh, FontStyle.Bold)}
                                Dim cf() As Color = {Color.Black}
                                prep_tx.p_t({30},
                                            {300},
                                            {"Revenue          =     ", "Expense           =     ", "Profit   =     "},
                                            ExerciseSession.calc_posx(130, 68, 3, 1),
                                            ExerciseSession.calc_posy(280, 38, 3, 1),
                                            {Color.Yellow},
                                            cf,
                                             ft)
                                ' The values keep revenue − expense = profit: 0.8 − 0.6 = 0.2.
                                attiva_scrivi.att_scrivi_tab_t_3({"€0.8", "€0.6", "€0.2"}, {1, 2, 3}, tt, True)
                        End Select
                    Case Is > 1
                        attiva_scrivi.att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub
    '8inglese
    Private Sub esercizio08()

    End Sub
    '9inglese
    Private Sub esercizio09()

    End Sub
    '10inglese
    Private Sub esercizio10()

    End Sub
    '11inglese
    Private Sub esercizio11()

    End Sub
    '12inglese
    Private Sub esercizio12()

    End Sub
    ''' <summary>
    ''' Re-entry point. With the return button hidden, it only calls Preparation.p_schermo. With it
    ''' visible, it clears n_intervento, calls scarica_tutto and then draws the current exercise
    ''' again through ritorno. esercx, Variant and sotto_es are left as they were, so the same step
    ''' is rebuilt.
    ''' </summary>
    Public Sub inizio()
        ' scrive il messaggio e va avanti con gli esercizi
        Select Case MainForm.ReturnButton.Visible
            Case Is = False
                Preparation.p_schermo()
            Case Is = True
                ' n_intervento is set to 0 before scarica_tutto and the redraw, and it is not
                ' touched in the other branch.
                n_intervento = 0
                ExerciseSession.scarica_tutto()
                ritorno()
        End Select
    End Sub
    ''' <summary>
    ''' Sets the module up for its first exercise. Each eserc(n) matches the number of Variant
    ''' branches in esercizioNN: 5 for the first, 4 for the fourth, 1 for the written ones and 0 for
    ''' the empty eighth to twelfth. Exercise, Variant and both sub-step indexes start at 1, and
    ''' Counter starts at 0.
    ''' </summary>
    Public Sub prep_int()
        eserc(1) = 5
        eserc(2) = 1
        eserc(3) = 1
        eserc(4) = 4
        eserc(5) = 1
        eserc(6) = 1
        eserc(7) = 1
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ' 7 is the highest esercx whose routine has content. esercizio08 to esercizio12 are empty
        ' and their eserc entries are 0.
        ult_eserc = 7
        esercx = 1
        [Variant] = 1
        sotto_es = 1
        sotto_sotto_es = 1
        Counter = 0
        ' prep_intervento is called last, after every shared value above has been set.
        Preparation.prep_intervento()
    End Sub
    ''' <summary>
    ''' Public wrapper that lets other modules redraw the current exercise, since ritorno itself is
    ''' private.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub
    Private Sub ritorno()
        ' The counter shows how many exercises remain after the current one. With ult_eserc at 7,
        ' esercx 1 shows 7 − 1 = 6 and esercx 7 shows 0.
        MainForm.conta_es.text = ult_eserc - esercx
        ' richiama l'esercizio
        Select Case esercx
            Case Is = 1
                esercizio01()
            Case Is = 2
                esercizio02()
            Case Is = 3
                esercizio03()
            Case Is = 4
                esercizio04()
            Case Is = 5
                esercizio05()
            Case Is = 6
                esercizio06()
            Case Is = 7
                esercizio07()
            Case Is = 8
                esercizio08()
            Case Is = 9
                esercizio09()
            Case Is = 10
                esercizio10()
            Case Is = 11
                esercizio11()
            Case Is = 12
                esercizio12()
        End Select
    End Sub

End Module
