''' <summary>
''' Holds the nine word-problem exercises of this set and the routines that start the set and move
''' between exercises. esercx picks the exercise, and [Variant] and sotto_es pick what runs inside
''' it.
''' </summary>
Module ExerciseSet

    ''' <summary>
    ''' Sticker problem. The expected positions make the stickers at the beginning and the gift the
    ''' known data, and the stickers at the end the unknown.
    ''' </summary>
    Private Sub esercizio01()
        ' Only variant 1 is handled. For any other [Variant] value the sub builds nothing and sets
        ' up no answer check.
        If [Variant] = 1 Then
            ' sotto_es 1 builds the whole screen. Any value above 1 only sets up the answer check
            ' again. Zero or a negative value does nothing.
            Select Case sotto_es
                ' Only the first sub-step creates controls. The answer check at the end of this
                ' branch uses the same five positions as the Case Is > 1 branch, so every sub-step
                ' of exercise 1 checks against one answer list.
                Case 1
                    ' Only the twelfth argument is passed, as True, and the rest keep their
                    ' defaults. The screen is built only when the call returns "inizio", so any
                    ' other result leaves this step without controls or check.
                    Select Case ExerciseSession.memorizza(, , , , , , , , , , , True)
                        ' The building steps below run in a fixed order: instruction text, problem
                        ' text, question labels, answer choices, and last the answer check. The
                        ' check refers to the choices by position, so it has to come after them.
                        Case "inizio"
                            'esegui

                            Dim testo_int As String = "Read the problem text and answer the questions by choosing the correct answers."
                            ' font_n goes to p_cons8 as its fifth argument, after the text and the
                            ' three numbers 100, 14 and 12. All nine exercises of this set pass
                            ' these same values.
                            Dim font_n As Integer = 2
                            prep_cons.p_cons8(testo_int, 100, 14, 12, font_n, True, "", 1)

                            'scrivo il testo
                            Dim larg_testo As Integer = 560
                            ' The height of 100 and the width of 560 go to p_rtb as its first two
                            ' arguments, height first. That is the reverse of the order in which
                            ' they are declared here, so swapping the declarations does not swap
                            ' the arguments.
                            Dim alt_testo As Integer = 100
                            ' posiz and posiz1 are declared As Object, so the same variables can
                            ' later hold whatever calc_posx and calc_posy return. At this point
                            ' they only carry the plain numbers 0 and 100 into p_rtb.
                            Dim posiz As Object = 0
                            Dim posiz1 As Object = 100
                            ' The problem text gets a yellow colour. The question labels further
                            ' down use red on a transparent background instead.
                            Dim col As Color = Color.Yellow
                            ' The numeric suffix of nome_testo and nome_file must match. This set
                            ' uses 33 for exercise 1, rising by one per exercise up to 41 for
                            ' exercise 9.
                            Dim nome_testo As String = "probl_33"
                            Dim nome_file As String = "f.i.n.e.33"
                            ' posiz and posiz1 still hold 0 and 100 at this call. They are
                            ' overwritten for the labels and combo boxes below, so this call must
                            ' stay before those assignments.
                            prep_rtbox.p_rtb(alt_testo, larg_testo, posiz, posiz1, col, nome_testo, nome_file)

                            ' These four question texts have no As clause, so their type follows
                            ' the project's Option Infer setting. Either way they are only stored
                            ' in the Object array testo_oggetto, which accepts any type.
                            Dim testo1 = "What are the known data in the problem?"
                            Dim testo2 = "What is the unknown (that is, the value that must be found)?"
                            Dim testo3 = "What is the equality that describes this problem exactly? (The question mark represents the unknown)"
                            Dim testo4 = "What operation do you perform to find the unknown in this problem?"
                            ' lungf and postop have one element each, while four questions are
                            ' passed. So a single pair of values, 40 and 550, is handed over with
                            ' the whole label set. The font, span and colour arrays below follow
                            ' the same one-element pattern.
                            Dim lungf(0) As Integer
                            Dim postop(0) As Integer
                            ' An upper bound of 3 gives four slots, indices 0 to 3, one per
                            ' question in the order they are asked. The groups of options in
                            ' testo_mult_comb follow this same order.
                            Dim testo_oggetto(3) As Object
                            lungf(0) = 40
                            postop(0) = 550

                            testo_oggetto(0) = testo1
                            testo_oggetto(1) = testo2
                            testo_oggetto(2) = testo3
                            testo_oggetto(3) = testo4
                            ' The third argument is the number of questions in testo_oggetto: 4
                            ' here, and 2 in the exercises that ask only the last two questions.
                            ' Change it together with the array size.
                            posiz = ExerciseSession.calc_posx(5, 200, 4, 1)
                            ' For the labels, calc_posx starts from 5 with 200 and calc_posy from
                            ' 210 with 100. The choice boxes below pass 180 and 250 instead and
                            ' keep the step of 100, so their starting y argument is 40 higher than
                            ' the labels'.
                            posiz1 = ExerciseSession.calc_posy(210, 100, 4, 1)
                            Dim font_txt_ogg(0) As Font
                            ' The size is 10 multiplied by rsh, so an rsh of 1.5 gives 15 points.
                            font_txt_ogg(0) = New Font("Arial", 10 * rsh, FontStyle.Bold)
                            ' A row and column span of 1, red text and a transparent background
                            ' are used for the labels in all nine exercises.
                            Dim rowspan_F(0) As Integer
                            Dim colspan_F(0) As Integer
                            Dim ctesto_col(0) As Color
                            Dim ctesto_sfondo(0) As Color
                            rowspan_F(0) = 1
                            colspan_F(0) = 1
                            ctesto_col(0) = Color.Red
                            ctesto_sfondo(0) = Color.Transparent
                            ' At this call, posiz and posiz1 hold the label positions from
                            ' calc_posx and calc_posy with a last argument of 1. They are
                            ' overwritten for the choice boxes only after this call returns.
                            prep_la.p_l1_11(lungf, postop, testo_oggetto, posiz, posiz1, font_txt_ogg, rowspan_F, colspan_F, ctesto_col, ctesto_sfondo)

                            'combo box per risposta

                            Dim t_m_c1 = "Luca’s stickers at the beginning."
                            ' The nine option strings are built once and reused. The three
                            ' sentences appear twice in testo_mult_comb, so the twelve entries
                            ' need only nine strings.
                            Dim t_m_c2 = "The stickers that were given as a gift."
                            Dim t_m_c3 = "Luca’s stickers at the end."
                            Dim t_m_c4 = "12 - 5 = ?"
                            Dim t_m_c5 = "12 - ? = 7"
                            Dim t_m_c6 = "? - 5 = 7"
                            Dim t_m_c7 = "Addition"
                            Dim t_m_c8 = "Subtraction"
                            Dim t_m_c9 = "Division"
                            ' An upper bound of 11 gives twelve entries: four groups of three, one
                            ' group per question. The known-data question has two correct picks in
                            ' its group, which is why obj_vs below holds five positions for four
                            ' questions.
                            Dim testo_mult_comb(11) As Object

                            ' Lung_c has the same upper bound as testo_mult_comb, so the two
                            ' arrays line up index by index. Exercises 4 to 9 pass a one-element
                            ' Lung_c instead.
                            Dim Lung_c(11) As Integer
                            Dim postop_c(0) As Integer
                            ' dim_car gets no initial value here. It is set to 12 just before
                            ' SetupChoices reads it.
                            Dim dim_car As Integer
                            ' postop_c keeps the one-element pattern of postop for the labels,
                            ' with 180 in place of 550.
                            postop_c(0) = 180

                            ' There is one height per option: 50 for the six sentences and 30 for
                            ' the shorter equalities and operation names. Keep the order in step
                            ' with testo_mult_comb.
                            Lung_c(0) = 50
                            Lung_c(1) = 50
                            Lung_c(2) = 50
                            Lung_c(3) = 50
                            Lung_c(4) = 50
                            Lung_c(5) = 50
                            Lung_c(6) = 30
                            Lung_c(7) = 30
                            Lung_c(8) = 30
                            Lung_c(9) = 30
                            Lung_c(10) = 30
                            Lung_c(11) = 30

                            ' The question count 4 matches the label call above. The last argument
                            ' is 3 here and 1 for the labels.
                            posiz = ExerciseSession.calc_posx(5, 180, 4, 3)
                            ' posiz and posiz1 now take the choice-box positions. p_l1_11 has
                            ' already received the label positions, and SetupChoices receives
                            ' these new ones.
                            posiz1 = ExerciseSession.calc_posy(250, 100, 4, 3)

                            'testo di combo box

                            'string combobox
                            testo_mult_comb(0) = t_m_c1
                            ' Indices 0 to 2 form the known-data group: the beginning, the gift
                            ' and the end, in that order.
                            testo_mult_comb(1) = t_m_c2
                            testo_mult_comb(2) = t_m_c3
                            ' Indices 3 to 5 repeat the same three sentences as the unknown group,
                            ' so the unknown is chosen from the same list as the known data.
                            testo_mult_comb(3) = t_m_c1
                            testo_mult_comb(4) = t_m_c2
                            testo_mult_comb(5) = t_m_c3
                            ' Indices 6 to 8 hold the three equalities and indices 9 to 11 the
                            ' three operations, in the question order of testo_oggetto.
                            testo_mult_comb(6) = t_m_c4
                            testo_mult_comb(7) = t_m_c5
                            testo_mult_comb(8) = t_m_c6
                            testo_mult_comb(9) = t_m_c7
                            testo_mult_comb(10) = t_m_c8
                            testo_mult_comb(11) = t_m_c9

                            ' The text size of the options.
                            dim_car = 12
                            'esegui prep_cb
                            prep_cb.SetupChoices(Lung_c, postop_c, posiz, posiz1, dim_car, testo_mult_comb)

                            ' Counting testo_mult_comb from 1, these positions pick the beginning
                            ' (1) and the gift (2) as known data, and the end (6) as the unknown.
                            ' They also pick "12 - 5 = ?" (7) and "Subtraction" (11). Reordering
                            ' the options without changing these numbers makes other options count
                            ' as correct.
                            Dim obj_vs(4) As Integer
                            ' Positions start at 1 while array indices start at 0, so position n
                            ' is testo_mult_comb(n - 1). For example, 6 is testo_mult_comb(5),
                            ' "Luca’s stickers at the end.", the last entry of the unknown group,
                            ' and 11 is testo_mult_comb(10), "Subtraction".
                            obj_vs(0) = 1
                            obj_vs(1) = 2
                            obj_vs(2) = 6
                            obj_vs(3) = 7
                            obj_vs(4) = 11

                            ' The check is set up after SetupChoices, so the positions it receives
                            ' refer to choices already built. The second argument is True in every
                            ' call of this set.
                            att_risp.att_risposte_c(obj_vs, True)

                    End Select
                ' Later sub-steps only set up the check again and rebuild no controls here. This
                ' array must stay equal to obj_vs above, or the two steps check different answers.
                Case Is > 1
                    att_risp.att_risposte_c(New Integer() {1, 2, 6, 7, 11}, True)
            End Select
        End If

    End Sub
    ''' <summary>
    ''' Uses the same sticker options as exercise 1. The expected positions make the beginning and
    ''' the end the known data and the gift the unknown.
    ''' </summary>
    Private Sub esercizio02()
        ' The guard and the sub-step dispatch are the same as in exercise 1. Only the problem-text
        ' suffix, the question wording and the expected positions differ.
        If [Variant] = 1 Then
            Select Case sotto_es
                Case 1
                    ' As in exercise 1, a result other than "inizio" builds nothing and leaves
                    ' this sub-step without an answer check.
                    Select Case ExerciseSession.memorizza(, , , , , , , , , , , True)
                        Case "inizio"
                            'esegui

                            Dim testo_int As String = "Read the problem text and answer the questions by choosing the correct answers."
                            Dim font_n As Integer = 2
                            ' The instruction text and every p_cons8 argument are identical to
                            ' exercise 1.
                            prep_cons.p_cons8(testo_int, 100, 14, 12, font_n, True, "", 1)

                            'scrivo il testo
                            Dim larg_testo As Integer = 560
                            Dim alt_testo As Integer = 100
                            Dim posiz As Object = 0
                            Dim posiz1 As Object = 100
                            Dim col As Color = Color.Yellow
                            ' Suffix 34 pairs this exercise with its problem text.
                            Dim nome_testo As String = "probl_34"
                            Dim nome_file As String = "f.i.n.e.34"
                            prep_rtbox.p_rtb(alt_testo, larg_testo, posiz, posiz1, col, nome_testo, nome_file)

                            Dim testo1 = "What are the known data in the problem?"
                            ' Unlike exercise 1, the unknown and equality questions drop their
                            ' explanations in parentheses. So on this screen nothing says that the
                            ' question mark in the equalities stands for the unknown.
                            Dim testo2 = "What is the unknown?"
                            Dim testo3 = "What is the equality that describes this problem exactly?"
                            Dim testo4 = "What operation do you perform to find the unknown?"
                            Dim lungf(0) As Integer
                            Dim postop(0) As Integer
                            Dim testo_oggetto(3) As Object
                            lungf(0) = 40
                            postop(0) = 550

                            testo_oggetto(0) = testo1
                            testo_oggetto(1) = testo2
                            testo_oggetto(2) = testo3
                            testo_oggetto(3) = testo4
                            ' The label and choice positions use the same calc_posx and calc_posy
                            ' arguments as exercise 1, so both screens share one layout.
                            posiz = ExerciseSession.calc_posx(5, 200, 4, 1)
                            posiz1 = ExerciseSession.calc_posy(210, 100, 4, 1)
                            Dim font_txt_ogg(0) As Font
                            font_txt_ogg(0) = New Font("Arial", 10 * rsh, FontStyle.Bold)
                            Dim rowspan_F(0) As Integer
                            Dim colspan_F(0) As Integer
                            Dim ctesto_col(0) As Color
                            Dim ctesto_sfondo(0) As Color
                            rowspan_F(0) = 1
                            colspan_F(0) = 1
                            ctesto_col(0) = Color.Red
                            ctesto_sfondo(0) = Color.Transparent
                            ' The label call receives the same one-element style arrays as in
                            ' exercise 1: font, spans, red text and transparent background.
                            prep_la.p_l1_11(lungf, postop, testo_oggetto, posiz, posiz1, font_txt_ogg, rowspan_F, colspan_F, ctesto_col, ctesto_sfondo)

                            'combo box per risposta

                            Dim t_m_c1 = "Luca’s stickers at the beginning."
                            ' The options match exercise 1 text for text and in the same order. So
                            ' only obj_vs tells the two exercises apart.
                            Dim t_m_c2 = "The stickers that were given as a gift."
                            Dim t_m_c3 = "Luca’s stickers at the end."
                            Dim t_m_c4 = "12 - 5 = ?"
                            Dim t_m_c5 = "12 - ? = 7"
                            Dim t_m_c6 = "? - 5 = 7"
                            Dim t_m_c7 = "Addition"
                            Dim t_m_c8 = "Subtraction"
                            Dim t_m_c9 = "Division"
                            ' There are twelve entries again, four groups of three, so the
                            ' expected positions can be compared directly with exercise 1.
                            Dim testo_mult_comb(11) As Object

                            Dim Lung_c(11) As Integer
                            Dim postop_c(0) As Integer
                            Dim dim_car As Integer
                            postop_c(0) = 180

                            Lung_c(0) = 50
                            Lung_c(1) = 50
                            Lung_c(2) = 50
                            Lung_c(3) = 50
                            Lung_c(4) = 50
                            Lung_c(5) = 50
                            Lung_c(6) = 30
                            Lung_c(7) = 30
                            Lung_c(8) = 30
                            Lung_c(9) = 30
                            Lung_c(10) = 30
                            Lung_c(11) = 30

                            ' The choice positions repeat exercise 1, with 180 and 250 as the
                            ' starting arguments and a question count of 4.
                            posiz = ExerciseSession.calc_posx(5, 180, 4, 3)
                            posiz1 = ExerciseSession.calc_posy(250, 100, 4, 3)

                            'testo di combo box

                            'string combobox
                            testo_mult_comb(0) = t_m_c1
                            ' The second group repeats the sentences, so the gift expected as the
                            ' unknown sits at index 4, not index 1.
                            testo_mult_comb(1) = t_m_c2
                            testo_mult_comb(2) = t_m_c3
                            testo_mult_comb(3) = t_m_c1
                            testo_mult_comb(4) = t_m_c2
                            testo_mult_comb(5) = t_m_c3
                            testo_mult_comb(6) = t_m_c4
                            testo_mult_comb(7) = t_m_c5
                            testo_mult_comb(8) = t_m_c6
                            testo_mult_comb(9) = t_m_c7
                            testo_mult_comb(10) = t_m_c8
                            testo_mult_comb(11) = t_m_c9

                            ' dim_car stays at 12, as in exercise 1.
                            dim_car = 12
                            'esegui prep_cb
                            prep_cb.SetupChoices(Lung_c, postop_c, posiz, posiz1, dim_car, testo_mult_comb)

                            ' Counting from 1, the known data are the beginning (1) and the end
                            ' (3). The unknown is the gift (5, second group). The equality is "12
                            ' - ? = 7" (8) and the operation is "Subtraction" (11).
                            Dim obj_vs(4) As Integer
                            ' Position 3 is testo_mult_comb(2), the end in the first group.
                            ' Position 5 is testo_mult_comb(4), the gift repeated in the second
                            ' group. Position 8 is testo_mult_comb(7) and position 11 is
                            ' testo_mult_comb(10).
                            obj_vs(0) = 1
                            obj_vs(1) = 3
                            obj_vs(2) = 5
                            obj_vs(3) = 8
                            obj_vs(4) = 11

                            ' The check is set up only after the twelve choices exist, as in
                            ' exercise 1.
                            att_risp.att_risposte_c(obj_vs, True)

                    End Select
                ' Must stay equal to obj_vs above.
                Case Is > 1
                    att_risp.att_risposte_c(New Integer() {1, 3, 5, 8, 11}, True)
            End Select
        End If

    End Sub
    ''' <summary>
    ''' Uses the same options as exercises 1 and 2. Here the gift and the end are known and the
    ''' beginning is the unknown.
    ''' </summary>
    Private Sub esercizio03()
        ' The guard is the same as in exercises 1 and 2: a [Variant] other than 1 builds and
        ' checks nothing.
        If [Variant] = 1 Then
            Select Case sotto_es
                Case 1
                    ' memorizza is called with only its twelfth argument set to True, exactly as
                    ' in every exercise of this set.
                    Select Case ExerciseSession.memorizza(, , , , , , , , , , , True)
                        Case "inizio"
                            'esegui

                            Dim testo_int As String = "Read the text of this problem, which is similar to the previous one, and answer the questions by choosing the correct answers."
                            ' The instruction text refers to the previous problem, so it relies on
                            ' exercise 2 having come just before. The p_cons8 arguments themselves
                            ' are unchanged.
                            Dim font_n As Integer = 2
                            prep_cons.p_cons8(testo_int, 100, 14, 12, font_n, True, "", 1)

                            'scrivo il testo
                            Dim larg_testo As Integer = 560
                            Dim alt_testo As Integer = 100
                            Dim posiz As Object = 0
                            Dim posiz1 As Object = 100
                            Dim col As Color = Color.Yellow
                            ' Suffix 35 is used for both the text name and the file name, one
                            ' above exercise 2.
                            Dim nome_testo As String = "probl_35"
                            Dim nome_file As String = "f.i.n.e.35"
                            prep_rtbox.p_rtb(alt_testo, larg_testo, posiz, posiz1, col, nome_testo, nome_file)

                            Dim testo1 = "What are the known data in the problem?"
                            Dim testo2 = "What is the unknown?"
                            Dim testo3 = "What is the equality that describes this problem exactly?"
                            Dim testo4 = "What operation do you perform to find the unknown?"
                            Dim lungf(0) As Integer
                            Dim postop(0) As Integer
                            Dim testo_oggetto(3) As Object
                            lungf(0) = 40
                            postop(0) = 550

                            testo_oggetto(0) = testo1
                            testo_oggetto(1) = testo2
                            testo_oggetto(2) = testo3
                            testo_oggetto(3) = testo4
                            ' The label layout keeps the exercise 1 arguments, with a question
                            ' count of 4.
                            posiz = ExerciseSession.calc_posx(5, 200, 4, 1)
                            posiz1 = ExerciseSession.calc_posy(210, 100, 4, 1)
                            Dim font_txt_ogg(0) As Font
                            font_txt_ogg(0) = New Font("Arial", 10 * rsh, FontStyle.Bold)
                            Dim rowspan_F(0) As Integer
                            Dim colspan_F(0) As Integer
                            Dim ctesto_col(0) As Color
                            Dim ctesto_sfondo(0) As Color
                            rowspan_F(0) = 1
                            colspan_F(0) = 1
                            ctesto_col(0) = Color.Red
                            ctesto_sfondo(0) = Color.Transparent
                            prep_la.p_l1_11(lungf, postop, testo_oggetto, posiz, posiz1, font_txt_ogg, rowspan_F, colspan_F, ctesto_col, ctesto_sfondo)

                            'combo box per risposta

                            Dim t_m_c1 = "Luca’s stickers at the beginning."
                            ' These are the same nine strings as exercises 1 and 2, so swapping
                            ' the order here would shift every expected position below.
                            Dim t_m_c2 = "The stickers that were given as a gift."
                            Dim t_m_c3 = "Luca’s stickers at the end."
                            Dim t_m_c4 = "12 - 5 = ?"
                            Dim t_m_c5 = "12 - ? = 7"
                            Dim t_m_c6 = "? - 5 = 7"
                            Dim t_m_c7 = "Addition"
                            Dim t_m_c8 = "Subtraction"
                            Dim t_m_c9 = "Division"
                            Dim testo_mult_comb(11) As Object

                            Dim Lung_c(11) As Integer
                            Dim postop_c(0) As Integer
                            Dim dim_car As Integer
                            postop_c(0) = 180

                            Lung_c(0) = 50
                            Lung_c(1) = 50
                            Lung_c(2) = 50
                            Lung_c(3) = 50
                            Lung_c(4) = 50
                            Lung_c(5) = 50
                            Lung_c(6) = 30
                            Lung_c(7) = 30
                            Lung_c(8) = 30
                            Lung_c(9) = 30
                            Lung_c(10) = 30
                            Lung_c(11) = 30

                            ' The choice layout is unchanged from exercises 1 and 2.
                            posiz = ExerciseSession.calc_posx(5, 180, 4, 3)
                            posiz1 = ExerciseSession.calc_posy(250, 100, 4, 3)

                            'testo di combo box

                            'string combobox
                            testo_mult_comb(0) = t_m_c1
                            testo_mult_comb(1) = t_m_c2
                            testo_mult_comb(2) = t_m_c3
                            ' Index 3 holds the beginning again. It is the entry that position 4
                            ' points to below.
                            testo_mult_comb(3) = t_m_c1
                            testo_mult_comb(4) = t_m_c2
                            testo_mult_comb(5) = t_m_c3
                            testo_mult_comb(6) = t_m_c4
                            testo_mult_comb(7) = t_m_c5
                            testo_mult_comb(8) = t_m_c6
                            testo_mult_comb(9) = t_m_c7
                            testo_mult_comb(10) = t_m_c8
                            testo_mult_comb(11) = t_m_c9

                            ' The text size of 12 matches the other four-question exercises.
                            dim_car = 12
                            'esegui prep_cb
                            prep_cb.SetupChoices(Lung_c, postop_c, posiz, posiz1, dim_car, testo_mult_comb)

                            ' Counting from 1, the known data are the gift (2) and the end (3).
                            ' The unknown is the beginning (4). The equality is "? - 5 = 7" (9)
                            ' and the operation is "Addition" (10).
                            Dim obj_vs(4) As Integer

                            ' Positions 2 and 3 are testo_mult_comb(1) and testo_mult_comb(2), the
                            ' gift and the end in the first group. Position 4 is
                            ' testo_mult_comb(3), the beginning repeated in the second group.
                            obj_vs(0) = 2
                            obj_vs(1) = 3
                            obj_vs(2) = 4
                            obj_vs(3) = 9
                            obj_vs(4) = 10

                            ' This is the same call as in exercises 1 and 2, placed after
                            ' SetupChoices.
                            att_risp.att_risposte_c(obj_vs, True)

                    End Select
                ' Must stay equal to obj_vs above.
                Case Is > 1
                    att_risp.att_risposte_c(New Integer() {2, 3, 4, 9, 10}, True)
            End Select
        End If

    End Sub
    ''' <summary>
    ''' Asks only the equality and operation questions. For that reason testo_oggetto, the option
    ''' list and the answer list are all shorter than in exercises 1 to 3.
    ''' </summary>
    Private Sub esercizio04()
        ' The guard and sub-step structure match exercises 1 to 3. Only the amount of content
        ' built inside the branch shrinks.
        If [Variant] = 1 Then
            Select Case sotto_es
                Case 1
                    Select Case ExerciseSession.memorizza(, , , , , , , , , , , True)
                        Case "inizio"
                            'esegui

                            Dim testo_int As String = "Read the text of this problem and answer the questions by choosing the correct answers."
                            Dim font_n As Integer = 2
                            ' The p_cons8 arguments are the same as in the four-question
                            ' exercises. Only the instruction wording differs.
                            prep_cons.p_cons8(testo_int, 100, 14, 12, font_n, True, "", 1)

                            'scrivo il testo
                            Dim larg_testo As Integer = 560
                            Dim alt_testo As Integer = 100
                            Dim posiz As Object = 0
                            Dim posiz1 As Object = 100
                            Dim col As Color = Color.Yellow
                            ' Suffix 36 pairs this exercise with its problem text.
                            Dim nome_testo As String = "probl_36"
                            Dim nome_file As String = "f.i.n.e.36"
                            prep_rtbox.p_rtb(alt_testo, larg_testo, posiz, posiz1, col, nome_testo, nome_file)

                            ' Only the equality and operation questions are kept, and they keep
                            ' their names testo3 and testo4. No testo1 or testo2 is declared in
                            ' this sub.
                            Dim testo3 = "What is the equality that describes this problem exactly?"
                            Dim testo4 = "What operation do you perform to find the unknown?"
                            Dim lungf(0) As Integer
                            Dim postop(0) As Integer
                            ' With two questions, calc_posx and calc_posy below take 2 as their
                            ' third argument. calc_posy also starts lower, at 250 with a step of
                            ' 150 instead of 210 with 100.
                            Dim testo_oggetto(1) As Object
                            ' lungf and postop keep 40 and 550 even though there are only two
                            ' questions.
                            lungf(0) = 40
                            postop(0) = 550

                            testo_oggetto(0) = testo3
                            testo_oggetto(1) = testo4
                            ' calc_posx keeps 5 and 200 as its first arguments and only gets the
                            ' question count 2.
                            posiz = ExerciseSession.calc_posx(5, 200, 2, 1)
                            posiz1 = ExerciseSession.calc_posy(250, 150, 2, 1)
                            Dim font_txt_ogg(0) As Font
                            font_txt_ogg(0) = New Font("Arial", 10 * rsh, FontStyle.Bold)
                            Dim rowspan_F(0) As Integer
                            Dim colspan_F(0) As Integer
                            Dim ctesto_col(0) As Color
                            Dim ctesto_sfondo(0) As Color
                            rowspan_F(0) = 1
                            colspan_F(0) = 1
                            ctesto_col(0) = Color.Red
                            ctesto_sfondo(0) = Color.Transparent
                            prep_la.p_l1_11(lungf, postop, testo_oggetto, posiz, posiz1, font_txt_ogg, rowspan_F, colspan_F, ctesto_col, ctesto_sfondo)

                            'combo box per risposta

                            Dim t_m_c1 = "42 - 12 = ?"
                            ' There are six options in two groups of three: equalities at indices
                            ' 0 to 2 and operations at 3 to 5, following the order of
                            ' testo_oggetto.
                            Dim t_m_c2 = "42 - ? = 30"
                            Dim t_m_c3 = "? - 12 = 30"
                            Dim t_m_c4 = "Addition"
                            Dim t_m_c5 = "Subtraction"
                            Dim t_m_c6 = "Division"
                            ' An upper bound of 5 gives six entries, indices 0 to 5.
                            Dim testo_mult_comb(5) As Object

                            ' Lung_c has one element here, 30, against twelve entries in exercises
                            ' 1 to 3. All six options are short equality or operation texts.
                            Dim Lung_c(0) As Integer
                            Dim postop_c(0) As Integer
                            Dim dim_car As Integer
                            ' postop_c stays at 180, as in the four-question exercises.
                            postop_c(0) = 180

                            Lung_c(0) = 30

                            posiz = ExerciseSession.calc_posx(5, 180, 2, 3)
                            ' The choices start their y argument at 280, 30 above the labels' 250,
                            ' with the same step of 150. In exercises 1 to 3 the gap is 40 and the
                            ' step is 100.
                            posiz1 = ExerciseSession.calc_posy(280, 150, 2, 3)

                            'testo di combo box

                            'string combobox
                            testo_mult_comb(0) = t_m_c1
                            ' The equalities come before the operations, so positions 1 to 3 are
                            ' equalities and 4 to 6 are operations.
                            testo_mult_comb(1) = t_m_c2
                            testo_mult_comb(2) = t_m_c3
                            testo_mult_comb(3) = t_m_c4
                            testo_mult_comb(4) = t_m_c5
                            testo_mult_comb(5) = t_m_c6

                            ' The text size is 14 here, against 12 in exercises 1 to 3.
                            dim_car = 14
                            'esegui prep_cb
                            prep_cb.SetupChoices(Lung_c, postop_c, posiz, posiz1, dim_car, testo_mult_comb)

                            ' Counting from 1, position 1 is "42 - 12 = ?" and position 5 is
                            ' "Subtraction".
                            Dim obj_vs(1) As Integer

                            ' Position 1 is testo_mult_comb(0), in the equality group. Position 5
                            ' is testo_mult_comb(4), in the operation group. That gives one
                            ' correct option per question.
                            obj_vs(0) = 1
                            obj_vs(1) = 5

                            ' With two questions, obj_vs has just two entries, one per group.
                            att_risp.att_risposte_c(obj_vs, True)

                    End Select
                ' Must stay equal to obj_vs above.
                Case Is > 1
                    att_risp.att_risposte_c(New Integer() {1, 5}, True)
            End Select
        End If

    End Sub
    ''' <summary>
    ''' Uses the same six options as exercise 4, with different expected answers.
    ''' </summary>
    Private Sub esercizio05()
        ' The structure is identical to exercise 4. Only the problem-text suffix and the expected
        ' positions change.
        If [Variant] = 1 Then
            Select Case sotto_es
                Case 1
                    Select Case ExerciseSession.memorizza(, , , , , , , , , , , True)
                        Case "inizio"
                            'esegui

                            Dim testo_int As String = "Read the text of this problem and answer the questions by choosing the correct answers."
                            Dim font_n As Integer = 2
                            prep_cons.p_cons8(testo_int, 100, 14, 12, font_n, True, "", 1)

                            'scrivo il testo
                            Dim larg_testo As Integer = 560
                            Dim alt_testo As Integer = 100
                            Dim posiz As Object = 0
                            Dim posiz1 As Object = 100
                            Dim col As Color = Color.Yellow
                            ' Suffix 37 pairs this exercise with its problem text.
                            Dim nome_testo As String = "probl_37"
                            Dim nome_file As String = "f.i.n.e.37"
                            prep_rtbox.p_rtb(alt_testo, larg_testo, posiz, posiz1, col, nome_testo, nome_file)

                            ' These are the same two questions as exercise 4.
                            Dim testo3 = "What is the equality that describes this problem exactly?"
                            Dim testo4 = "What operation do you perform to find the unknown?"
                            Dim lungf(0) As Integer
                            Dim postop(0) As Integer
                            Dim testo_oggetto(1) As Object
                            lungf(0) = 40
                            postop(0) = 550

                            testo_oggetto(0) = testo3
                            testo_oggetto(1) = testo4
                            ' The label positions use the exercise 4 arguments: 250 with a step of
                            ' 150 for y.
                            posiz = ExerciseSession.calc_posx(5, 200, 2, 1)
                            posiz1 = ExerciseSession.calc_posy(250, 150, 2, 1)
                            Dim font_txt_ogg(0) As Font
                            font_txt_ogg(0) = New Font("Arial", 10 * rsh, FontStyle.Bold)
                            Dim rowspan_F(0) As Integer
                            Dim colspan_F(0) As Integer
                            Dim ctesto_col(0) As Color
                            Dim ctesto_sfondo(0) As Color
                            rowspan_F(0) = 1
                            colspan_F(0) = 1
                            ctesto_col(0) = Color.Red
                            ctesto_sfondo(0) = Color.Transparent
                            prep_la.p_l1_11(lungf, postop, testo_oggetto, posiz, posiz1, font_txt_ogg, rowspan_F, colspan_F, ctesto_col, ctesto_sfondo)

                            'combo box per risposta

                            Dim t_m_c1 = "42 - 12 = ?"
                            ' These are the same six strings in the same order as exercise 4, so
                            ' positions mean the same options in both.
                            Dim t_m_c2 = "42 - ? = 30"
                            Dim t_m_c3 = "? - 12 = 30"
                            Dim t_m_c4 = "Addition"
                            Dim t_m_c5 = "Subtraction"
                            Dim t_m_c6 = "Division"
                            Dim testo_mult_comb(5) As Object

                            Dim Lung_c(0) As Integer
                            Dim postop_c(0) As Integer
                            Dim dim_car As Integer
                            postop_c(0) = 180

                            ' There is one height of 30 for the six short options.
                            Lung_c(0) = 30

                            ' The choice layout matches exercise 4, starting at 280 for y.
                            posiz = ExerciseSession.calc_posx(5, 180, 2, 3)
                            posiz1 = ExerciseSession.calc_posy(280, 150, 2, 3)

                            'testo di combo box

                            'string combobox
                            testo_mult_comb(0) = t_m_c1
                            testo_mult_comb(1) = t_m_c2
                            testo_mult_comb(2) = t_m_c3
                            testo_mult_comb(3) = t_m_c4
                            testo_mult_comb(4) = t_m_c5
                            testo_mult_comb(5) = t_m_c6

                            ' The text size of 14 matches exercise 4.
                            dim_car = 14
                            'esegui prep_cb
                            prep_cb.SetupChoices(Lung_c, postop_c, posiz, posiz1, dim_car, testo_mult_comb)

                            ' There are two entries, one per question, as in exercise 4.
                            Dim obj_vs(1) As Integer

                            ' Counting from 1, position 2 is "42 - ? = 30" and position 5 is
                            ' "Subtraction".
                            obj_vs(0) = 2
                            ' Exercise 4 also expects position 5, so only the equality position
                            ' differs between the two exercises.
                            obj_vs(1) = 5

                            ' The check follows SetupChoices, as in every exercise here.
                            att_risp.att_risposte_c(obj_vs, True)

                    End Select
                ' sotto_es 2, 3 and above all take this branch, each time with the same two
                ' positions.
                Case Is > 1
                    ' Must stay equal to obj_vs above.
                    att_risp.att_risposte_c(New Integer() {2, 5}, True)
            End Select
        End If

    End Sub
    ''' <summary>
    ''' Uses the same six options as exercise 4. Here the unknown is the starting amount.
    ''' </summary>
    Private Sub esercizio06()
        ' The guard is the same as in exercises 4 and 5: only [Variant] 1 runs anything.
        If [Variant] = 1 Then
            Select Case sotto_es
                Case 1
                    Select Case ExerciseSession.memorizza(, , , , , , , , , , , True)
                        Case "inizio"
                            'esegui

                            Dim testo_int As String = "Read the text of this problem and answer the questions by choosing the correct answers."
                            Dim font_n As Integer = 2
                            prep_cons.p_cons8(testo_int, 100, 14, 12, font_n, True, "", 1)

                            'scrivo il testo
                            Dim larg_testo As Integer = 560
                            Dim alt_testo As Integer = 100
                            Dim posiz As Object = 0
                            Dim posiz1 As Object = 100
                            Dim col As Color = Color.Yellow
                            ' Suffix 38 pairs this exercise with its problem text.
                            Dim nome_testo As String = "probl_38"
                            Dim nome_file As String = "f.i.n.e.38"
                            prep_rtbox.p_rtb(alt_testo, larg_testo, posiz, posiz1, col, nome_testo, nome_file)

                            Dim testo3 = "What is the equality that describes this problem exactly?"
                            Dim testo4 = "What operation do you perform to find the unknown?"
                            Dim lungf(0) As Integer
                            Dim postop(0) As Integer
                            Dim testo_oggetto(1) As Object
                            lungf(0) = 40
                            postop(0) = 550

                            testo_oggetto(0) = testo3
                            testo_oggetto(1) = testo4
                            ' The label layout is the same as in the other two-question exercises.
                            posiz = ExerciseSession.calc_posx(5, 200, 2, 1)
                            posiz1 = ExerciseSession.calc_posy(250, 150, 2, 1)
                            Dim font_txt_ogg(0) As Font
                            font_txt_ogg(0) = New Font("Arial", 10 * rsh, FontStyle.Bold)
                            Dim rowspan_F(0) As Integer
                            Dim colspan_F(0) As Integer
                            Dim ctesto_col(0) As Color
                            Dim ctesto_sfondo(0) As Color
                            rowspan_F(0) = 1
                            colspan_F(0) = 1
                            ctesto_col(0) = Color.Red
                            ctesto_sfondo(0) = Color.Transparent
                            prep_la.p_l1_11(lungf, postop, testo_oggetto, posiz, posiz1, font_txt_ogg, rowspan_F, colspan_F, ctesto_col, ctesto_sfondo)

                            'combo box per risposta

                            Dim t_m_c1 = "42 - 12 = ?"
                            ' These are the same six options as exercises 4 and 5, so their
                            ' positions stay comparable across the three.
                            Dim t_m_c2 = "42 - ? = 30"
                            Dim t_m_c3 = "? - 12 = 30"
                            Dim t_m_c4 = "Addition"
                            Dim t_m_c5 = "Subtraction"
                            Dim t_m_c6 = "Division"
                            Dim testo_mult_comb(5) As Object

                            Dim Lung_c(0) As Integer
                            Dim postop_c(0) As Integer
                            Dim dim_car As Integer
                            postop_c(0) = 180

                            Lung_c(0) = 30

                            posiz = ExerciseSession.calc_posx(5, 180, 2, 3)
                            posiz1 = ExerciseSession.calc_posy(280, 150, 2, 3)

                            'testo di combo box

                            'string combobox
                            testo_mult_comb(0) = t_m_c1
                            testo_mult_comb(1) = t_m_c2
                            testo_mult_comb(2) = t_m_c3
                            testo_mult_comb(3) = t_m_c4
                            testo_mult_comb(4) = t_m_c5
                            testo_mult_comb(5) = t_m_c6

                            ' The text size stays at 14 for the two-question screens.
                            dim_car = 14
                            'esegui prep_cb
                            prep_cb.SetupChoices(Lung_c, postop_c, posiz, posiz1, dim_car, testo_mult_comb)

                            ' Two expected positions, one per question group.
                            Dim obj_vs(1) As Integer

                            ' Counting from 1, position 3 is "? - 12 = 30" and position 4 is
                            ' "Addition".
                            obj_vs(0) = 3
                            ' Position 4 is testo_mult_comb(3), the first entry of the operation
                            ' group. Exercises 4 and 5 expect position 5 instead.
                            obj_vs(1) = 4

                            ' The check is set up last, after the six choices exist.
                            att_risp.att_risposte_c(obj_vs, True)

                    End Select
                ' Later sub-steps repeat the check with 3 and 4 and rebuild nothing.
                Case Is > 1
                    ' Must stay equal to obj_vs above.
                    att_risp.att_risposte_c(New Integer() {3, 4}, True)
            End Select
        End If

    End Sub
    ''' <summary>
    ''' This exercise and the next two use addition equalities. The layout matches exercise 4.
    ''' </summary>
    Private Sub esercizio07()
        ' The guard and sub-step structure match the subtraction exercises 4 to 6.
        If [Variant] = 1 Then
            Select Case sotto_es
                Case 1
                    Select Case ExerciseSession.memorizza(, , , , , , , , , , , True)
                        Case "inizio"
                            'esegui

                            Dim testo_int As String = "Read the text of this problem and answer the questions by choosing the correct answers."
                            Dim font_n As Integer = 2
                            prep_cons.p_cons8(testo_int, 100, 14, 12, font_n, True, "", 1)

                            'scrivo il testo
                            Dim larg_testo As Integer = 560
                            Dim alt_testo As Integer = 100
                            Dim posiz As Object = 0
                            Dim posiz1 As Object = 100
                            Dim col As Color = Color.Yellow
                            ' Suffix 39 pairs this exercise with its problem text.
                            Dim nome_testo As String = "probl_39"
                            Dim nome_file As String = "f.i.n.e.39"
                            prep_rtbox.p_rtb(alt_testo, larg_testo, posiz, posiz1, col, nome_testo, nome_file)

                            Dim testo3 = "What is the equality that describes this problem exactly?"
                            Dim testo4 = "What operation do you perform to find the unknown?"
                            Dim lungf(0) As Integer
                            Dim postop(0) As Integer
                            Dim testo_oggetto(1) As Object
                            lungf(0) = 40
                            postop(0) = 550

                            testo_oggetto(0) = testo3
                            testo_oggetto(1) = testo4
                            ' The label positions are unchanged from exercises 4 to 6.
                            posiz = ExerciseSession.calc_posx(5, 200, 2, 1)
                            posiz1 = ExerciseSession.calc_posy(250, 150, 2, 1)
                            Dim font_txt_ogg(0) As Font
                            font_txt_ogg(0) = New Font("Arial", 10 * rsh, FontStyle.Bold)
                            Dim rowspan_F(0) As Integer
                            Dim colspan_F(0) As Integer
                            Dim ctesto_col(0) As Color
                            Dim ctesto_sfondo(0) As Color
                            rowspan_F(0) = 1
                            colspan_F(0) = 1
                            ctesto_col(0) = Color.Red
                            ctesto_sfondo(0) = Color.Transparent
                            prep_la.p_l1_11(lungf, postop, testo_oggetto, posiz, posiz1, font_txt_ogg, rowspan_F, colspan_F, ctesto_col, ctesto_sfondo)

                            'combo box per risposta

                            Dim t_m_c1 = "140 + 100 = ?"
                            ' The addition equalities keep the order used in exercises 4 to 6:
                            ' first the result is unknown, then the second term, then the first
                            ' term. Only the numbers and the sign change.
                            Dim t_m_c2 = "140 + ? = 240"
                            Dim t_m_c3 = "? + 100 = 240"
                            Dim t_m_c4 = "Addition"
                            Dim t_m_c5 = "Subtraction"
                            Dim t_m_c6 = "Division"
                            Dim testo_mult_comb(5) As Object

                            Dim Lung_c(0) As Integer
                            Dim postop_c(0) As Integer
                            Dim dim_car As Integer
                            postop_c(0) = 180

                            ' There is one height of 30 for all six short options.
                            Lung_c(0) = 30

                            ' The choice layout is the same as in exercises 4 to 6.
                            posiz = ExerciseSession.calc_posx(5, 180, 2, 3)
                            posiz1 = ExerciseSession.calc_posy(280, 150, 2, 3)

                            'testo di combo box

                            'string combobox
                            testo_mult_comb(0) = t_m_c1
                            testo_mult_comb(1) = t_m_c2
                            testo_mult_comb(2) = t_m_c3
                            testo_mult_comb(3) = t_m_c4
                            testo_mult_comb(4) = t_m_c5
                            testo_mult_comb(5) = t_m_c6

                            ' The text size of 14 matches the other two-question exercises.
                            dim_car = 14
                            'esegui prep_cb
                            prep_cb.SetupChoices(Lung_c, postop_c, posiz, posiz1, dim_car, testo_mult_comb)

                            ' Two entries, one per question.
                            Dim obj_vs(1) As Integer

                            ' Counting from 1, position 1 is "140 + 100 = ?" and position 4 is
                            ' "Addition".
                            obj_vs(0) = 1
                            ' Position 4 is testo_mult_comb(3), the first entry of the operation
                            ' group, the same pick as exercise 6.
                            obj_vs(1) = 4

                            ' The check follows SetupChoices, so positions 1 and 4 refer to the
                            ' choices just built.
                            att_risp.att_risposte_c(obj_vs, True)

                    End Select
                ' Any sub-step above 1 only sets the check again, with 1 and 4.
                Case Is > 1
                    ' Must stay equal to obj_vs above.
                    att_risp.att_risposte_c(New Integer() {1, 4}, True)
            End Select
        End If

    End Sub
    ''' <summary>
    ''' The layout and option order are the same as exercise 7, with 320, 80 and 400 in the
    ''' equalities.
    ''' </summary>
    Private Sub esercizio08()
        ' Only [Variant] 1 is handled, as in every exercise of this set.
        If [Variant] = 1 Then
            Select Case sotto_es
                Case 1
                    Select Case ExerciseSession.memorizza(, , , , , , , , , , , True)
                        Case "inizio"
                            'esegui

                            Dim testo_int As String = "Read the text of this problem and answer the questions by choosing the correct answers."
                            Dim font_n As Integer = 2
                            prep_cons.p_cons8(testo_int, 100, 14, 12, font_n, True, "", 1)

                            'scrivo il testo
                            Dim larg_testo As Integer = 560
                            Dim alt_testo As Integer = 100
                            Dim posiz As Object = 0
                            Dim posiz1 As Object = 100
                            Dim col As Color = Color.Yellow
                            ' Suffix 40 pairs this exercise with its problem text.
                            Dim nome_testo As String = "probl_40"
                            Dim nome_file As String = "f.i.n.e.40"
                            prep_rtbox.p_rtb(alt_testo, larg_testo, posiz, posiz1, col, nome_testo, nome_file)

                            Dim testo3 = "What is the equality that describes this problem exactly?"
                            Dim testo4 = "What operation do you perform to find the unknown?"
                            Dim lungf(0) As Integer
                            Dim postop(0) As Integer
                            Dim testo_oggetto(1) As Object
                            lungf(0) = 40
                            postop(0) = 550

                            testo_oggetto(0) = testo3
                            testo_oggetto(1) = testo4
                            ' The label positions repeat the other two-question exercises.
                            posiz = ExerciseSession.calc_posx(5, 200, 2, 1)
                            posiz1 = ExerciseSession.calc_posy(250, 150, 2, 1)
                            Dim font_txt_ogg(0) As Font
                            font_txt_ogg(0) = New Font("Arial", 10 * rsh, FontStyle.Bold)
                            Dim rowspan_F(0) As Integer
                            Dim colspan_F(0) As Integer
                            Dim ctesto_col(0) As Color
                            Dim ctesto_sfondo(0) As Color
                            rowspan_F(0) = 1
                            colspan_F(0) = 1
                            ctesto_col(0) = Color.Red
                            ctesto_sfondo(0) = Color.Transparent
                            prep_la.p_l1_11(lungf, postop, testo_oggetto, posiz, posiz1, font_txt_ogg, rowspan_F, colspan_F, ctesto_col, ctesto_sfondo)

                            'combo box per risposta

                            Dim t_m_c1 = "320 + 80 = ?"
                            ' Since 320 + 80 = 400, all three equalities state the same relation,
                            ' each with a different term hidden.
                            Dim t_m_c2 = "320 + ? = 400"
                            Dim t_m_c3 = "? + 80 = 400"
                            Dim t_m_c4 = "Addition"
                            Dim t_m_c5 = "Subtraction"
                            Dim t_m_c6 = "Division"
                            Dim testo_mult_comb(5) As Object

                            Dim Lung_c(0) As Integer
                            Dim postop_c(0) As Integer
                            Dim dim_car As Integer
                            postop_c(0) = 180

                            ' There is a single height of 30 for the six options.
                            Lung_c(0) = 30

                            ' The choice positions are unchanged from exercise 7.
                            posiz = ExerciseSession.calc_posx(5, 180, 2, 3)
                            posiz1 = ExerciseSession.calc_posy(280, 150, 2, 3)

                            'testo di combo box

                            'string combobox
                            testo_mult_comb(0) = t_m_c1
                            testo_mult_comb(1) = t_m_c2
                            testo_mult_comb(2) = t_m_c3
                            testo_mult_comb(3) = t_m_c4
                            testo_mult_comb(4) = t_m_c5
                            testo_mult_comb(5) = t_m_c6

                            ' The text size stays at 14.
                            dim_car = 14
                            'esegui prep_cb
                            prep_cb.SetupChoices(Lung_c, postop_c, posiz, posiz1, dim_car, testo_mult_comb)

                            ' Two expected positions, one per question.
                            Dim obj_vs(1) As Integer

                            ' Counting from 1, position 2 is "320 + ? = 400" and position 5 is
                            ' "Subtraction".
                            obj_vs(0) = 2
                            ' Compared with exercise 7's positions 1 and 4, each expected position
                            ' here moves one step further within its group of three.
                            obj_vs(1) = 5

                            ' The check is set up after the choices exist, as in exercise 7.
                            att_risp.att_risposte_c(obj_vs, True)

                    End Select
                ' Later sub-steps set the check again with 2 and 5 only.
                Case Is > 1
                    ' Must stay equal to obj_vs above.
                    att_risp.att_risposte_c(New Integer() {2, 5}, True)
            End Select
        End If

    End Sub
    ''' <summary>
    ''' The layout is the same as exercises 7 and 8, with 22, 20 and 42 in the equalities. It is the
    ''' highest exercise marked 1 in prep_int, matching ult_eserc = 9.
    ''' </summary>
    Private Sub esercizio09()
        ' The guard is the same as in the other eight exercises.
        If [Variant] = 1 Then
            Select Case sotto_es
                Case 1
                    Select Case ExerciseSession.memorizza(, , , , , , , , , , , True)
                        Case "inizio"
                            'esegui

                            Dim testo_int As String = "Read the text of this problem and answer the questions by choosing the correct answers."
                            Dim font_n As Integer = 2
                            prep_cons.p_cons8(testo_int, 100, 14, 12, font_n, True, "", 1)

                            'scrivo il testo
                            Dim larg_testo As Integer = 560
                            Dim alt_testo As Integer = 100
                            Dim posiz As Object = 0
                            Dim posiz1 As Object = 100
                            Dim col As Color = Color.Yellow
                            ' Suffix 41 is the highest in this set and pairs this exercise with
                            ' its problem text.
                            Dim nome_testo As String = "probl_41"
                            Dim nome_file As String = "f.i.n.e.41"
                            prep_rtbox.p_rtb(alt_testo, larg_testo, posiz, posiz1, col, nome_testo, nome_file)

                            Dim testo3 = "What is the equality that describes this problem exactly?"
                            Dim testo4 = "What operation do you perform to find the unknown?"
                            Dim lungf(0) As Integer
                            Dim postop(0) As Integer
                            Dim testo_oggetto(1) As Object
                            lungf(0) = 40
                            postop(0) = 550

                            testo_oggetto(0) = testo3
                            testo_oggetto(1) = testo4
                            ' The label layout is shared with exercises 4 to 8.
                            posiz = ExerciseSession.calc_posx(5, 200, 2, 1)
                            posiz1 = ExerciseSession.calc_posy(250, 150, 2, 1)
                            Dim font_txt_ogg(0) As Font
                            font_txt_ogg(0) = New Font("Arial", 10 * rsh, FontStyle.Bold)
                            Dim rowspan_F(0) As Integer
                            Dim colspan_F(0) As Integer
                            Dim ctesto_col(0) As Color
                            Dim ctesto_sfondo(0) As Color
                            rowspan_F(0) = 1
                            colspan_F(0) = 1
                            ctesto_col(0) = Color.Red
                            ctesto_sfondo(0) = Color.Transparent
                            prep_la.p_l1_11(lungf, postop, testo_oggetto, posiz, posiz1, font_txt_ogg, rowspan_F, colspan_F, ctesto_col, ctesto_sfondo)

                            'combo box per risposta

                            Dim t_m_c1 = "22 + 20 = ?"
                            ' Since 22 + 20 = 42, the three equalities describe one relation, each
                            ' hiding a different term.
                            Dim t_m_c2 = "22 + ? = 42"
                            Dim t_m_c3 = "? + 20 = 42"
                            Dim t_m_c4 = "Addition"
                            Dim t_m_c5 = "Subtraction"
                            Dim t_m_c6 = "Division"
                            Dim testo_mult_comb(5) As Object

                            Dim Lung_c(0) As Integer
                            Dim postop_c(0) As Integer
                            Dim dim_car As Integer
                            postop_c(0) = 180

                            ' There is one height of 30 for the six options.
                            Lung_c(0) = 30

                            posiz = ExerciseSession.calc_posx(5, 180, 2, 3)
                            posiz1 = ExerciseSession.calc_posy(280, 150, 2, 3)

                            'testo di combo box

                            'string combobox
                            testo_mult_comb(0) = t_m_c1
                            testo_mult_comb(1) = t_m_c2
                            testo_mult_comb(2) = t_m_c3
                            testo_mult_comb(3) = t_m_c4
                            testo_mult_comb(4) = t_m_c5
                            testo_mult_comb(5) = t_m_c6

                            ' The text size stays at 14.
                            dim_car = 14
                            'esegui prep_cb
                            prep_cb.SetupChoices(Lung_c, postop_c, posiz, posiz1, dim_car, testo_mult_comb)

                            ' Two entries, one per question group.
                            Dim obj_vs(1) As Integer

                            ' Counting from 1, position 2 is "22 + ? = 42" and position 5 is
                            ' "Subtraction".
                            obj_vs(0) = 2
                            ' These are the same positions as exercise 8, 2 and 5. The option
                            ' order is identical, so the same two picks apply.
                            obj_vs(1) = 5

                            ' The check is set up last, after SetupChoices.
                            att_risp.att_risposte_c(obj_vs, True)

                    End Select
                ' Later sub-steps repeat the check with 2 and 5 and build nothing.
                Case Is > 1
                    ' Must stay equal to obj_vs above.
                    att_risp.att_risposte_c(New Integer() {2, 5}, True)
            End Select
        End If

    End Sub
    Private Sub esercizio10()

    End Sub
    Private Sub esercizio11()

    End Sub
    Private Sub esercizio12()

    End Sub
    Private Sub esercizio13()

    End Sub
    Private Sub esercizio14()

    End Sub
    Private Sub esercizio15()

    End Sub
    Private Sub esercizio16()

    End Sub
    Private Sub esercizio17()

    End Sub
    Private Sub esercizio18()

    End Sub
    Private Sub esercizio19()

    End Sub
    Private Sub esercizio20()

    End Sub

    ''' <summary>
    ''' When ReturnButton is hidden, the screen is prepared. When it is visible, the session is
    ''' cleared and the current exercise is shown again.
    ''' </summary>
    Public Sub inizio()

        Select Case MainForm.ReturnButton.Visible
            ' With ReturnButton hidden, this branch neither resets n_intervento nor clears the
            ' session, as the True branch does.
            Case False
                ' Only the screen preparation runs here. esercx, [Variant] and sotto_es are left
                ' as they are.
                Preparation.p_schermo()
            ' This case matches exactly when ReturnButton is visible.
            Case True
                ' esercx is not reset here, so ritorno reopens the exercise that was current, not
                ' the first one.
                n_intervento = 0
                ' The session is cleared before ritorno, so the current exercise is built after
                ' the clearing. sotto_es is not reset either, so with a sotto_es above 1 the
                ' exercise sub only sets its answer check again.
                ExerciseSession.scarica_tutto()
                ' ritorno first updates the remaining count and then runs the exercise chosen by
                ' esercx.
                ritorno()
        End Select
    End Sub
    ''' <summary>
    ''' Resets the set to its first exercise, with variant, sub-steps and Counter set back to their
    ''' starting values, then calls prep_intervento.
    ''' </summary>
    Public Sub prep_int()
        ' Exercises 1 to 9 are marked with 1 and exercises 10 to 20 with 0, so eserc needs indices
        ' up to 20.
        eserc(1) = 1
        eserc(2) = 1
        eserc(3) = 1
        eserc(4) = 1
        eserc(5) = 1
        eserc(6) = 1
        eserc(7) = 1
        eserc(8) = 1
        eserc(9) = 1
        ' Indices 10 to 20 are marked 0, so the marked range ends at 9, the same value given to
        ' ult_eserc below.
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        eserc(13) = 0
        eserc(14) = 0
        eserc(15) = 0
        eserc(16) = 0
        eserc(17) = 0
        eserc(18) = 0
        eserc(19) = 0
        eserc(20) = 0
        ' ult_eserc is the last exercise marked 1. If more exercises are enabled, raise it too, or
        ' the remaining count shown by ritorno goes wrong.
        ult_eserc = 9
        ' esercx 1 makes ritorno call esercizio01, and [Variant] 1 with sotto_es 1 selects its
        ' screen-building branch. With these values conta_es shows 9 - 1 = 8.
        esercx = 1
        [Variant] = 1
        sotto_es = 1
        sotto_sotto_es = 1
        Counter = 0

        ' prep_intervento is called only after every value above has been set, so it runs with the
        ' reset values.
        Preparation.prep_intervento()

    End Sub
    ''' <summary>
    ''' Public wrapper so the private ritorno can be reached from outside this module.
    ''' </summary>
    Public Sub ritorno_int()


        ' ritorno uses esercx, [Variant] and sotto_es as they stand at this call and changes none
        ' of them.
        ritorno()

    End Sub
    ''' <summary>
    ''' Updates the remaining-count box, then runs the exercise numbered esercx. A value outside 1
    ''' to 20 only updates the box.
    ''' </summary>
    Private Sub ritorno()

        ' The exercise on screen is not counted. With ult_eserc = 9 and esercx = 3 the box shows
        ' 6, and on exercise 9 it shows 0.
        MainForm.conta_es.text = ult_eserc - esercx
        ' esercx picks the sub by its number, from esercizio01 for 1 to esercizio20 for 20. The
        ' count box is set before this choice, so it changes even when no case matches: esercx 0
        ' with ult_eserc 9 shows 9.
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
            ' Cases 10 to 20 call the exercises that prep_int marks with 0.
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
            Case 16
                esercizio16()
            Case 17
                esercizio17()
            Case 18
                esercizio18()
            Case 19
                esercizio19()
            Case 20
                esercizio20()
        End Select
    End Sub
End Module
