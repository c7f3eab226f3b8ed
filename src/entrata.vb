''' <summary>
''' Starts and routes the program's numbered interventions. partenza sets n_intervento to -1, runs
''' the carica_ loaders, then calls comincia. comincia first runs inizializza, which sets the shared
''' colour variables, screen scale factors, the aspect ratio, the texts and the contenuto
''' descriptions, and then calls prep_int on the module matched to n_intervento. ritorno uses the
''' same number-to-module table to call that module's ritorno_int, without reinitialising. Both
''' Select Case blocks must list the same number-to-module pairs, or an intervention's prepare and
''' return paths would reach different modules.
''' </summary>
Module entrata

    ''' <summary>
    ''' Fills contenuto with one description for each intervention number from 1 to 60, which is the
    ''' positive range that comincia and ritorno dispatch. Index 0 and the negative numbers get no
    ''' text here and are left untouched. Because inizializza calls this, the entries are rewritten
    ''' every time comincia runs.
    ''' </summary>
    Sub definisci_contenuto()
        ' Each text gives the topic area before the dash and the goal after it, so several numbers
        ' share a prefix; for example 6, 7 and 16 all begin with Word problems.
        contenuto(1) = "Whole numbers - Represent numbers over 1000 using arithmetic blocks."
        contenuto(2) = "Whole numbers - Represent numbers over 1000 using the abacus."
        contenuto(3) = "Whole numbers - Count by 1, 10, 100 progressively and regressively beyond 1000."
        contenuto(4) = "Decompositions - Decompose whole numbers over one thousand."
        contenuto(5) = "Sets - Represent disjoint and joint sets using Venn diagrams."
        contenuto(6) = "Word problems - Solve problems with one or two operations."
        contenuto(7) = "Word problems - Solve problems with two operations."
        contenuto(8) = "Calculation - Count by 10 and by 11."
        contenuto(9) = "Length measurements - Know the multiples of the meter."
        contenuto(10) = "Equivalences - Perform equivalences between the multiples of the meter."
        contenuto(11) = "Tenths and hundredths - Represent tenths and hundredths with boards divided into 10 and 100 parts."
        contenuto(12) = "Tenths and hundredths - Represent tenths and hundredths with boards divided into 10 and 100 parts."
        contenuto(13) = "Tenths and hundredths - Add and subtract one tenth and one hundredth from a number using boards divided into tenths and hundredths."
        contenuto(14) = "Tenths and hundredths - Represent decimal numbers with the abacus."
        contenuto(15) = "Logical connectives 'and' 'or' - Use the logical connectives ‘and’ and ‘or’ correctly when classifying objects by two attributes."
        contenuto(16) = "Word problems - Solve problems with two operations."
        contenuto(17) = "Word problems - Solve problems with two operations using diagrams."
        contenuto(18) = "Tables - Memorize the 6 and 7 tables both in sequence and skipping."
        contenuto(19) = "Polygons - Recognize convex and concave polygons and classify them by number of sides."
        contenuto(20) = "Quadrilaterals - Recognize quadrilaterals."
        contenuto(21) = "Decimal numbers - Count by 0.01, 0.1, 1 progressively and regressively."
        contenuto(22) = "Decimal numbers - Decompose decimal numbers."
        contenuto(23) = "Fractional numbers - Represent a fraction as part of a surface."
        contenuto(24) = "Fractional numbers - Represent fractional numbers as part of a set of elements."
        contenuto(25) = "Histograms - Interpret and draw histograms and bar charts."
        contenuto(26) = "Word problems - Solve problems with two operations using diagrams."
        contenuto(27) = "Word problems - Solve problems with two operations using diagrams."
        contenuto(28) = "Calculation - Count by 3 - 4 - 5 - 9 - 30 - 40."
        contenuto(29) = "Quadrilaterals - Classify quadrilaterals."
        contenuto(30) = "Perimeters - Measure and calculate the perimeter of irregular polygons."
        contenuto(31) = "Additions - Know the commutative property - Perform additions with whole numbers."
        contenuto(32) = "Additions - Perform additions with decimal numbers."
        contenuto(33) = "Subtractions - Deepen the concept of subtraction."
        contenuto(34) = "Subtractions - Know the invariant property of subtraction and apply it to mental calculation."
        contenuto(35) = "Histograms - Interpret and draw histograms and bar charts."
        contenuto(36) = "Word problems - Solve problems with 3 operations."
        contenuto(37) = "Word problems - Identify and use the relationships between gross weight, net weight, and tare."
        contenuto(38) = "Calculation - Count by 35 - 60 - 100 - 120 - 200 - 240."
        contenuto(39) = "Perimeters - Calculate the perimeter of a regular polygon given its side, and vice versa."
        contenuto(40) = "Angles - Recognize acute, obtuse, convex, concave, right, straight, and full angles."
        contenuto(41) = "Subtractions - Perform subtractions with decimal numbers."
        contenuto(42) = "Subtractions - Perform subtractions with double regrouping."
        contenuto(43) = "Fractions - Know the concept of complementary fraction."
        contenuto(44) = "Fractions - Recognize improper and apparent fractions."
        contenuto(45) = "Flowcharts - Complete simple flowcharts understanding the meaning of the main graphic conventions."
        contenuto(46) = "Word problems - Solve problems related to net weight, gross weight, and tare."
        contenuto(47) = "Word problems - Solve arithmetic problems with two or three operations identifying intermediate unknowns."
        contenuto(48) = "Tables - Memorize the 8 and 9 tables both in sequence and skipping."
        contenuto(49) = "Angles - Classify the various types of angles (acute, obtuse, convex, concave, right, straight, full)."
        contenuto(50) = "Length measurements - Know the submultiples of the meter (dm, cm, mm) and perform equivalences."
        contenuto(51) = "Multiplications - Understand the logical basis of multiplication."
        contenuto(52) = "Multiplications - Know the commutative and distributive properties of multiplication."
        contenuto(53) = "Multiplications - Perform multiplications with decimals in the multiplicand and multiplier."
        contenuto(54) = "Multiplications - Perform multiplications with decimals."
        contenuto(55) = "Probability - Understand the meaning of the words 'probable, certain, possible, impossible'."
        contenuto(56) = "Word problems - Solve arithmetic problems with two or three operations identifying intermediate unknowns."
        contenuto(57) = "Word problems - Know the concepts of expense, profit, revenue."
        contenuto(58) = "Tables - Memorize the 6, 7, 8, 9 tables."
        contenuto(59) = "Length measurements - Know the submultiples of the meter (dm, cm, mm) and perform equivalences."
        ' 60 is the last index filled, and comincia has a Case for each number from 1 to 60, so
        ' every positive intervention it can prepare has a description.
        contenuto(60) = "Weight measurements - Know the multiples and submultiples of the gram."
    End Sub

    ''' <summary>
    ''' Runs inizializza and then hands control to the prep_int of the module numbered by
    ''' n_intervento, so the caller must set n_intervento first, as partenza does with -1.
    ''' </summary>
    Sub comincia()

        ' Runs on every call, so colours, scale factors and contenuto are recomputed each time an
        ' intervention starts and are in place before any prep_int runs.
        inizializza()

        ' There is no Case Else, so a number with no Case, such as -4 or anything above 60,
        ' matches nothing: the call initialises and then returns without preparing any module.
        Select Case n_intervento

            ' The negative numbers -7 to -1 select modules that have no entry in contenuto, and 0
            ' has none either.
            Case -7
                int_schede.prep_int()
            Case -6
                int_istr.prep_int()
            Case -5
                int_codice.prep_int()
            Case -3
                ReviewIntervention.prep_int()
            Case -2
                ObjectivesIntervention.prep_int()
            Case -1
                InterventionMinus1.prep_int()
            Case 0
                Intervention00.prep_int()
            Case 1
                Intervention01.prep_int()
            Case 2
                AbacusExercises.prep_int()
            Case 3
                Intervention03.prep_int()
            Case 4
                Intervention04.prep_int()
            Case 5
                ExerciseController.prep_int()
            Case 6
                Intervention06.prep_int()
            Case 7
                Intervention07.prep_int()
            Case 8
                Intervention08.prep_int()
            Case 9
                ExerciseRunner.prep_int()
            Case 10
                ExerciseRunner2.prep_int()
            Case 11
                ExerciseModule.prep_int()
            Case 12
                Intervention12.prep_int()
            Case 13
                ExerciseController2.prep_int()
            Case 14
                Exercises.prep_int()
            Case 15
                Intervention15.prep_int()
            Case 16
                Intervention16.prep_int()
            Case 17
                Intervention17.prep_int()
            Case 18
                TimesTableExercises.prep_int()
            Case 19
                ExerciseFlow.prep_int()
            Case 20
                ExerciseModule2.prep_int()
            Case 21
                ExerciseController3.prep_int()
            Case 22
                ExerciseRunner3.prep_int()
            Case 23
                Intervention23.prep_int()
            Case 24
                Intervention24.prep_int()
            Case 25
                ChartExercises.prep_int()
            Case 26
                Intervention26.prep_int()
            Case 27
                Intervention27.prep_int()
            Case 28
                Intervention28.prep_int()
            Case 29
                ExerciseRunner4.prep_int()
            Case 30
                ExerciseRunner5.prep_int()
            Case 31
                Intervention31.prep_int()
            Case 32
                Exercises2.prep_int()
            Case 33
                ExerciseSet.prep_int()
            Case 34
                IntegerExercises.prep_int()
            Case 35
                ExerciseRunner6.prep_int()
            Case 36
                Intervention36.prep_int()
            Case 37
                Intervention37.prep_int()
            Case 38
                ExerciseRunner7.prep_int()
            Case 39
                ExerciseController4.prep_int()
            Case 40
                ExerciseFlow2.prep_int()
            Case 41
                SubtractionLessonOne.prep_int()
            Case 42
                SubtractionLessonTwo.prep_int()
            Case 43
                Intervention43.prep_int()
            Case 44
                ExerciseModule3.prep_int()
            Case 45
                FlowchartLesson.prep_int()
            Case 46
                Intervention46.prep_int()
            Case 47
                Intervention47.prep_int()
            Case 48
                Intervention48.prep_int()
            Case 49
                Intervention49.prep_int()
            Case 50
                ExerciseController5.prep_int()
            Case 51
                Intervention51.prep_int()
            Case 52
                ExerciseRunner8.prep_int()
            Case 53
                ExerciseRunner9.prep_int()
            Case 54
                Intervention54.prep_int()
            Case 55
                ExerciseRunner10.prep_int()
            Case 56
                Intervention56.prep_int()
            Case 57
                ExerciseModule4.prep_int()
            Case 58
                Intervention58.prep_int()
            Case 59
                UnitConversionLesson.prep_int()
            Case 60
                ExerciseFlow3.prep_int()
        End Select
    End Sub

    ''' <summary>
    ''' Sets up shared state in a fixed order: the sixteen QBColor palette entries, extra colours
    ''' packed by hand, screen scale factors against an 800 by 600 base, the 16:9 ratio RPV, and
    ''' finally the texts and topic descriptions.
    ''' </summary>
    Sub inizializza()
        ' richiamo sistema dei colori

        nero = QBColor(0)
        ' QBColor arguments 0 to 15 select the classic sixteen-colour palette in order, so blu is
        ' entry 1 and bianco entry 15.
        blu = QBColor(1)
        verde = QBColor(2)
        ciano = QBColor(3)
        rosso = QBColor(4)
        magenta = QBColor(5)
        giallo_scuro = QBColor(6)
        grigio_chiaro = QBColor(7)
        grigio_scuro = QBColor(8)
        azzurro = QBColor(9)
        verde_chiaro = QBColor(10)
        ciano_chiaro = QBColor(11)
        rosso_chiaro = QBColor(12)
        magenta_chiaro = QBColor(13)
        giallo_chiaro = QBColor(14)
        bianco = QBColor(15)

        ' Each custom colour packs red + green*256 + blue*65536, the same layout as QBColor
        ' values, with red in the lowest byte; for verde1 that is 40 + 60928 + 9109504 = 9170472.
        verde1 = 40 + 238 * 256 + 139 * 256 * 256
        verde2 = 0 + 192 * 256 + 192 * 256 * 256
        rosa = 249 + 133 * 256 + 94 * 256 * 256
        rosa1 = 220 + 119 * 256 + 75 * 256 * 256
        azzurro1 = 143 + 250 * 256 + 250 * 256 * 256
        azzurro2 = 78 + 159 * 256 + 220 * 256 * 256

        ' viola1 works out to 255 + 0 + 16711680 = 16711935, which is full red and full blue with
        ' no green.
        viola1 = 255 + 0 * 256 + 255 * 256 * 256
        viola = 147 + 70 * 256 + 217 * 256 * 256

        giallo1 = 216 + 233 * 256 + 10 * 256 * 256

        ' arancio works out to 255 + 32768 + 0 = 33023, which is full red, half green and no blue.
        arancio = 255 + 128 * 256 + 0 * 256 * 256

        ' This second assignment replaces the QBColor(0) value set above, so after inizializza
        ' nero holds Color.Black.
        nero = Color.Black

        ' GetSystemMetrics(0) and GetSystemMetrics(1) return the primary screen's width and height
        ' in pixels. Dividing them by 800 and 600 gives horizontal and vertical scale factors
        ' relative to an 800x600 layout; for example, 1920x1080 gives rs = 2.4 and rsh = 1.8.
        rs = GetSystemMetrics(0) / 800
        rsh = GetSystemMetrics(1) / 600
        ' rst is one factor for both axes, the mean of the two; with the 1920x1080 figures it is
        ' (2.4 + 1.8) / 2 = 2.1.
        rst = (rs + rsh) / 2
        ' pigreco is a fixed value of pi to 15 significant digits.
        pigreco = 3.14159265358979

        Dim a As Integer = Screen.PrimaryScreen.Bounds.Width
        Dim b As Integer = Screen.PrimaryScreen.Bounds.Height
        ' RPV divides the 16:9 ratio by the screen's actual width-to-height ratio. VB's / operator
        ' gives a floating-point result even for two Integers, so 1920x1080 gives RPV = 1.0 and
        ' 1280x1024 gives 1.7778 / 1.25 ≈ 1.42.
        RPV = (16 / 9) / (a / b)

        ' Both text setups come last, after the colours and scale factors are in place.
        prep_testi
        definisci_contenuto()

    End Sub
    ''' <summary>
    ''' Entry sequence: selects intervention -1, creates the shared control sets through the carica_
    ''' loaders, and then starts that intervention through comincia.
    ''' </summary>
    Sub partenza()
        ' Setting -1 before comincia makes InterventionMinus1 the first module prepared.
        n_intervento = -1
        ' Every loader finishes before comincia, so the controls already exist when the first
        ' prep_int runs.
        carica_80button()
        carica_70label()
        carica_label1()
        carica_30label2()
        carica_label3()
        carica_30textbox()
        carica_10textbox1()
        carica_50picturebox()
        carica_10picturebox1()
        carica_10picturebox2()
        carica_picturebox3()
        carica_10panel()
        carica_mag_imm()
        carica_sch_ar()
        carica_40_label_op()
        carica_10lin()
        carica_10elliss()
        carica_20s()
        carica_20s1()
        carica_10textbox1()
        carica_textbox2()
        carica_textbox3()
        carica_textbox4()
        carica_textbox5()
        carica_textbox6()
        carica_textbox7()
        carica_textbox8()
        comincia()
    End Sub
    ''' <summary>
    ''' Sends control back to the ritorno_int of the current intervention, chosen by the same
    ''' n_intervento numbering as comincia. Unlike comincia it does not call inizializza, so
    ''' colours, scale factors and contenuto keep the values set when the intervention started.
    ''' </summary>
    Sub ritorno()

        ' As in comincia, a number with no Case, such as -4 or 61, matches nothing and no module
        ' is called.
        Select Case n_intervento
            Case -7
                int_schede.ritorno_int()
            Case -6
                int_istr.ritorno_int()
            Case -5
                int_codice.ritorno_int()
            Case -3
                ReviewIntervention.ritorno_int()
            Case -2
                ObjectivesIntervention.ritorno_int()
            Case -1
                InterventionMinus1.ritorno_int()
            Case 0
                Intervention00.ritorno_int()
            Case 1
                Intervention01.ritorno_int()
            Case 2
                AbacusExercises.ritorno_int()
            Case 3
                Intervention03.ritorno_int()
            Case 4
                Intervention04.ritorno_int()
            Case 5
                ExerciseController.ritorno_int()
            Case 6
                Intervention06.ritorno_int()
            Case 7
                Intervention07.ritorno_int()
            Case 8
                Intervention08.ritorno_int()
            Case 9
                ExerciseRunner.ritorno_int()
            Case 10
                ExerciseRunner2.ritorno_int()
            Case 11
                ExerciseModule.ritorno_int()
            Case 12
                Intervention12.ritorno_int()
            Case 13
                ExerciseController2.ritorno_int()
            Case 14
                Exercises.ritorno_int()
            Case 15
                Intervention15.ritorno_int()
            Case 16
                Intervention16.ritorno_int()
            Case 17
                Intervention17.ritorno_int()
            Case 18
                TimesTableExercises.ritorno_int()
            Case 19
                ExerciseFlow.ritorno_int()
            Case 20
                ExerciseModule2.ritorno_int()
            Case 21
                ExerciseController3.ritorno_int()
            Case 22
                ExerciseRunner3.ritorno_int()
            Case 23
                Intervention23.ritorno_int()
            Case 24
                Intervention24.ritorno_int()
            Case 25
                ChartExercises.ritorno_int()
            Case 26
                Intervention26.ritorno_int()
            Case 27
                Intervention27.ritorno_int()
            Case 28
                Intervention28.ritorno_int()
            Case 29
                ExerciseRunner4.ritorno_int()
            Case 30
                ExerciseRunner5.ritorno_int()
            Case 31
                Intervention31.ritorno_int()
            Case 32
                Exercises2.ritorno_int()
            Case 33
                ExerciseSet.ritorno_int()
            Case 34
                IntegerExercises.ritorno_int()
            Case 35
                ExerciseRunner6.ritorno_int()
            Case 36
                Intervention36.ritorno_int()
            Case 37
                Intervention37.ritorno_int()
            Case 38
                ExerciseRunner7.ritorno_int()
            Case 39
                ExerciseController4.ritorno_int()
            Case 40
                ExerciseFlow2.ritorno_int()
            Case 41
                SubtractionLessonOne.ritorno_int()
            Case 42
                SubtractionLessonTwo.ritorno_int()
            Case 43
                Intervention43.ritorno_int()
            Case 44
                ExerciseModule3.ritorno_int()
            Case 45
                FlowchartLesson.ritorno_int()
            Case 46
                Intervention46.ritorno_int()
            Case 47
                Intervention47.ritorno_int()
            Case 48
                Intervention48.ritorno_int()
            Case 49
                Intervention49.ritorno_int()
            Case 50
                ExerciseController5.ritorno_int()
            Case 51
                Intervention51.ritorno_int()
            Case 52
                ExerciseRunner8.ritorno_int()
            Case 53
                ExerciseRunner9.ritorno_int()
            Case 54
                Intervention54.ritorno_int()
            Case 55
                ExerciseRunner10.ritorno_int()
            Case 56
                Intervention56.ritorno_int()
            Case 57
                ExerciseModule4.ritorno_int()
            Case 58
                Intervention58.ritorno_int()
            Case 59
                UnitConversionLesson.ritorno_int()
            Case 60
                ' 60 is the highest number handled here, matching the last description filled in
                ' definisci_contenuto.
                ExerciseFlow3.ritorno_int()
        End Select

    End Sub

End Module
