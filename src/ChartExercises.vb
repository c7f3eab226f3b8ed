''' <summary>
''' Runs a set of bar-chart exercises. ritorno reads the shared index esercx and calls one
''' esercizioNN routine, which then branches on the shared [Variant] and sotto_es values. Exercises
''' 1 to 3 pass a filled chart to p_graf, show yellow question cards and register the expected
''' answers. Exercises 4 to 8 pass a chart whose bars all start at 0.5, list the data below it, and
''' in later variants hand att_graf_ok a target height for one column at a time. Setup runs only
''' when sotto_es is 1 and memorizza returns "inizio"; prep_int seeds eserc, esercx and the counters
''' first.
''' </summary>
Module ChartExercises

    ''' <summary>
    ''' Handles only Variant 1, which matches eserc(1) = 1 in prep_int. The bar values, the card
    ''' prompts and the expected answers are all separate literals, so changing a value in VALORI
    ''' means re-checking the answers further down.
    ''' </summary>
    Private Sub esercizio01()
        If [Variant] = 1 Then
            ' Only sub-step 1 builds anything. Any sotto_es above 1 just forwards all-zero
            ' arguments to att_scrivi_tab_mezzo_t_6. A zero or negative sotto_es matches neither
            ' case, so the routine does nothing.
            Select Case sotto_es
                Case 1
                    ' Only the twelfth argument of memorizza is supplied. The whole setup below
                    ' depends on the result being exactly the string "inizio"; any other result
                    ' skips it.
                    Dim str1 As Object = memorizza(, , , , , , , , , , , True)

                    If str1 = "inizio" Then
                        Dim testo As Object
                        testo = "This chart (histogram) shows how many members there are in the families of Luca, Matteo, Giulia, etc. Look at it carefully and answer the questions on the yellow cards. Press 'Enter' after each answer."
                        ' The explanation from spieg_scrivi_tab_t_3 is passed as p_cons8's seventh
                        ' argument. The later exercises pass an empty string there and use 10 and
                        ' 0 instead of 12 and 9 in the fourth and fifth slots.
                        Dim strsuptab As Object = spieg_scrivi_tab_t_3
                        Call p_cons8(testo, 100, 12, 12, 9, True, strsuptab, 3)
                        ' colbar, VALORI and DIDASCALIE are parallel: element i of each belongs to
                        ' bar i. All three must keep the same length, five here.
                        Dim colbar As Object = New Object() {Color.LawnGreen, Color.Magenta, Color.Cyan, Color.Yellow, Color.Red}
                        Dim PosX As Object = 90
                        Dim PosY As Object = 50
                        Dim VALORI As Object = New Integer() {3, 4, 6, 3, 5}
                        Dim POSXFR As Object = 50
                        Dim POSYFR As Object = 400
                        Dim NUMCOL As Object = 6
                        Dim SPAZIO As Object = 40
                        Dim ROT As Object = 0
                        ' The last p_graf argument is 1 wherever the bar values are plain counts.
                        ' Exercise 3 passes its divisor 500 in this slot, exercise 5 passes 500,
                        ' exercise 7 passes 10 and exercise 8 passes 5, matching how their target
                        ' values are scaled.
                        Dim POS As Object = 1
                        Dim limfr As Object = 12
                        Dim COLORE As Object = colbar
                        Dim DIDASCALIE As Object = New String() {"Luca", "Matteo", "Giulia", "Marco", "Sara"}
                        Dim ALTEF As Object = 12
                        ' The order is chart first, then question cards, then answers. PosX,
                        ' POSXFR and POSYFR are reused after this call with new values.
                        Call p_graf(PosX, VALORI, PosY, POSXFR, POSYFR, COLORE, DIDASCALIE, NUMCOL, SPAZIO, ROT, ALTEF, limfr, POS)


                        ' PosX changes from a plain number to a one-element array, which the
                        ' Object declaration allows. The card routine takes its positions in array
                        ' form.
                        PosX = New Integer() {550}
                        ' POSXFR and POSYFR come from calc_posx and calc_posy with a 4 and a 1,
                        ' the same in every card call in this module, where four prompts are
                        ' shown.
                        POSXFR = calc_posx(2, 68, 4, 1)
                        POSYFR = calc_posy(450, 35, 4, 1)

                        Dim COLOREE As Object = New Color() {Color.Yellow}
                        ' There are four prompts. The answer for prompt k sits at index k of the
                        ' DIDASCALIEE array that replaces this one below.
                        Dim DIDASCALIEE As Object = New String() {"The largest family is that of ...",
                                                                  "The smallest families are those of Luca and ...",
                                                                  "How many members are in Giulia’s family?   ..",
                                                                  "How many members are in Sara’s family?     .."}
                        Call p_t_7_bis(New Integer() {30}, PosX, POSXFR, POSYFR, DIDASCALIEE, New Integer() {12}, COLOREE)


                        ' The answers follow from VALORI {3,4,6,3,5}. The largest value, 6, is bar
                        ' 3, giving "Giulia". The smallest, 3, is shared by bars 1 and 4; the
                        ' prompt already names the first, so the answer is bar 4's caption. "6"
                        ' and "5" are the values of bars 3 and 5.
                        DIDASCALIEE = New String() {"Giulia", "Marco", "6", "5"}
                        ' PREPOS, POSTOS and the index array {1,2,3,4} each have four entries, one
                        ' per answer. Adding a card means extending all of them together.
                        Dim PREPOS As Object = New String() {".", ".", "", ""}
                        Dim POSTOS As Object = New Integer() {2, 2, 2, 2}
                        ' The array {1,2,3,4} pairs answer k with card k. tt is a module-level
                        ' value passed through unchanged. The last argument is True here and
                        ' absent in the all-zero call below.
                        Call att_scrivi_tab_mezzo_t_6(DIDASCALIEE, New Integer() {1, 2, 3, 4}, tt, PREPOS, POSTOS, True)

                    End If
                Case Is > 1
                    ' Later sub-steps pass six zeros rather than the arrays. This routine
                    ' therefore keeps no per-step state of its own.
                    Call att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Same three-step pattern as exercise 1, but with four bars. It uses different spacing values:
    ''' NUMCOL 12, SPAZIO 22 and limfr 10.
    ''' </summary>
    Private Sub esercizio02()
        If [Variant] = 1 Then
            Select Case sotto_es
                Case 1
                    Dim str1 As Object = memorizza(, , , , , , , , , , , True)

                    If str1 = "inizio" Then
                        Dim testo As Object
                        testo = "In Antonio’s class, the pupils carried out a survey about the professions of their mothers and represented the results with this chart (histogram). Look at it carefully and answer the questions on the yellow cards. Press 'Enter' after each answer."
                        Dim strsuptab As Object = spieg_scrivi_tab_t_3
                        Call p_cons8(testo, 100, 12, 12, 9, True, strsuptab, 3)
                        Dim colbar As Object = New Object() {Color.LawnGreen, Color.Magenta, Color.Cyan, Color.Yellow}
                        Dim PosX As Object = 120
                        Dim PosY As Object = 50
                        ' The answers below are derived from these counts. The maximum, 12, is bar
                        ' 1 and the minimum, 2, is bar 3.
                        Dim VALORI As Object = New Integer() {12, 3, 2, 7}
                        Dim POSXFR As Object = 50
                        Dim POSYFR As Object = 400
                        Dim NUMCOL As Object = 12
                        Dim SPAZIO As Object = 22
                        Dim ROT As Object = 0
                        Dim POS As Object = 1
                        Dim limfr As Object = 10
                        Dim COLORE As Object = colbar
                        Dim DIDASCALIE As Object = New String() {"housewife", "employee", "professional", "factory worker"}
                        Dim ALTEF As Object = 10
                        ' POS is 1 because the values are raw counts, so the answers "12" and "3"
                        ' read directly off bars 1 and 2.
                        Call p_graf(PosX, VALORI, PosY, POSXFR, POSYFR, COLORE, DIDASCALIE, NUMCOL, SPAZIO, ROT, ALTEF, limfr, POS)


                        PosX = New Integer() {550}
                        POSXFR = calc_posx(2, 68, 4, 1)
                        POSYFR = calc_posy(450, 35, 4, 1)

                        Dim COLOREE As Object = New Color() {Color.Yellow}
                        Dim DIDASCALIEE As Object = New String() {"The most common profession is ...",
                                                                  "The least common job among the mothers is ...",
                                                                  "How many mothers are housewives?    ..",
                                                                  "How many mothers are employees?     .."}
                        Call p_t_7_bis(New Integer() {30}, PosX, POSXFR, POSYFR, DIDASCALIEE, New Integer() {12}, COLOREE)


                        ' The answers are the caption of the largest bar (12), the caption of the
                        ' smallest bar (2), and the values of bars 1 and 2.
                        DIDASCALIEE = New String() {"housewife", "professional", "12", "3"}
                        Dim PREPOS As Object = New String() {".", ".", "", ""}
                        Dim POSTOS As Object = New Integer() {2, 2, 2, 2}
                        Call att_scrivi_tab_mezzo_t_6(DIDASCALIEE, New Integer() {1, 2, 3, 4}, tt, PREPOS, POSTOS, True)

                    End If
                Case Is > 1
                    Call att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Follows exercise 1's pattern, but the bar values are real heights scaled down by mt, and the
    ''' chart sits higher, with POSYFR at 350 instead of 400.
    ''' </summary>
    Private Sub esercizio03()
        If [Variant] = 1 Then
            Select Case sotto_es
                Case 1
                    Dim str1 As Object = memorizza(, , , , , , , , , , , True)

                    If str1 = "inizio" Then
                        Dim testo As Object
                        testo = "This histogram shows the height of some mountains in Italy. Look at it carefully and complete the sentences on the yellow cards. Press 'Enter' after each answer."
                        Dim strsuptab As Object = spieg_scrivi_tab_t_3
                        Call p_cons8(testo, 100, 12, 12, 9, True, strsuptab, 3)
                        Dim colbar As Object = New Object() {Color.LawnGreen, Color.Magenta, Color.Cyan, Color.Yellow}
                        ' mt is the divisor applied to every height. It is also passed as the last
                        ' argument of p_graf.
                        Dim mt As Object = 500
                        Dim PosX As Object = 120
                        Dim PosY As Object = 50
                        ' These are Doubles, unlike the integer arrays in exercises 1 and 2. For
                        ' example, 4810 / 500 = 9.62 and 2795 / 500 = 5.59, so bar 1 is the
                        ' highest and bar 4 the lowest.
                        Dim VALORI As Object = {4810 / mt, 3899 / mt, 3269 / mt, 2795 / mt}
                        Dim POSXFR As Object = 50
                        Dim POSYFR As Object = 350
                        Dim NUMCOL As Object = 10
                        Dim SPAZIO As Object = 22
                        Dim ROT As Object = 0
                        Dim limfr As Object = 10
                        Dim COLORE As Object = colbar
                        Dim DIDASCALIE As Object = New String() {"M. Bianco", "Ortles", "Etna", "Maiella"}
                        Dim ALTEF As Object = 10
                        ' mt fills the slot where the other calls pass POS; no POS variable is
                        ' declared in this exercise.
                        Call p_graf(PosX, VALORI, PosY, POSXFR, POSYFR, COLORE, DIDASCALIE, NUMCOL, SPAZIO, ROT, ALTEF, limfr, mt)


                        PosX = New Integer() {550}
                        POSXFR = calc_posx(2, 68, 4, 1)
                        POSYFR = calc_posy(450, 35, 4, 1)

                        Dim COLOREE As Object = New Color() {Color.Yellow}
                        Dim DIDASCALIEE As Object = New String() {"The highest mountain is M. ...",
                                                                  "The lowest mountain is ...",
                                                                  "The height of Mont Blanc is .. meters. (4810 – 3899 – 3269)",
                                                                  "The height of Etna is .. meters. (4810 – 3899 – 3269)"}
                        Call p_t_7_bis(New Integer() {30}, PosX, POSXFR, POSYFR, DIDASCALIEE, New Integer() {12}, COLOREE)


                        ' The first answer is only the part after "M.", because the prompt already
                        ' contains "M. ...". Answers 3 and 4 are the unscaled heights, not the
                        ' values shown on the bars.
                        DIDASCALIEE = New String() {"Bianco", "Maiella", "4810", "3269"}
                        ' Entries 3 and 4 repeat exactly the text that follows ".." in prompts 3
                        ' and 4. If those prompts are edited, these strings have to change with
                        ' them.
                        Dim PREPOS As Object = New String() {".", ".", " meters. (4810 – 3899 – 3269)", " meters. (4810 – 3899 – 3269)"}
                        Dim POSTOS As Object = New Integer() {2, 2, 2, 2}
                        Call att_scrivi_tab_mezzo_t_6(DIDASCALIEE, New Integer() {1, 2, 3, 4}, tt, PREPOS, POSTOS, True)


                    End If
                Case Is > 1
                    Call att_scrivi_tab_mezzo_t_6(0, 0, 0, 0, 0, 0)
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Has three phases. Variant 1 shows the chart and the data list. Variant 2 sets the first
    ''' column. Variants 3 to 7 set columns 2 to 6 in order. This matches eserc(4) = 7 in prep_int.
    ''' </summary>
    Private Sub esercizio04()
        If [Variant] = 1 Then
            Select Case sotto_es
                Case 1
                    Dim str1 As Object = memorizza(, , , , , , , , , , , True)
                    If str1 = "inizio" Then
                        Dim testo As Object
                        Dim spazio As Object
                        testo = "This chart shows the number of family members for several children. The data are written below the chart. To represent the data with the graph, press 'Enter' and follow the instructions that will appear."

                        spazio = ""
                        ' The empty spazio fills the seventh slot of p_cons8, where exercises 1 to
                        ' 3 pass a spieg_scrivi_tab_t_3 text.
                        Call p_cons8(testo, 100, 12, 10, 0, True, spazio, 3)

                        ' Six colours for six bars. Cyan appears at both position 3 and position
                        ' 6.
                        Dim colbar As Object = New Object() {Color.LawnGreen,
                                                             Color.Magenta,
                                                             Color.Cyan,
                                                             Color.Yellow,
                                                             Color.Red,
                                                             Color.Cyan}

                        Dim posX As Object = 80
                        Dim posY As Object = 50
                        ' Every bar starts at the same 0.5 rather than at the data. The real
                        ' values only appear later, as the altef targets of Variants 2 to 7.
                        Dim valori As Object = New Double() {0.5, 0.5, 0.5, 0.5, 0.5, 0.5}
                        Dim posxfr As Object = 50
                        Dim posyfr As Object = 400
                        Dim numcol As Object = 6
                        ' The name spazio2 is used because spazio already holds the empty string
                        ' for p_cons8. This 40 has to match spfr2 in the later variants.
                        Dim spazio2 As Object = 40
                        Dim rot As Object = 0
                        Dim pos As Object = 1
                        Dim colore As Object = colbar
                        Dim didasc As Object = New String() {"Luca", "Matteo", "Giulia", "Marco", "Sara", "Paolo"}
                        Dim altef As Object = 12
                        Dim limfr As Object = 12
                        ' The layout numbers here are repeated as literals in every later variant:
                        ' posX becomes posye, posY becomes posy, posyfr becomes detfr, numcol
                        ' becomes rx and spazio2 becomes spfr2. Changing one here means changing
                        ' its copies below.
                        Call p_graf(posX, valori, posY, posxfr, posyfr, colore, didasc, numcol, spazio2, rot, altef, limfr, pos)

                        ' p_l1_11 takes one-element arrays. posX is reused for it, so its earlier
                        ' chart value of 80 is no longer in this variable.
                        Dim posye As Object = New Integer() {25}
                        posX = New Integer() {150}
                        ' These listed numbers must agree with the targets below: 3 for Variant 2,
                        ' then 4, 6, 3, 5, 4 for Variants 3 to 7.
                        Dim testoel As Object = New String() {"Luca    = 3",
                                                      "Matteo  = 4",
                                                      "Giulia  = 6",
                                                      "Marco   = 3",
                                                      "Sara    = 5",
                                                      "Paolo   = 4"}
                        ' In every p_l1_11 setup in this module, the third and fourth arguments
                        ' multiply to the length of testoel. Here that is 3 × 2 = 6 entries;
                        ' exercises 7 and 8 use 2 × 2 = 4.
                        Dim posxel As Object = calc_posx(100, 300, 3, 2)
                        Dim posyel As Object = calc_posy(450, 28, 3, 2)
                        ' The 14-point size is multiplied by the module-level rsh. One font is
                        ' shared by all entries.
                        Dim fontel As Object = New Font() {New Font("courier new", 14 * rsh, FontStyle.Bold)}
                        Dim stilel As Object = New Integer() {1}
                        ' New Integer(0) {} is a one-element array holding 0, not an empty array.
                        Dim dimel As Object = New Integer(0) {}
                        Dim colorel As Object = New Color() {Color.Black}
                        Dim fondel As Object = New Color() {Color.Transparent}

                        Call p_l1_11(posye, posX, testoel, posxel, posyel, fontel, stilel, dimel, colorel, fondel)
                        ' att_niente is called right after the setup. Later sub-steps of this
                        ' variant call only att_niente.
                        att_niente()

                    End If

                Case Is > 1
                    att_niente()

            End Select
        ElseIf [Variant] = 2 Then
            Select Case sotto_es
                Case 1

                    Dim str1 As Object = memorizza(, , , , , , , , , , , True)
                    If str1 = "inizio" Then
                        ' Variant 2 uses p_cons3 with the spieg_graf_ok text instead of p_cons8,
                        ' and states the first target, 3, in the prompt.
                        Call p_cons3("Represent the first data point on the chart — the one referring to Luca — by raising the green bar until it reaches 3, which is the number of members in his family, and then press 'Enter' (to raise the bars, read the instructions beside the chart).",
                                     spieg_graf_ok, 2)
                        ' The control index is Variant plus a fixed offset. Here that is l1_t(14);
                        ' Variants 3 to 7 recolour l1_t(15) to l1_t(19). The offset differs per
                        ' exercise: 12 here, 15 in exercise 5, 13 in exercises 6 and 7, and 16 in
                        ' exercise 8.
                        l1_t([Variant] + 12).ForeColor = Color.Cyan
                        ' posye 80, posy 50 and detfr 400 copy posX, posY and posyfr from the
                        ' Variant 1 p_graf call.
                        Dim posye As Object = 80
                        Dim posy As Object = 50
                        Dim detfr As Object = 400
                        Dim rx As Object = 6
                        ' numcol is the number of bars (6), while rx copies the numcol of 6 that
                        ' Variant 1 passed to p_graf; the two happen to be equal only in this
                        ' exercise.
                        Dim numcol As Object = 6
                        Dim spfr2 As Object = 40
                        Dim pos As Object = 1
                        ' Here altef is the target height of column 1. It has nothing to do with
                        ' the altef of 12 passed to p_graf in Variant 1.
                        Dim altef As Object = 3
                        ' The eighth argument is True only for the first column. The calls for the
                        ' later columns pass False.
                        att_graf_ok(posy, detfr, pos, numcol, rx, altef, spfr2, True, posye)
                    End If
                Case Is > 1
                    ' Later sub-steps send nine zeros to att_graf_ok.
                    att_graf_ok(0, 0, 0, 0, 0, 0, 0, 0, 0)
            End Select
        ElseIf [Variant] = 3 _
       Or [Variant] = 4 _
       Or [Variant] = 5 _
       Or [Variant] = 6 _
       Or [Variant] = 7 Then
            Select Case sotto_es
                Case 1

                    Dim str1 As Object = memorizza(, , , , , , , , , , , True)

                    If str1 = "inizio" Then
                        ' Variant 3 keeps the long instruction. Any Variant above 3 replaces it
                        ' with the short "next data" text.
                        Dim testo As Object = "Now represent all the other data in the same way. You must proceed in order, adjusting all the columns from left to right and pressing 'Enter' after each column."
                        If [Variant] = 3 Then
                            testo = "Now represent all the other data in the same way. You must proceed in order, adjusting all the columns from left to right and pressing 'Enter' after each column."
                        End If
                        If [Variant] > 3 Then

                            testo = "Now represent the next data."
                        End If
                        Call p_cons2(testo, True)

                        ' Highlights one control per step, from l1_t(15) for Variant 3 to l1_t(19)
                        ' for Variant 7.
                        l1_t([Variant] + 12).ForeColor = Color.Cyan
                        Dim posye As Object = 80
                        Dim posy As Object = 50
                        Dim detfr As Object = 400
                        Dim rx As Object = 6
                        ' The column index is Variant − 1, so Variant 3 targets column 2 and
                        ' Variant 7 targets column 6.
                        Dim pos As Object = [Variant] - 1
                        ' Choose is 1-based, so Variant − 2 turns Variant 3 into item 1, giving 4,
                        ' and Variant 7 into item 5, giving 4. The five items follow the data list
                        ' from its second entry.
                        Dim altef As Object = Choose([Variant] - 2, 4, 6, 3, 5, 4)
                        Dim spfr2 As Object = 40

                        ' The bar count is passed as the literal 6, not through a variable.
                        att_graf_ok(posy, detfr, pos, 6, rx, altef, spfr2, False, posye)


                    End If
                Case Is > 1
                    att_graf_ok(0, 0, 0, 0, 0, 0, 0, 0, 0)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Same phases as exercise 4, with five bars of mountain heights scaled by 500. Variants 3 to 6
    ''' set columns 2 to 5, matching eserc(5) = 6.
    ''' </summary>
    Private Sub esercizio05()
        If [Variant] = 1 Then
            Select Case sotto_es
                Case 1
                    Dim str1 As Object = memorizza(, , , , , , , , , , , True)
                    If str1 = "inizio" Then
                        Dim testo As Object
                        Dim spazio As Object
                        testo = "This chart is meant to show the altitude of some mountains in Italy. The data are written below the chart. To represent the data with the graph, press 'Enter' and follow the instructions that will appear."
                        spazio = ""
                        Call p_cons8(testo, 100, 12, 10, 0, True, spazio, 3)

                        Dim colbar As Object = New Object() {Color.LawnGreen,
                                                             Color.Magenta,
                                                             Color.Cyan,
                                                             Color.Yellow,
                                                             Color.Red}

                        Dim posX As Object = 90
                        Dim posY As Object = 50
                        ' Five starting values, one per colour and caption.
                        Dim valori As Object = New Double() {0.5, 0.5, 0.5, 0.5, 0.5}
                        Dim posxfr As Object = 50
                        Dim posyfr As Object = 400
                        Dim numcol As Object = 10
                        Dim spazio2 As Object = 28
                        Dim rot As Object = 0
                        ' The last p_graf argument, 500, is the divisor that the altef targets
                        ' below are based on.
                        Dim pos As Object = 500
                        Dim colore As Object = colbar
                        Dim didasc As Object = New String() {"Marmolada", "Ortles", "Etna", "Maiella", "M.Bianco"}
                        Dim altef As Object = 12
                        Dim limfr As Object = 12
                        Call p_graf(posX, valori, posY, posxfr, posyfr, colore, didasc, numcol, spazio2, rot, altef, limfr, pos)

                        Dim posye As Object = New Integer() {25}
                        posX = New Integer() {250}
                        ' The trailing empty string brings the list to six entries, which matches
                        ' the 3 × 2 passed to calc_posx and calc_posy.
                        Dim testoel As Object = New String() {"Marmolada = 3342",
                                                       "Ortles    = 3899",
                                                       "Etna      = 3269",
                                                       "Maiella   = 2795",
                                                       "M.Bianco  = 4810", ""}
                        Dim posxel As Object = calc_posx(50, 300, 3, 2)
                        Dim posyel As Object = calc_posy(450, 28, 3, 2)
                        Dim fontel As Object = New Font() {New Font("courier new", 14 * rsh, FontStyle.Bold)}
                        Dim stilel As Object = New Integer() {1}
                        Dim dimel As Object = New Integer(0) {}
                        Dim colorel As Object = New Color() {Color.Black}
                        Dim fondel As Object = New Color() {Color.Transparent}
                        Call p_l1_11(posye, posX, testoel, posxel, posyel, fontel, stilel, dimel, colorel, fondel)
                        att_niente()

                    End If
                Case Is > 1
                    att_niente()
            End Select
        ElseIf [Variant] = 2 Then
            Select Case sotto_es
                Case 1

                    Dim str1 As Object = memorizza(, , , , , , , , , , , True)
                    If str1 = "inizio" Then
                        Call p_cons3("Represent the first data point on the chart — the one referring to the Marmolada — by raising the green bar until it reaches 3342 (error = 200 m), and then press 'Enter' (to raise the bars, read the instructions beside the chart).",
                                     spieg_graf_ok, 2)
                        ' The offset 15 makes Variant 2 recolour l1_t(17) and Variants 3 to 6
                        ' recolour l1_t(18) to l1_t(21).
                        l1_t([Variant] + 15).ForeColor = Color.Cyan
                        ' posye 90, rx 10 and spfr2 28 copy posX, numcol and spazio2 from Variant
                        ' 1; detfr and posy copy posyfr and posY.
                        Dim posye As Object = 90
                        Dim posy As Object = 50
                        Dim detfr As Object = 400
                        Dim rx As Object = 10
                        Dim numcol As Object = 5
                        Dim spfr2 As Object = 28
                        Dim pos As Object = 1
                        ' The target is the height over 500: 3342 / 500 = 6.684. The 200 m margin
                        ' stated in the prompt corresponds to 0.4 on this scale.
                        Dim altef As Object = 3342 / 500
                        att_graf_ok(posy, detfr, pos, numcol, rx, altef, spfr2, True, posye)
                    End If
                Case Is > 1
                    att_graf_ok(0, 0, 0, 0, 0, 0, 0, 0, 0)
            End Select
        ElseIf [Variant] = 3 _
       Or [Variant] = 4 _
       Or [Variant] = 5 _
       Or [Variant] = 6 Then
            Select Case sotto_es
                Case 1

                    Dim str1 As Object = memorizza(, , , , , , , , , , , True)

                    If str1 = "inizio" Then
                        Dim testo As Object = "Now represent all the other data in the same way. You must proceed in order, adjusting all the columns from left to right and pressing 'Enter' after each column."
                        If [Variant] = 3 Then
                            testo = "Now represent all the other data in the same way. You must proceed in order, adjusting all the columns from left to right and pressing 'Enter' after each column."
                        End If
                        If [Variant] > 3 Then

                            testo = "Now represent the next data."
                        End If
                        Call p_cons2(testo, True)

                        l1_t([Variant] + 15).ForeColor = Color.Cyan
                        Dim posye As Object = 90
                        Dim posy As Object = 50
                        Dim detfr As Object = 400
                        Dim rx As Object = 10
                        Dim numcol As Object = 5
                        Dim spfr2 As Object = 28
                        ' Column index: Variant 3 gives column 2, and Variant 6 gives column 5.
                        Dim pos As Object = [Variant] - 1
                        ' Although written over 1000, each item equals a listed height over 500.
                        ' For example, 7798 / 1000 = 7.798 = 3899 / 500 for Variant 3, and 9620 /
                        ' 1000 = 9.62 = 4810 / 500 for Variant 6.
                        Dim altef As Object = Choose([Variant] - 2, 7798 / 1000, 6538 / 1000, 5590 / 1000, 9620 / 1000)

                        att_graf_ok(posy, detfr, pos, numcol, rx, altef, spfr2, False, posye)


                    End If
                Case Is > 1
                    att_graf_ok(0, 0, 0, 0, 0, 0, 0, 0, 0)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Same phases as exercise 4, with five bars holding unscaled counts. Variants 3 to 6 set
    ''' columns 2 to 5, matching eserc(6) = 6.
    ''' </summary>
    Private Sub esercizio06()
        If [Variant] = 1 Then
            Select Case sotto_es
                Case 1
                    Dim str1 As Object = memorizza(, , , , , , , , , , , True)
                    If str1 = "inizio" Then
                        Dim testo As Object
                        Dim spazio As Object
                        testo = "The pupils of class IV B carried out a survey on the brand of the car owned by their fathers. The data are written below the chart. To represent the data with the graph, press 'Enter' and follow the instructions that will appear."

                        spazio = ""
                        Call p_cons8(testo, 100, 12, 10, 0, True, spazio, 3)

                        Dim colbar As Object = New Object() {Color.LawnGreen,
                                                             Color.Magenta,
                                                             Color.Cyan,
                                                             Color.Yellow,
                                                             Color.Red}

                        Dim posX As Object = 95
                        Dim posY As Object = 50
                        ' All five bars start at 0.5. The counts 4, 8, 2, 3, 5 in the list below
                        ' are the targets.
                        Dim valori As Object = New Double() {0.5, 0.5, 0.5, 0.5, 0.5}
                        Dim posxfr As Object = 50
                        Dim posyfr As Object = 400
                        ' numcol 8 and spazio2 35 reappear as rx and spfr2 in Variants 2 to 6.
                        Dim numcol As Object = 8
                        Dim spazio2 As Object = 35
                        Dim rot As Object = 0
                        Dim pos As Object = 1
                        Dim colore As Object = colbar
                        Dim didasc As Object = New String() {"Peugeot", "Fiat", "Alfa Romeo", "Renault", "others"}
                        Dim altef As Object = 10
                        Dim limfr As Object = 10
                        Call p_graf(posX, valori, posY, posxfr, posyfr, colore, didasc, numcol, spazio2, rot, altef, limfr, pos)


                        Dim posye As Object = New Integer() {25}
                        posX = New Integer() {250}
                        ' As in exercise 5, an empty sixth entry makes the list length equal to 3
                        ' × 2.
                        Dim testoel As Object = New String() {"Peugeot     = 4",
                                                       "Fiat        = 8",
                                                       "Alfa Romeo  = 2",
                                                       "Renault     = 3",
                                                       "others      = 5", ""}
                        Dim posxel As Object = calc_posx(50, 300, 3, 2)
                        Dim posyel As Object = calc_posy(450, 28, 3, 2)
                        Dim fontel As Object = New Font() {New Font("courier new", 14 * rsh, FontStyle.Bold)}
                        Dim stilel As Object = New Integer() {1}
                        Dim dimel As Object = New Integer(0) {}
                        Dim colorel As Object = New Color() {Color.Black}
                        Dim fondel As Object = New Color() {Color.Transparent}

                        Call p_l1_11(posye, posX, testoel, posxel, posyel, fontel, stilel, dimel, colorel, fondel)
                        att_niente()

                    End If
                Case Is > 1
                    att_niente()
            End Select
        ElseIf [Variant] = 2 Then
            Select Case sotto_es
                Case 1

                    Dim str1 As Object = memorizza(, , , , , , , , , , , True)
                    If str1 = "inizio" Then
                        Call p_cons3("Represent the first data point on the chart — the one referring to Peugeot — by raising the green bar until it reaches 4, and then press 'Enter' (to raise the bars, read the instructions beside the chart).",
                                     spieg_graf_ok, 2)
                        ' Offset 13: Variant 2 recolours l1_t(15), and Variants 3 to 6 recolour
                        ' l1_t(16) to l1_t(19).
                        l1_t([Variant] + 13).ForeColor = Color.Cyan
                        ' posye 95 equals the posX passed to p_graf in Variant 1.
                        Dim posye As Object = 95
                        Dim posy As Object = 50
                        Dim detfr As Object = 400
                        Dim rx As Object = 8
                        Dim numcol As Object = 5
                        Dim spfr2 As Object = 35
                        Dim pos As Object = 1
                        ' pos was 1 in Variant 1, so the target is the raw count 4 with no
                        ' scaling.
                        Dim altef As Object = 4
                        att_graf_ok(posy, detfr, pos, numcol, rx, altef, spfr2, True, posye)
                    End If
                Case Is > 1
                    att_graf_ok(0, 0, 0, 0, 0, 0, 0, 0, 0)
            End Select
        ElseIf [Variant] = 3 _
       Or [Variant] = 4 _
       Or [Variant] = 5 _
       Or [Variant] = 6 Then
            Select Case sotto_es
                Case 1

                    Dim str1 As Object = memorizza(, , , , , , , , , , , True)

                    If str1 = "inizio" Then
                        Dim testo As Object = "Now represent all the other data in the same way. You must proceed in order, adjusting all the columns from left to right and pressing 'Enter' after each column."
                        If [Variant] = 3 Then
                            testo = "Now represent all the other data in the same way. You must proceed in order, adjusting all the columns from left to right and pressing 'Enter' after each column."
                        End If
                        If [Variant] > 3 Then

                            testo = "Now represent the next data."
                        End If
                        Call p_cons2(testo, True)

                        l1_t([Variant] + 13).ForeColor = Color.Cyan
                        Dim posye As Object = 95
                        Dim posy As Object = 50
                        Dim detfr As Object = 400
                        Dim rx As Object = 8
                        Dim numcol As Object = 5
                        Dim spfr2 As Object = 35
                        Dim pos As Object = [Variant] - 1
                        ' Variant 3 maps to item 1, giving 8, and Variant 6 to item 4, giving 5.
                        ' These are columns 2 to 5 of the list.
                        Dim altef As Object = Choose([Variant] - 2, 8, 2, 3, 5)

                        att_graf_ok(posy, detfr, pos, numcol, rx, altef, spfr2, False, posye)


                    End If
                Case Is > 1

                    att_graf_ok(0, 0, 0, 0, 0, 0, 0, 0, 0)
            End Select
        End If


    End Sub

    ''' <summary>
    ''' Same phases as exercise 4, with four bars whose counts are divided by 10, the last p_graf
    ''' argument in Variant 1.
    ''' </summary>
    Private Sub esercizio07()
        If [Variant] = 1 Then
            Select Case sotto_es
                Case 1
                    Dim str1 As Object = memorizza(, , , , , , , , , , , True)
                    If str1 = "inizio" Then
                        Dim testo As Object
                        Dim spazio As Object
                        testo = "Sara conducted a survey asking all the pupils in her school which means of transport they normally use to get to school in the morning. The data are written below the chart. To represent the data with the graph, press 'Enter' and follow the instructions that will appear."

                        spazio = ""
                        Call p_cons8(testo, 100, 12, 10, 0, True, spazio, 3)

                        Dim colbar As Object = New Object() {Color.LawnGreen,
                                                             Color.Magenta,
                                                             Color.Cyan,
                                                             Color.Yellow}

                        Dim posX As Object = 100
                        Dim posY As Object = 50
                        Dim valori As Object = New Double() {0.5, 0.5, 0.5, 0.5}
                        Dim posxfr As Object = 50
                        Dim posyfr As Object = 400
                        Dim numcol As Object = 9
                        Dim spazio2 As Object = 30
                        Dim rot As Object = 0
                        ' The divisor 10 is used here. The Variant 2 target 4.5 is the listed 45
                        ' divided by it.
                        Dim pos As Object = 10
                        Dim colore As Object = colbar
                        Dim didasc As Object = New String() {"minibus", "on foot", "car", "bicycle"}
                        Dim altef As Object = 10
                        Dim limfr As Object = 10
                        Call p_graf(posX, valori, posY, posxfr, posyfr, colore, didasc, numcol, spazio2, rot, altef, limfr, pos)

                        Dim posye As Object = New Integer() {25}
                        posX = New Integer() {250}
                        Dim testoel As Object = New String() {"minibus     = 45",
                                                              "on foot     = 90",
                                                              "car         = 80",
                                                              "bicycle     = 35"}
                        ' Four entries, so the grid arguments are 2 × 2.
                        Dim posxel As Object = calc_posx(50, 300, 2, 2)
                        Dim posyel As Object = calc_posy(450, 28, 2, 2)
                        Dim fontel As Object = New Font() {New Font("courier new", 14 * rsh, FontStyle.Bold)}
                        Dim stilel As Object = New Integer() {1}
                        Dim dimel As Object = New Integer(0) {}
                        Dim colorel As Object = New Color() {Color.Black}
                        Dim fondel As Object = New Color() {Color.Transparent}

                        Call p_l1_11(posye, posX, testoel, posxel, posyel, fontel, stilel, dimel, colorel, fondel)
                        att_niente()

                    End If
                Case Is > 1
                    att_niente()
            End Select
        ElseIf [Variant] = 2 Then
            Select Case sotto_es
                Case 1

                    Dim str1 As Object = memorizza(, , , , , , , , , , , True)
                    If str1 = "inizio" Then
                        Call p_cons3("Represent the first data point on the chart — the one referring to the children who come by minibus — by raising the green bar until it reaches 45, and then press 'Enter' (to raise the bars, read the instructions beside the chart).",
                                     spieg_graf_ok, 2)
                        ' Offset 13: Variant 2 recolours l1_t(15).
                        l1_t([Variant] + 13).ForeColor = Color.Cyan
                        ' posye 100, rx 9 and spfr2 30 copy posX, numcol and spazio2 from the
                        ' Variant 1 call.
                        Dim posye As Object = 100
                        Dim posy As Object = 50
                        Dim detfr As Object = 400
                        Dim rx As Object = 9
                        Dim numcol As Object = 4
                        Dim spfr2 As Object = 30
                        Dim pos As Object = 1
                        ' 45 / 10 = 4.5.
                        Dim altef As Object = 4.5
                        att_graf_ok(posy, detfr, pos, numcol, rx, altef, spfr2, True, posye)
                    End If
                Case Is > 1
                    att_graf_ok(0, 0, 0, 0, 0, 0, 0, 0, 0)
            End Select
        ElseIf [Variant] = 3 _
       Or [Variant] = 4 _
       Or [Variant] = 5 _
       Or [Variant] = 6 Then
            Select Case sotto_es
                Case 1

                    Dim str1 As Object = memorizza(, , , , , , , , , , , True)

                    If str1 = "inizio" Then
                        Dim testo As Object = "Now represent all the other data in the same way. You must proceed in order, adjusting all the columns from left to right and pressing 'Enter' after each column."
                        If [Variant] = 3 Then
                            testo = "Now represent all the other data in the same way. You must proceed in order, adjusting all the columns from left to right and pressing 'Enter' after each column."
                        End If
                        If [Variant] > 3 Then

                            testo = "Now represent the next data."
                        End If
                        Call p_cons2(testo, True)

                        l1_t([Variant] + 13).ForeColor = Color.Cyan
                        Dim posye As Object = 100
                        Dim posy As Object = 50
                        Dim detfr As Object = 400
                        Dim rx As Object = 9
                        Dim numcol As Object = 4
                        Dim spfr2 As Object = 30
                        ' Variant 3 targets column 2, Variant 4 column 3 and Variant 5 column 4.
                        Dim pos As Object = [Variant] - 1
                        ' The three items are the listed counts over 10: 90 gives 9.0, 80 gives
                        ' 8.0 and 35 gives 3.5, for Variants 3, 4 and 5.
                        Dim altef As Object = Choose([Variant] - 2, 9.0, 8.0, 3.5)

                        att_graf_ok(posy, detfr, pos, numcol, rx, altef, spfr2, False, posye)


                    End If
                Case Is > 1
                    att_graf_ok(0, 0, 0, 0, 0, 0, 0, 0, 0)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Same phases as exercise 7, but the counts are divided by 5, the last p_graf argument in
    ''' Variant 1.
    ''' </summary>
    Private Sub esercizio08()
        If [Variant] = 1 Then
            Select Case sotto_es
                Case 1
                    Dim str1 As Object = memorizza(, , , , , , , , , , , True)
                    If str1 = "inizio" Then
                        Dim testo As Object
                        Dim spazio As Object
                        testo = "Walter carried out a survey asking all the pupils in his school which profession they would like to do when they grow up. The data are written below the chart. To represent the data with the graph, press 'Enter' and follow the instructions that will appear."

                        spazio = ""
                        Call p_cons8(testo, 100, 12, 10, 0, True, spazio, 3)

                        Dim colbar As Object = New Object() {Color.LawnGreen,
                                                             Color.Magenta,
                                                             Color.Cyan,
                                                             Color.Yellow}

                        Dim posX As Object = 100
                        Dim posY As Object = 50
                        Dim valori As Object = New Double() {0.5, 0.5, 0.5, 0.5}
                        Dim posxfr As Object = 50
                        Dim posyfr As Object = 400
                        Dim numcol As Object = 12
                        Dim spazio2 As Object = 20
                        Dim rot As Object = 0
                        ' The divisor 5 is used here. The targets below are 50/5, 60/5, 30/5 and
                        ' 15/5.
                        Dim pos As Object = 5
                        Dim colore As Object = colbar
                        Dim didasc As Object = New String() {"Teacher", "Doctor", "Lawyer", "Journalist"}
                        Dim altef As Object = 10
                        Dim limfr As Object = 10
                        Call p_graf(posX, valori, posY, posxfr, posyfr, colore, didasc, numcol, spazio2, rot, altef, limfr, pos)

                        Dim posye As Object = New Integer() {25}
                        posX = New Integer() {250}
                        Dim testoel As Object = New String() {"Teacher     = 50",
                                                              "Doctor      = 60",
                                                              "Lawyer      = 30",
                                                              "Journalist  = 15"}
                        ' Four list entries, so 2 × 2 again.
                        Dim posxel As Object = calc_posx(50, 300, 2, 2)
                        Dim posyel As Object = calc_posy(450, 28, 2, 2)
                        Dim fontel As Object = New Font() {New Font("courier new", 14 * rsh, FontStyle.Bold)}
                        Dim stilel As Object = New Integer() {1}
                        Dim dimel As Object = New Integer(0) {}
                        Dim colorel As Object = New Color() {Color.Black}
                        Dim fondel As Object = New Color() {Color.Transparent}

                        Call p_l1_11(posye, posX, testoel, posxel, posyel, fontel, stilel, dimel, colorel, fondel)
                        att_niente()

                    End If
                Case Is > 1
                    att_niente()
            End Select
        ElseIf [Variant] = 2 Then
            Select Case sotto_es
                Case 1

                    Dim str1 As Object = memorizza(, , , , , , , , , , , True)
                    If str1 = "inizio" Then
                        Call p_cons3("Represent the first data point on the chart — the one referring to the profession of teacher — by raising the green bar until it reaches 50, and then press 'Enter' (to raise the bars, read the instructions beside the chart).",
                                     spieg_graf_ok, 2)
                        ' Offset 16: Variant 2 recolours l1_t(18), and later variants recolour
                        ' l1_t(19) onward.
                        l1_t([Variant] + 16).ForeColor = Color.Cyan
                        ' posye 100, rx 12 and spfr2 20 copy posX, numcol and spazio2 from Variant
                        ' 1.
                        Dim posye As Object = 100
                        Dim posy As Object = 50
                        Dim detfr As Object = 400
                        Dim rx As Object = 12
                        Dim numcol As Object = 4
                        Dim spfr2 As Object = 20
                        Dim pos As Object = 1
                        ' 50 / 5 = 10.0.
                        Dim altef As Object = 10.0
                        att_graf_ok(posy, detfr, pos, numcol, rx, altef, spfr2, True, posye)
                    End If
                Case Is > 1
                    att_graf_ok(0, 0, 0, 0, 0, 0, 0, 0, 0)
            End Select
        ElseIf [Variant] = 3 _
       Or [Variant] = 4 _
       Or [Variant] = 5 _
       Or [Variant] = 6 Then
            Select Case sotto_es
                Case 1

                    Dim str1 As Object = memorizza(, , , , , , , , , , , True)

                    If str1 = "inizio" Then
                        Dim testo As Object = "Now represent all the other data in the same way. You must proceed in order, adjusting all the columns from left to right and pressing 'Enter' after each column."
                        If [Variant] = 3 Then
                            testo = "Now represent all the other data in the same way. You must proceed in order, adjusting all the columns from left to right and pressing 'Enter' after each column."
                        End If
                        If [Variant] > 3 Then

                            testo = "Now represent the next data."
                        End If
                        Call p_cons2(testo, True)

                        l1_t([Variant] + 16).ForeColor = Color.Cyan
                        Dim posye As Object = 100
                        Dim posy As Object = 50
                        Dim detfr As Object = 400
                        Dim rx As Object = 12
                        Dim numcol As Object = 4
                        Dim spfr2 As Object = 20
                        Dim pos As Object = [Variant] - 1
                        ' Variant 3 gives 60/5 = 12.0, Variant 4 gives 30/5 = 6.0 and Variant 5
                        ' gives 15/5 = 3.0, for columns 2 to 4.
                        Dim altef As Object = Choose([Variant] - 2, 12.0, 6.0, 3.0)

                        att_graf_ok(posy, detfr, pos, numcol, rx, altef, spfr2, False, posye)


                    End If
                Case Is > 1
                    att_graf_ok(0, 0, 0, 0, 0, 0, 0, 0, 0)
            End Select
        End If
    End Sub


    ''' <summary>
    ''' ritorno reaches this routine when esercx is 9. prep_int gives exercises 9 to 12 a variant
    ''' count of 0 and sets ult_eserc to 8.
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
    ''' When the main form's return button is visible, n_intervento is reset to 0, scarica_tutto
    ''' runs, and ritorno re-enters the exercise that esercx currently names. Otherwise p_schermo is
    ''' called instead.
    ''' </summary>
    Public Sub inizio()
        If MainForm.ReturnButton.Visible = True Then
            n_intervento = 0
            Call scarica_tutto()
            Call ritorno()
        Else
            p_schermo()
        End If
    End Sub

    ''' <summary>
    ''' Sets up the shared state before prep_intervento runs. eserc(n) holds how many Variant values
    ''' exercise n uses: 1 for the three question exercises, and 7, 6 and 6 for exercises 4, 5 and
    ''' 6, matching the Variant branches they handle.
    ''' </summary>
    Public Sub prep_int()

        eserc(1) = 1
        eserc(2) = 1
        eserc(3) = 1
        eserc(4) = 7
        eserc(5) = 6
        eserc(6) = 6
        eserc(7) = 5
        eserc(8) = 5
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0

        ' The exercise range runs from esercx = 1 to ult_eserc = 8. ritorno shows their
        ' difference, which is 7 at the start.
        ult_eserc = 8
        esercx = 1

        ' Variant, sotto_es and sotto_sotto_es all start at 1 and Counter at 0. The esercizio
        ' routines do their setup only when Variant and sotto_es are 1.
        [Variant] = 1
        sotto_es = 1
        sotto_sotto_es = 1
        Counter = 0
        ' prep_intervento is called only after all the counters above are set.
        Call prep_intervento()

    End Sub
    ''' <summary>
    ''' Public wrapper that gives outside callers access to the private ritorno.
    ''' </summary>
    Public Sub ritorno_int()
        Call ritorno()
    End Sub


    ''' <summary>
    ''' Refreshes the remaining-exercise count and then runs the routine for the current esercx.
    ''' Which screen appears depends on the Variant and sotto_es that the caller left set.
    ''' </summary>
    Private Sub ritorno()

        ' Shows ult_eserc minus esercx. For example, with ult_eserc 8 and esercx 3 it shows 5. The
        ' number is implicitly converted to text.
        MainForm.conta_es.text = ult_eserc - esercx

        ' Only values 1 to 12 dispatch. Any other esercx calls nothing and leaves only the updated
        ' count.
        Select Case esercx
            Case 1
                Call esercizio01()

            Case 2
                Call esercizio02()

            Case 3
                Call esercizio03()

            Case 4
                Call esercizio04()

            Case 5
                Call esercizio05()

            Case 6
                Call esercizio06()

            Case 7
                Call esercizio07()

            Case 8
                Call esercizio08()

            Case 9
                Call esercizio09()

            Case 10
                Call esercizio10()

            Case 11
                Call esercizio11()

            Case 12
                Call esercizio12()
        End Select


    End Sub
End Module
