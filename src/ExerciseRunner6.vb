''' <summary>
''' Runs a set of bar-chart exercises: the student reads five labelled values and raises one
''' coloured column for each value. prep_int fills the shared eserc table and ult_eserc, resets the
''' shared position counters, and then calls Preparation.prep_intervento. inizio either calls
''' Preparation.p_schermo or, when MainForm.ReturnButton is visible, clears n_intervento, calls
''' ExerciseSession.scarica_tutto and goes straight to ritorno. ritorno, which ritorno_int also
''' reaches, picks an exercise method from esercx. Each exercise method then picks a step from
''' [Variant] and a sub-step from sotto_es. Step 1 passes the chart layout and the data listing,
''' step 2 sets up the first column, and steps 3 to 6 set up the other four columns one at a time.
''' </summary>
Module ExerciseRunner6
    Sub inizio()
        ' The If and ElseIf together cover both values of Visible, so exactly one branch runs. The
        ' visible branch skips screen preparation and dispatches on whatever esercx already holds.
        If MainForm.ReturnButton.Visible = False Then
            Preparation.p_schermo()
        ElseIf MainForm.ReturnButton.Visible = True Then
            ' n_intervento is zeroed before ExerciseSession.scarica_tutto is called, so that call
            ' runs with the cleared value. esercx, [Variant] and sotto_es are not changed on this
            ' path.
            n_intervento = 0
            ExerciseSession.scarica_tutto()
            ' With esercx from 4 to 12, ritorno only updates the counter text, because those
            ' exercise methods have empty bodies.
            ritorno()
        End If
    End Sub
    ''' <summary>
    ''' Sets up the exercise table and puts every position counter back to the first exercise, first
    ''' step and first sub-step. The call to Preparation.prep_intervento comes last, after all these
    ''' values are assigned.
    ''' </summary>
    Sub prep_int()
        '**********************************************************************************
        'PREPARAZIONE DEGLI ESERCIZI
        '(specificare per prima cosa il numero massimo di sottoesercizi per ogni esercizio
        'utilizzando numero 6 nel caso di tre possiblili coppie di domande o risposte, 0 FALSO
        'o 0 VERA o numero 4 per coppia di domanda e risposta)
        eserc(1) = 6
        ' esercizio01 to esercizio03 each branch on [Variant] values 1 to 6, which matches the 6
        ' stored for exercises 1 to 3.
        eserc(2) = 6
        eserc(3) = 6
        ' Exercises 4 to 12 get 0, and their methods below have no body.
        eserc(4) = 0
        eserc(5) = 0
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0


        '(poi specificare il numero dell'ultimo esercizio)
        ult_eserc = 3

        ' ult_eserc is 3, so with esercx starting at 1, ritorno first shows 3 - 1 = 2 in conta_es.
        esercx = 1
        ' [Variant] selects the step inside an exercise: 1 passes the chart and the data listing,
        ' 2 sets up the first column, and 3 to 6 set up the remaining columns.
        [Variant] = 1
        ' The exercise methods run their setup blocks only when sotto_es is 1. Any higher value
        ' takes the Case Is > 1 paths, and zero or a negative value matches no case at all.
        sotto_es = 1
        sotto_sotto_es = 1
        Counter = 0

        Preparation.prep_intervento()
    End Sub
    ''' <summary>
    ''' ritorno is private, so this is the entry point other modules use to dispatch again to the
    ''' current exercise.
    ''' </summary>
    Sub ritorno_int()
        ritorno()
    End Sub
    Private Sub ritorno()
        ' conta_es shows how many exercises come after the current one: with ult_eserc = 3, esercx
        ' = 1 gives 2 and esercx = 3 gives 0. The numeric result is assigned to the text property.
        MainForm.conta_es.text = ult_eserc - esercx
        ' An esercx outside 1 to 12 matches no case, so only the counter text changes.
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
    Private Sub esercizio01()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        ' memorizza is called with only its twelfth argument set (True). If the
                        ' result is anything other than "inizio", this sub-step does nothing
                        ' further.
                        Dim tempo As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If tempo = "inizio" Then
                            '*********** preparazione tasto istruzioni **********
                            Dim a As Object = "Elisa carried out a survey on how many absences there were among the students in the various classes of her school during the month of January. The data are those you can see written below the chart. To represent the data with the chart, press 'Enter' and follow the instructions that will appear."
                            Dim b As Object = ""
                            p_cons8(a, 110, 12, 10, 0, True, b, 3)

                            '********preparazione del grafico *********
                            Dim c5ok As Object = Color.LawnGreen
                            Dim c8ok As Object = Color.Magenta
                            Dim c9ok As Object = Color.Cyan
                            Dim c7ok As Object = Color.Yellow
                            Dim c2ok As Object = Color.Red
                            Dim altgraf As Object = 75
                            Dim lung_c12 As Object = 40
                            ' One starting value of 0.5 per column. The length 5 matches the five
                            ' entries of colo13 and nota13.
                            Dim val_ingr12() As Double = {0.5, 0.5, 0.5, 0.5, 0.5}
                            Dim albgraf As Object = 50
                            Dim lungraf As Object = 400
                            Dim a_lu As Object = 14
                            Dim a_al As Object = 20
                            Dim a_po As Object = 0
                            Dim larg_c As Object = 5
                            Dim dist_c As Object = 10
                            Dim colo13(4) As Object
                            colo13(0) = c5ok
                            colo13(1) = c8ok
                            colo13(2) = c9ok
                            colo13(3) = c7ok
                            colo13(4) = c2ok
                            Dim nota13(4) As String
                            nota13(0) = "class I"
                            nota13(1) = "class II"
                            nota13(2) = "class III"
                            nota13(3) = "class IV"
                            nota13(4) = "class V"
                            Dim a_sc As Object = 12
                            ' The layout values passed here are repeated in steps 2 to 6: altgraf
                            ' 75 as altgraf, albgraf 50 as pos_bar_x, lungraf 400 as lar_bar, a_lu
                            ' 14 as lun_b and a_al 20 as al_b. Changing one set without the other
                            ' leaves the two different.
                            p_graf2(altgraf, val_ingr12, lung_c12, albgraf, lungraf, colo13, nota13, a_lu, a_al, a_po, a_sc, dist_c, larg_c)
                            '*****************************************
                            Dim dati(0) As Integer
                            dati(0) = 25
                            ' altgraf is declared As Object, so after its value 75 has gone to
                            ' p_graf2 it can be reused to hold an Integer array for p_l1_11.
                            altgraf = New Integer() {250}
                            ' Six slots hold five data lines plus an empty last entry. The lines
                            ' are in a different order from the columns, and the values in steps 2
                            ' to 6 follow the nota13 column order, not this listing.
                            Dim scritta(5) As String
                            scritta(0) = "Class III = 25"
                            scritta(1) = "Class II  = 70"
                            scritta(2) = "Class IV  = 35"
                            scritta(3) = "Class I   = 50"
                            scritta(4) = "Class V   = 45"
                            scritta(5) = ""
                            ' Positions come from calc_posx and calc_posy. esercizio02 and
                            ' esercizio03 pass 480 instead of 450 as the first argument to
                            ' calc_posy.
                            Dim pxl20_1 = calc_posx(50, 300, 3, 2)
                            Dim pyl20_1 = calc_posy(450, 28, 3, 2)
                            Dim c_l20_1(0) As Font
                            ' The font size is 14 multiplied by rsh. Courier New is monospaced, so
                            ' the names padded with spaces in scritta line up their '=' signs.
                            c_l20_1(0) = New Font("courier new", 14 * rsh, FontStyle.Bold)
                            Dim l20_1(0) As Integer
                            l20_1(0) = 1 ' numeri
                            Dim l_l20_1(0) As Integer
                            l_l20_1(0) = 0
                            Dim co_l20_1(0) As Color
                            co_l20_1(0) = Color.Black
                            Dim cof_l20_1(0) As Color
                            cof_l20_1(0) = Color.Transparent
                            p_l1_11(dati, altgraf, scritta, pxl20_1, pyl20_1, c_l20_1, l20_1, l_l20_1, co_l20_1, cof_l20_1)
                            ' att_niente is called at the end of this setup and again for every
                            ' later sub-step of step 1.
                            att_niente()
                        End If
                    Case Is > 1
                        att_niente()
                End Select
            ' Step 2 sets up the first column (class I). It is the only step that passes True as
            ' the eighth argument to att_graf_ok; steps 3 to 6 pass False.
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim tempo As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If tempo = "inizio" Then
                            Dim a As Object = "Rappresenta sul grafico il primo dato. Per sapere qual è il primo dato devi guardare i simboli dei colori associati alle varie classi. Al verde della prima colonna corrisponde la classe I e quindi devi cercare il dato relativo a questa classe (per alzare le colonnine leggi le spiegazioni a fianco)."
                            ' b takes spieg_graf_ok here, while step 1 passes an empty string and
                            ' steps 3 to 6 pass True.
                            Dim b As Object = spieg_graf_ok
                            p_cons3(a, b, 2)
                            Dim altgraf As Object = 75
                            Dim alt_bar As Object = 5
                            Dim pos_bar_x As Object = 50
                            Dim lar_bar As Object = 400
                            Dim lun_b As Object = 14
                            Dim dist_b As Object = 5
                            Dim al_b As Object = 20
                            Dim lar_b As Object = 1
                            Dim vai As Object = 50 / alt_bar
                            att_graf_ok(pos_bar_x, lar_bar, lar_b, dist_b, lun_b, vai, al_b, True, altgraf)
                        End If
                    Case Is > 1
                        ' Later sub-steps pass nine zeros to att_graf_ok instead of the column
                        ' values.
                        att_graf_ok(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
            ' Steps 3 to 6 share one block, and [Variant] picks both the column and its value.
            Case 3, 4, 5, 6
                Select Case sotto_es
                    Case 1
                        Dim tempo As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If tempo = "inizio" Then
                            Dim a As Object = "Now represent all the other data in the same way. You must proceed in order, adjusting all the columns from left to right and pressing 'Enter' after each column."
                            ' Step 3 shows the full instruction and steps 4 to 6 show the short
                            ' one. The outer case already limits [Variant] to 3 to 6 here.
                            Select Case [Variant]
                                Case 3
                                    a = "Now represent all the other data in the same way. You must proceed in order, adjusting all the columns from left to right and pressing 'Enter' after each column."
                                Case Is > 3
                                    a = "Now represent the next data item."
                            End Select
                            Dim b As Object = True
                            p_cons2(a, b)
                            '*****************************************
                            Dim alt_bar As Object = 5
                            Dim altgraf As Object = 75
                            Dim pos_bar_x As Object = 50
                            Dim lar_bar As Object = 400
                            Dim lun_b As Object = 14
                            Dim dist_b As Object = 5
                            Dim al_b As Object = 20
                            ' Column index is [Variant] - 1: step 3 gives column 2 and step 6
                            ' gives column 5, following column 1 from step 2.
                            Dim lar_b As Object = [Variant] - 1
                            ' Choose is 1-based, so [Variant] - 2 sends step 3 to the first
                            ' option. Step 3 gives 70 / 5 = 14 (class II), step 4 gives 25 / 5 = 5
                            ' (class III), step 5 gives 35 / 5 = 7 (class IV) and step 6 gives 45
                            ' / 5 = 9 (class V).
                            Dim vai As Object = Choose([Variant] - 2, 70 / alt_bar, 25 / alt_bar, 35 / alt_bar, 45 / alt_bar)
                            att_graf_ok(pos_bar_x, lar_bar, lar_b, dist_b, lun_b, vai, al_b, False, altgraf)

                        End If
                    Case Is > 1
                        att_graf_ok(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' Same step structure as esercizio01, for a foreign-language survey. In column order the
    ''' values are German 60, English 80, Spanish 20, French 35 and Russian 10, with alt_bar 5. The
    ''' chart is wider here: lungraf is 440 and a_lu is 16.
    ''' </summary>
    Private Sub esercizio02()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim tempo As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If tempo = "inizio" Then
                            '*********** preparazione tasto istruzioni **********
                            Dim a As Object = "The principal carried out a survey to find out which foreign language the students in his school would like to learn. The data are those you can see written below the chart. To represent the data with the chart, press 'Enter' and follow the instructions that will appear."
                            Dim b As Object = ""
                            p_cons8(a, 110, 12, 10, 0, True, b, 3)

                            '********preparazione del grafico *********
                            Dim c7ok As Object = Color.LawnGreen
                            Dim c8ok As Object = Color.Magenta
                            Dim c9ok As Object = Color.Cyan
                            Dim c5ok As Object = Color.Yellow
                            Dim c3ok As Object = Color.Red
                            Dim altgraf As Object = 75
                            Dim lung_c12 As Object = 40
                            Dim val_ingr12() As Double = {0.5, 0.5, 0.5, 0.5, 0.5}
                            Dim albgraf As Object = 50
                            Dim lungraf As Object = 440
                            Dim a_lu As Object = 16
                            Dim a_al As Object = 20
                            Dim a_po As Object = 0
                            Dim larg_c As Object = 5
                            Dim dist_c As Object = 10
                            Dim colo13(4) As Object
                            colo13(0) = c7ok
                            colo13(1) = c8ok
                            colo13(2) = c9ok
                            colo13(3) = c5ok
                            colo13(4) = c3ok
                            Dim nota13(4) As String
                            nota13(0) = "German"
                            nota13(1) = "English"
                            nota13(2) = "Spanish"
                            nota13(3) = "French"
                            nota13(4) = "Russian"
                            ' a_sc is 10 here, against 12 in esercizio01.
                            Dim a_sc As Object = 10
                            p_graf2(altgraf, val_ingr12, lung_c12, albgraf, lungraf, colo13, nota13, a_lu, a_al, a_po, a_sc, dist_c, larg_c)
                            '*****************************************
                            Dim dati(0) As Integer
                            dati(0) = 25
                            altgraf = New Integer() {250}
                            Dim scritta(5) As String
                            scritta(0) = "English   = 80"
                            scritta(1) = "Spanish   = 20"
                            scritta(2) = "German    = 60"
                            scritta(3) = "French    = 35"
                            scritta(4) = "Russian   = 10"
                            scritta(5) = ""
                            Dim pxl20_1 = calc_posx(50, 300, 3, 2)
                            Dim pyl20_1 = calc_posy(480, 28, 3, 2)
                            Dim c_l20_1(0) As Font
                            c_l20_1(0) = New Font("courier new", 14 * rsh, FontStyle.Bold)
                            Dim l20_1(0) As Integer
                            l20_1(0) = 1 ' numeri
                            Dim l_l20_1(0) As Integer
                            l_l20_1(0) = 0
                            Dim co_l20_1(0) As Color
                            co_l20_1(0) = Color.Black
                            Dim cof_l20_1(0) As Color
                            cof_l20_1(0) = Color.Transparent
                            p_l1_11(dati, altgraf, scritta, pxl20_1, pyl20_1, c_l20_1, l20_1, l_l20_1, co_l20_1, cof_l20_1)
                            att_niente()
                        End If
                    Case Is > 1
                        att_niente()
                End Select
            ' The first column is German, so vai below is 60 / 5 = 12.
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim tempo As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If tempo = "inizio" Then
                            Dim a As Object = "Represent the first data item on the chart. To know which is the first data item, you must look at the color symbols associated with the various foreign languages. The green of the first column corresponds to German, so you must look for the data related to this language (to raise the bars, read the explanations beside the chart)."
                            Dim b As Object = spieg_graf_ok
                            p_cons3(a, b, 2)
                            Dim altgraf As Object = 75
                            Dim alt_bar As Object = 5
                            Dim pos_bar_x As Object = 50
                            ' lar_bar 440 and lun_b 16 repeat lungraf and a_lu from step 1 of this
                            ' exercise.
                            Dim lar_bar As Object = 440
                            Dim lun_b As Object = 16
                            Dim dist_b As Object = 5
                            Dim al_b As Object = 20
                            Dim lar_b As Object = 1
                            Dim vai As Object = 60 / alt_bar
                            att_graf_ok(pos_bar_x, lar_bar, lar_b, dist_b, lun_b, vai, al_b, True, altgraf)
                        End If
                    Case Is > 1
                        att_graf_ok(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
            Case 3, 4, 5, 6
                Select Case sotto_es
                    Case 1
                        Dim tempo As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If tempo = "inizio" Then
                            Dim a As Object = "Now represent all the other data in the same way. You must proceed in order, adjusting all the columns from left to right and pressing 'Enter' after each column."
                            Select Case [Variant]
                                Case 3
                                    a = "Now represent all the other data in the same way. You must proceed in order, adjusting all the columns from left to right and pressing 'Enter' after each column."
                                Case Is > 3
                                    a = "Now represent the next data item."
                            End Select
                            Dim b As Object = True
                            p_cons2(a, b)
                            '*****************************************
                            Dim alt_bar As Object = 5
                            Dim altgraf As Object = 75
                            Dim pos_bar_x As Object = 50
                            Dim lar_bar As Object = 440
                            Dim lun_b As Object = 16
                            Dim dist_b As Object = 5
                            Dim al_b As Object = 20
                            Dim lar_b As Object = [Variant] - 1
                            ' Step 3 gives 80 / 5 = 16 (English), step 4 gives 20 / 5 = 4
                            ' (Spanish), step 5 gives 35 / 5 = 7 (French) and step 6 gives 10 / 5
                            ' = 2 (Russian).
                            Dim vai As Object = Choose([Variant] - 2, 80 / alt_bar, 20 / alt_bar, 35 / alt_bar, 10 / alt_bar)
                            att_graf_ok(pos_bar_x, lar_bar, lar_b, dist_b, lun_b, vai, al_b, False, altgraf)
                        End If
                    Case Is > 1
                        att_graf_ok(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Same step structure again, for a favourite-subject survey with small counts: Mathematics 5,
    ''' Italian 4, History 6, Geography 5 and Science 4. alt_bar is 1, so each vai equals the raw
    ''' count. The chart also uses a_lu 6, a_al 50 and larg_c 1 instead of the values in the other
    ''' two exercises.
    ''' </summary>
    Private Sub esercizio03()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        Dim tempo As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If tempo = "inizio" Then
                            '*********** preparazione tasto istruzioni **********
                            Dim a As Object = "The teacher asked her students which school subject was their favorite. The collected data are those you can see written below the chart. To represent the data with the chart, press 'Enter' and follow the instructions that will appear on this panel."
                            Dim b As Object = ""
                            p_cons8(a, 110, 12, 10, 0, True, b, 3)

                            '********preparazione del grafico *********
                            Dim c7ok As Object = Color.LawnGreen
                            Dim c8ok As Object = Color.Magenta
                            Dim c9ok As Object = Color.Cyan
                            Dim c5ok As Object = Color.Yellow
                            Dim c3ok As Object = Color.Red
                            Dim altgraf As Object = 75
                            Dim lung_c12 As Object = 40
                            Dim val_ingr12() As Double = {0.5, 0.5, 0.5, 0.5, 0.5}
                            Dim albgraf As Object = 50
                            Dim lungraf As Object = 440
                            ' a_lu 6 and a_al 50 reappear as lun_b and al_b in steps 2 to 6.
                            Dim a_lu As Object = 6
                            Dim a_al As Object = 50
                            Dim a_po As Object = 0
                            Dim larg_c As Object = 1
                            Dim dist_c As Object = 10
                            Dim colo13(4) As Object
                            colo13(0) = c7ok
                            colo13(1) = c8ok
                            colo13(2) = c9ok
                            colo13(3) = c5ok
                            colo13(4) = c3ok
                            Dim nota13(4) As String
                            nota13(0) = "Mathematics"
                            nota13(1) = "Italian"
                            nota13(2) = "History"
                            nota13(3) = "Geography"
                            nota13(4) = "Science"
                            Dim a_sc As Object = 10
                            p_graf2(altgraf, val_ingr12, lung_c12, albgraf, lungraf, colo13, nota13, a_lu, a_al, a_po, a_sc, dist_c, larg_c)
                            '*****************************************
                            Dim dati(0) As Integer
                            dati(0) = 25
                            altgraf = New Integer() {250}
                            Dim scritta(5) As String
                            ' These lines are not padded to a common width, so their '=' signs do
                            ' not line up the way the padded lists in the other exercises do.
                            scritta(0) = "Italian = 4"
                            scritta(1) = "History = 6"
                            scritta(2) = "Mathematics = 5"
                            scritta(3) = "Science = 4"
                            scritta(4) = "Geography = 5"
                            scritta(5) = ""
                            Dim pxl20_1 = calc_posx(50, 300, 3, 2)
                            Dim pyl20_1 = calc_posy(480, 28, 3, 2)
                            Dim c_l20_1(0) As Font
                            c_l20_1(0) = New Font("courier new", 14 * rsh, FontStyle.Bold)
                            Dim l20_1(0) As Integer
                            l20_1(0) = 1 ' numeri
                            Dim l_l20_1(0) As Integer
                            l_l20_1(0) = 0
                            Dim co_l20_1(0) As Color
                            co_l20_1(0) = Color.Black
                            Dim cof_l20_1(0) As Color
                            cof_l20_1(0) = Color.Transparent
                            p_l1_11(dati, altgraf, scritta, pxl20_1, pyl20_1, c_l20_1, l20_1, l_l20_1, co_l20_1, cof_l20_1)
                            att_niente()
                        End If
                    Case Is > 1
                        att_niente()
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        Dim tempo As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If tempo = "inizio" Then
                            Dim a As Object = "Represent the first data item on the chart. To know which is the first data item, you must look at the color symbols associated with the various subjects. The green of the first column corresponds to Mathematics, so you must look for the data related to this subject (to raise the bars, read the explanations beside the chart)."
                            Dim b As Object = spieg_graf_ok
                            p_cons3(a, b, 2)
                            Dim altgraf As Object = 75
                            Dim alt_bar As Object = 1
                            Dim pos_bar_x As Object = 50
                            Dim lar_bar As Object = 440
                            Dim lun_b As Object = 6
                            Dim dist_b As Object = 5
                            Dim al_b As Object = 50
                            Dim lar_b As Object = 1
                            ' With alt_bar = 1, vai is 5, Mathematics' count unchanged.
                            Dim vai As Object = 5 / alt_bar
                            att_graf_ok(pos_bar_x, lar_bar, lar_b, dist_b, lun_b, vai, al_b, True, altgraf)
                        End If
                    Case Is > 1
                        att_graf_ok(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
            Case 3, 4, 5, 6
                Select Case sotto_es
                    Case 1
                        Dim tempo As Object = memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing)
                        If tempo = "inizio" Then
                            Dim a As Object = "Now represent all the other data in the same way. You must proceed in order, adjusting all the columns from left to right and pressing 'Enter' after each column."
                            Select Case [Variant]
                                Case 3
                                    a = "Now represent all the other data in the same way. You must proceed in order, adjusting all the columns from left to right and pressing 'Enter' after each column."
                                Case Is > 3
                                    a = "Now represent the next data item."
                            End Select
                            Dim b As Object = True
                            p_cons2(a, b)
                            '*****************************************
                            Dim alt_bar As Object = 1
                            Dim altgraf As Object = 75
                            Dim pos_bar_x As Object = 50
                            Dim lar_bar As Object = 440
                            Dim lun_b As Object = 6
                            Dim dist_b As Object = 5
                            Dim al_b As Object = 50
                            Dim lar_b As Object = [Variant] - 1
                            ' Step 3 gives 4 (Italian), step 4 gives 6 (History), step 5 gives 5
                            ' (Geography) and step 6 gives 4 (Science), each divided by alt_bar =
                            ' 1.
                            Dim vai As Object = Choose([Variant] - 2, 4 / alt_bar, 6 / alt_bar, 5 / alt_bar, 4 / alt_bar)
                            att_graf_ok(pos_bar_x, lar_bar, lar_b, dist_b, lun_b, vai, al_b, False, altgraf)
                        End If
                    Case Is > 1
                        att_graf_ok(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' ritorno dispatches here when esercx = 4. prep_int gives exercise 4 an eserc entry of 0 and
    ''' keeps ult_eserc at 3.
    ''' </summary>
    Private Sub esercizio04()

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
    ''' <summary>
    ''' This is the last dispatch target of ritorno (esercx = 12). Like esercizio04 to esercizio11,
    ''' it has no body.
    ''' </summary>
    Private Sub esercizio12()

    End Sub
End Module
