''' <summary>
''' Drives a sequence of guided multiplication exercises with decimal points, selected by the shared
''' index esercx. prep_int sets the shared counters and the eserc flags, then calls prep_intervento.
''' ritorno is reached directly, through ritorno_int, or through inizio; it refreshes the conta_es
''' counter and dispatches to the exercise matching esercx. Each active exercise acts only when
''' [Variant] is 1. On sub-step sotto_es = 1, and only if memorizza returns "inizio", it shows the
''' instruction with p_cons8, lays out the factors with p_operaz and hands the partial products,
''' result and decimal point to att_operaz_virgola; on later sub-steps it calls att_operaz_virgola
''' with all zeros.
''' </summary>
Module ExerciseRunner9

    ''' <summary>
    ''' Works 43.2 × 12 as the integer product 432 × 12 = 5184, then places the point to give 518.4.
    ''' Exercises 2 to 6 follow the same pattern with other numbers.
    ''' </summary>
    Private Sub esercizio01()
        If [Variant] = 1 Then
            If sotto_es = 1 Then
                ' The setup below runs only when memorizza returns "inizio". Any other result, or
                ' a [Variant] other than 1, makes the call do nothing.
                If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    p_cons8("Carry out this operation with the decimal point in the multiplicand. Perform the operation as if the decimal point were not there, and at the end place the decimal point in the result at the position that will be indicated.", 120, 16, 12, 2, True, spieg_operaz, 1)

                    ' testo, azioni and ordini have equal length and are paired by index. The
                    ' dotted token "3." carries the multiplicand's decimal point, so 43.2 is
                    ' spelled 4, 3., 2.
                    Dim testo As String() = {"4", "3.", "2", "x", "1", "2", "="}
                    Dim azioni As Integer() = {3, 4, 5, 6, 4, 5, 6}
                    Dim ordini As Integer() = {2, 2, 2, 2, 3, 3, 3}
                    Dim riff1 As Integer() = {3, 2}
                    Dim riff2 As Integer() = {4, 6}
                    Dim ris As Integer() = {4, 4}
                    Dim tipo = 1
                    p_operaz(150, 200, 40, 40, 7, 7, testo, azioni, ordini, riff1, riff2, ris, 18, tipo)
                    'ora metto le due somme parziali

                    testo = {"4", "6", "8", "-", "2", "3", "4", "4", "8", "1", "5", "."}
                    ' Entries are listed right to left within each row. Sorted by ascending
                    ' azioni, row 4 reads 864 (432 × 2), row 5 reads 432 followed by the "-"
                    ' placeholder (432 × 1 shifted one column), and row 6 reads 5184. The final
                    ' "." sits at azioni 4, beside the 8, giving 518.4.
                    azioni = {5, 4, 3, 5, 4, 3, 2, 5, 4, 3, 2, 4}
                    ordini = {4, 4, 4, 5, 5, 5, 5, 6, 6, 6, 6, 6}
                    ' posto holds 7, the index of the first row-6 entry in testo, and
                    ' posto_virgola below holds 11, the index of the "." entry. These two values
                    ' equal those indices in every exercise, so any edit to the arrays should keep
                    ' them aligned.
                    Dim posto = New Integer() {7}
                    Dim messaggi = New Object() {"Place the decimal point. The decimal point goes here because the result must have the same number of decimal digits as the multiplicand, that is, one in this case."}
                    Dim posto_virgola As Integer() = {11}
                    ' The trailing 7, 7 repeats the pair given to p_operaz above; each exercise
                    ' passes the same pair to both calls.
                    att_operaz_virgola(testo, azioni, ordini, posto, messaggi, posto_virgola, 7, 7, 1)
                End If
            ElseIf sotto_es > 1 Then
                ' Later sub-steps pass zeros for every argument instead of arrays, so the exercise
                ' data above is built only on the first sub-step.
                att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)

            End If
        End If

    End Sub

    ''' <summary>
    ''' Same layout as exercise 1, for 3.12 × 23. Row 4 holds 312 × 3 = 936, row 5 holds 312 × 2 =
    ''' 624 shifted, and row 6 holds 7176. The point at azioni 3 gives 71.76.
    ''' </summary>
    Private Sub esercizio02()
        If [Variant] = 1 Then
            If sotto_es = 1 Then
                If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    p_cons8("Carry out this operation with the decimal point in the multiplicand. This operation has 2 decimal digits in the multiplicand, so the result must also have 2 decimal digits.", 120, 16, 12, 2, True, spieg_operaz, 1)

                    Dim testo As String() = {"3.", "1", "2", "x", "2", "3", "="}
                    Dim azioni As Integer() = {3, 4, 5, 6, 4, 5, 6}
                    Dim ordini As Integer() = {2, 2, 2, 2, 3, 3, 3}
                    Dim riff1 As Integer() = {3, 2}
                    Dim riff2 As Integer() = {4, 6}
                    Dim ris As Integer() = {4, 4}
                    Dim tipo = 1
                    p_operaz(150, 200, 40, 40, 7, 7, testo, azioni, ordini, riff1, riff2, ris, 18, tipo)
                    'ora metto le due somme parziali

                    testo = {"6", "3", "9", "-", "4", "2", "6", "6", "7", "1", "7", "."}
                    azioni = {5, 4, 3, 5, 4, 3, 2, 5, 4, 3, 2, 3}
                    ordini = {4, 4, 4, 5, 5, 5, 5, 6, 6, 6, 6, 6}
                    Dim posto = New Integer() {7}
                    Dim messaggi = New Object() {"Place the decimal point. The decimal point goes here because the result must have the same number of decimal digits as the multiplicand, that is, two in this case."}
                    Dim posto_virgola As Integer() = {11}
                    att_operaz_virgola(testo, azioni, ordini, posto, messaggi, posto_virgola, 7, 7, 1)
                End If
            ElseIf sotto_es > 1 Then
                att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)

            End If
        End If

    End Sub

    ''' <summary>
    ''' 1.234 × 24 uses one more column: 1234 × 4 = 4936, 1234 × 2 = 2468 shifted, total 29616. The
    ''' point at azioni 3 leaves three digits after it, giving 29.616. Both the p_operaz and
    ''' att_operaz_virgola calls use 8, 7 here instead of 7, 7.
    ''' </summary>
    Private Sub esercizio03()
        If [Variant] = 1 Then
            If sotto_es = 1 Then
                If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    p_cons8("Carry out this operation with the decimal point in the multiplicand. This operation has 3 decimal digits in the multiplicand, so the result must also have 3 decimal digits.", 120, 16, 12, 2, True, spieg_operaz, 1)

                    Dim testo As String() = {"1.", "2", "3", "4", "x", "2", "4", "="}
                    Dim azioni As Integer() = {3, 4, 5, 6, 7, 5, 6, 7}
                    Dim ordini As Integer() = {2, 2, 2, 2, 2, 3, 3, 3}
                    Dim riff1 As Integer() = {3, 2}
                    Dim riff2 As Integer() = {4, 6}
                    Dim ris As Integer() = {5, 5}
                    Dim tipo = 1
                    p_operaz(150, 200, 40, 40, 8, 7, testo, azioni, ordini, riff1, riff2, ris, 18, tipo)
                    'ora metto le due somme parziali

                    testo = {"6", "3", "9", "4", "-", "8", "6", "4", "2", "6", "1", "6", "9", "2", "."}
                    azioni = {6, 5, 4, 3, 6, 5, 4, 3, 2, 6, 5, 4, 3, 2, 3}
                    ordini = {4, 4, 4, 4, 5, 5, 5, 5, 5, 6, 6, 6, 6, 6, 6}
                    ' Rows 4 and 5 now hold four and five entries, so the first row-6 entry moves
                    ' to index 9 and the "." to index 14.
                    Dim posto = New Integer() {9}
                    Dim messaggi = New Object() {"Place the decimal point. The decimal point goes here because the result must have the same number of decimal digits as the multiplicand, that is, three in this case."}
                    Dim posto_virgola As Integer() = {14}
                    att_operaz_virgola(testo, azioni, ordini, posto, messaggi, posto_virgola, 8, 7, 1)
                End If
            ElseIf sotto_es > 1 Then
                att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)

            End If
        End If

    End Sub
    ''' <summary>
    ''' 32.2 × 3.2 has a dotted token in both factors, and its columns start one further right. 322
    ''' × 32 = 10304, and the point at azioni 4 gives 103.04, two decimal digits from one plus one.
    ''' </summary>
    Private Sub esercizio04()
        If [Variant] = 1 Then
            If sotto_es = 1 Then
                If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    p_cons8("Carry out this operation with the decimal point in both the multiplicand and the multiplier. Perform the operation as if the decimal points were not there, and at the end place the decimal point in the result at the position that will be indicated.", 120, 14, 12, 2, True, spieg_operaz, 1)

                    Dim testo As String() = {"3", "2.", "2", "x", "3.", "2", "="}
                    Dim azioni As Integer() = {4, 5, 6, 7, 5, 6, 7}
                    Dim ordini As Integer() = {2, 2, 2, 2, 3, 3, 3}
                    Dim riff1 As Integer() = {4, 2}
                    Dim riff2 As Integer() = {4, 6}
                    Dim ris As Integer() = {4, 5}
                    Dim tipo = 1
                    p_operaz(150, 200, 40, 40, 8, 7, testo, azioni, ordini, riff1, riff2, ris, 18, tipo)
                    'ora metto le due somme parziali

                    testo = {"4", "4", "6", "-", "6", "6", "9", "4", "0", "3", "0", "1", "."}
                    azioni = {6, 5, 4, 6, 5, 4, 3, 6, 5, 4, 3, 2, 4}
                    ordini = {4, 4, 4, 5, 5, 5, 5, 6, 6, 6, 6, 6, 6}
                    Dim posto = New Integer() {7}
                    Dim messaggi = New Object() {"Place the decimal point. The decimal point goes here because the result must have the same number of decimal digits as the multiplicand plus those of the multiplier, that is, 2 in this case."}
                    Dim posto_virgola As Integer() = {12}
                    att_operaz_virgola(testo, azioni, ordini, posto, messaggi, posto_virgola, 8, 7, 1)
                End If
            ElseIf sotto_es > 1 Then
                att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)

            End If
        End If

    End Sub
    ''' <summary>
    ''' 3.12 × 2.3 reuses exercise 2's digits and partial products unchanged. Only the final "."
    ''' moves, from azioni 3 to azioni 2, turning 7176 into 7.176.
    ''' </summary>
    Private Sub esercizio05()
        If [Variant] = 1 Then
            If sotto_es = 1 Then
                If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    p_cons8("Carry out this operation with the decimal point in both the multiplicand and the multiplier. This operation has 2 decimal digits in the multiplicand and one in the multiplier, so the result must have 3 decimal digits.", 120, 14, 12, 2, True, spieg_operaz, 1)

                    Dim testo As String() = {"3.", "1", "2", "x", "2.", "3", "="}
                    Dim azioni As Integer() = {3, 4, 5, 6, 4, 5, 6}
                    Dim ordini As Integer() = {2, 2, 2, 2, 3, 3, 3}
                    Dim riff1 As Integer() = {3, 2}
                    Dim riff2 As Integer() = {4, 6}
                    Dim ris As Integer() = {4, 4}
                    Dim tipo = 1
                    p_operaz(150, 200, 40, 40, 7, 7, testo, azioni, ordini, riff1, riff2, ris, 18, tipo)
                    'ora metto le due somme parziali

                    testo = {"6", "3", "9", "-", "4", "2", "6", "6", "7", "1", "7", "."}
                    azioni = {5, 4, 3, 5, 4, 3, 2, 5, 4, 3, 2, 2}
                    ordini = {4, 4, 4, 5, 5, 5, 5, 6, 6, 6, 6, 6}
                    Dim posto = New Integer() {7}
                    Dim messaggi = New Object() {"Place the decimal point. The decimal point goes here because the result must have the same number of decimal digits as the multiplicand plus those of the multiplier, that is, three in this case."}
                    Dim posto_virgola As Integer() = {11}
                    att_operaz_virgola(testo, azioni, ordini, posto, messaggi, posto_virgola, 7, 7, 1)
                End If
            ElseIf sotto_es > 1 Then
                att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)

            End If
        End If

    End Sub
    ''' <summary>
    ''' 3.534 × 2.4: 3534 × 4 = 14136, 3534 × 2 = 7068 shifted, total 84816. The point at azioni 2
    ''' gives 8.4816, with four decimal digits.
    ''' </summary>
    Private Sub esercizio06()
        If [Variant] = 1 Then
            If sotto_es = 1 Then
                If memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                    p_cons8("Carry out this operation with the decimal point in both the multiplicand and the multiplier. This operation has 3 decimal digits in the multiplicand plus one in the multiplier, so the result must have 4 decimal digits.", 120, 14, 12, 2, True, spieg_operaz, 1)

                    Dim testo As String() = {"3.", "5", "3", "4", "x", "2.", "4", "="}
                    Dim azioni As Integer() = {3, 4, 5, 6, 7, 5, 6, 7}
                    Dim ordini As Integer() = {2, 2, 2, 2, 2, 3, 3, 3}
                    Dim riff1 As Integer() = {3, 2}
                    Dim riff2 As Integer() = {4, 6}
                    Dim ris As Integer() = {5, 5}
                    Dim tipo = 1
                    p_operaz(150, 200, 40, 40, 8, 7, testo, azioni, ordini, riff1, riff2, ris, 18, tipo)
                    'ora metto le due somme parziali

                    testo = {"6", "3", "1", "4", "1", "-", "8", "6", "0", "7", "6", "1", "8", "4", "8", "."}
                    azioni = {6, 5, 4, 3, 2, 6, 5, 4, 3, 2, 6, 5, 4, 3, 2, 2}
                    ordini = {4, 4, 4, 4, 4, 5, 5, 5, 5, 5, 6, 6, 6, 6, 6, 6}
                    ' Five entries in each partial-product row put the first row-6 entry at index
                    ' 10 and the "." at index 15.
                    Dim posto = New Integer() {10}
                    Dim messaggi = New Object() {"Place the decimal point. The decimal point goes here because the result must have the same number of decimal digits as the multiplicand plus those of the multiplier, that is, four in this case."}
                    Dim posto_virgola As Integer() = {15}
                    att_operaz_virgola(testo, azioni, ordini, posto, messaggi, posto_virgola, 8, 7, 1)
                End If
            ElseIf sotto_es > 1 Then
                att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)

            End If
        End If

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
    Private Sub esercizio13()

    End Sub
    Private Sub esercizio14()

    End Sub

    ''' <summary>
    ''' esercx is left unchanged here, so ritorno re-enters the exercise already reached. It runs
    ''' only after n_intervento is cleared and scarica_tutto has run.
    ''' </summary>
    Public Sub inizio()
        ' "Case = True" runs when the return button is visible. When the button
        ' is hidden, p_schermo is shown and the sub exits without resetting n_intervento or
        ' reloading anything.
        Select Case MainForm.ReturnButton.Visible
            Case False
                p_schermo()
                Exit Sub
            Case = True
                n_intervento = 0
                scarica_tutto()
                ritorno()
        End Select
    End Sub
    ''' <summary>
    ''' Resets the session to its first exercise. The eserc flags mark exercises 1 to 6 with 1 and 7
    ''' to 14 with 0, matching ult_eserc = 6. [Variant] and sotto_es are both set to 1, the values
    ''' each exercise needs to take its setup branch, and all of this is in place before
    ''' prep_intervento is called.
    ''' </summary>
    Public Sub prep_int()
        eserc(1) = 1
        eserc(2) = 1
        eserc(3) = 1
        eserc(4) = 1
        eserc(5) = 1
        eserc(6) = 1
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        eserc(13) = 0
        eserc(14) = 0
        ult_eserc = 6   'SERVE PER LE ISTRUZIONI VERSIONE COMPLETA : L'ULTIMO ESERCIZIO FACILE
        esercx = 1 ' Serve per capire il punto nel quale ci troviamo
        [Variant] = 1
        sotto_es = 1
        sotto_sotto_es = 1
        Counter = 0
        prep_intervento()

    End Sub
    ''' <summary>
    ''' Public entry point to the private ritorno dispatcher.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()

    End Sub
    Private Sub ritorno()
        ' conta_es shows how many exercises remain after the current one: with ult_eserc = 6 and
        ' esercx = 1 it shows 5, and on exercise 6 it shows 0. The integer result is converted to
        ' the Text string implicitly.
        MainForm.conta_es.Text = ult_eserc - esercx
        ' An esercx outside 1 to 14 matches no case, and nothing runs.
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

            Case = 13
                esercizio13()

            Case = 14
                esercizio14()

        End Select
    End Sub


End Module
