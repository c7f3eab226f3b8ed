''' <summary>
''' Runs a lesson of four column subtractions, two with whole numbers and two with decimals, each
''' built from parallel arrays of symbols, positions and line values. prep_int fills eserc and
''' resets the shared position counters, inizio either replays the current exercise or prepares the
''' screen, and ritorno writes the count of exercises left and dispatches on esercx. Every exercise
''' reads ExerciseSession.memorizza once, then branches on [Variant] and sotto_es. A step's data is
''' built and passed only when the result is "inizio"; later sub-steps call the same attiva routine
''' with zeros. Exercises 5 to 12 have empty bodies.
''' </summary>
Module SubtractionLessonTwo

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '''''''''''''''''''''''''''''''''''''''''''''''''' ESERCIZIO 1 ''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub esercizio01()

        ' All these names are Object, so each can hold a string, a string array or an integer
        ' array depending on the step.
        Dim risp_ut, nota, nota_2, has, has_2, sviluppo, uaa, uab, uac, effetto As Object

        ' Read once before branching; both variants compare it with "inizio", so a step's setup
        ' runs only on the pass that reports it.
        risp_ut = ExerciseSession.memorizza(, , , , , , , , , , , True)

        Select Case [Variant]

            Case 1

                Select Case sotto_es

                    Case 1 '---------------------------------------------------------------------------------------------- es 1 / 1-1
                        If risp_ut = "inizio" Then
                            ' Only variant 1 calls scarica_es; variant 2 does not.
                            Call ExerciseSession.scarica_es()

                            nota = "Perform this subtraction using the double exchange. Press 'Enter' to begin and then follow the hints that will appear on this panel."
                            Call prep_cons.p_cons8(nota, 90, 14, 12, 2, True, prep_testo.spieg_operaz, 1)

                            ' has, has_2 and sviluppo are parallel arrays of equal length:
                            ' sviluppo is 2 for 303 and the minus sign and 3 for 145 and the
                            ' equals sign, and has_2 places 3, 0, 3 at 2, 3, 4 and 1, 4, 5 at the
                            ' same 2, 3, 4, so each digit of 145 shares a position with the digit
                            ' above it.
                            has = New String() {"3", "0", "3", "-", "1", "4", "5", "="}
                            has_2 = New Integer() {2, 3, 4, 5, 2, 3, 4, 5}
                            sviluppo = New Integer() {2, 2, 2, 2, 3, 3, 3, 3}
                            uaa = New Integer() {2}
                            uab = New Integer() {4}
                            effetto = New Integer() {4}
                            Dim grand As Integer = 20
                            Dim x, y As Integer
                            ' x is 6 for this three-digit operation and 7 in exercises 2 to 4;
                            ' variant 2 passes the same x and y again.
                            x = 6 : y = 5
                            Call prep_operaz.p_operaz(150, 200, 40, 40, x, y, has, has_2, sviluppo, uaa, uab, effetto, grand, 1)

                            ' Both the setup pass and every later sub-step of variant 1 end in
                            ' att_niente; the guided answer is handled in variant 2.
                            Call attiva.att_niente()
                        End If

                    Case Is > 1
                        Call attiva.att_niente()

                End Select

            Case 2
                Select Case sotto_es

                    Case 1 '----------------------------------------------------------------------------------- es 2 / 1-2
                        If risp_ut = "inizio" Then
                            ' parte : spiegazioni iniziali
                            nota = "Esegui 13 meno 5."
                            Call prep_cons.p_cons8(nota, 100, 20, 12, 2, True, prep_testo.spieg_operaz, 1)

                            Dim nota_a, nota_b As String
                            nota_a = "Remember that the zero became 9 after the exchange."
                            nota_b = "Remember that the 3 became 2 after the exchange."
                            ' The result 303 − 145 = 158 is stored right to left, with uab giving
                            ' each digit's position: 8 at 4, 5 at 3, 1 at 2, the same positions
                            ' the operands use in has_2.
                            uaa = New String() {"8", "5", "1"}
                            uab = New Integer() {4, 3, 2}
                            effetto = New Integer() {4, 4, 4}
                            uac = New Integer(0) {}
                            nota_2 = New Object() {nota_a, nota_b}
                            ' has_3 holds zero-based indices into uaa that match the two notes in
                            ' order: index 1 is the tens digit 5, where the zero became 9 (9 − 4),
                            ' and index 2 is the hundreds digit 1, where the 3 became 2 (2 − 1).
                            Dim has_3 As Integer() = New Integer() {1, 2}
                            Dim x, y As Integer
                            x = 6 : y = 5
                            Call attiva.att_operaz_2(uaa, uab, effetto, uac, nota_2, has_3, x, y, 1)
                        End If
                        ' end : spiegazioni iniziali

                    Case Is > 1
                        ' Later sub-steps pass zeros in every argument, so the answer data reaches
                        ' att_operaz_2 only in the setup call above.
                        Call attiva.att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)

                End Select

        End Select

    End Sub

    '''''''''''''''''''''''''''''''''''''''''''''''''' FINE ESERCIZIO 1 '''''''''''''''''''''''''''''''''''''''''''''''''

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '''''''''''''''''''''''''''''''''''''''''''''''''' ESERCIZIO 2 ''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub esercizio02()

        Dim risp_ut, nota, nota_2, has, has_2, sviluppo, uaa, uab, uac, effetto As Object

        risp_ut = ExerciseSession.memorizza(, , , , , , , , , , , True)

        Select Case [Variant]

            Case 1

                Select Case sotto_es

                    Case 1 '---------------------------------------------------------------------------------------------- es 1 / 1-1
                        If risp_ut = "inizio" Then
                            Call ExerciseSession.scarica_es()

                            nota = "Perform this subtraction using the double exchange. Press 'Enter' to begin and then follow the hints that will appear on this panel."
                            Call prep_cons.p_cons8(nota, 90, 14, 12, 2, True, prep_testo.spieg_operaz, 1)

                            ' Same layout as exercise 1 with one more column: 3036 over 1453 at
                            ' positions 2 to 5, and x grows from 6 to 7.
                            has = New String() {"3", "0", "3", "6", "-", "1", "4", "5", "3", "="}
                            has_2 = New Integer() {2, 3, 4, 5, 6, 2, 3, 4, 5, 6}
                            sviluppo = New Integer() {2, 2, 2, 2, 2, 3, 3, 3, 3, 3}
                            uaa = New Integer() {2}
                            uab = New Integer() {4}
                            effetto = New Integer() {5}
                            Dim grand As Integer = 20
                            Dim x, y As Integer
                            x = 7 : y = 5
                            Call prep_operaz.p_operaz(150, 200, 40, 40, x, y, has, has_2, sviluppo, uaa, uab, effetto, grand, 1)

                            Call attiva.att_niente()
                        End If

                    Case Is > 1
                        Call attiva.att_niente()

                End Select 'sotto_es

            Case 2
                Select Case sotto_es

                    Case 1 '----------------------------------------------------------------------------------- es 2 / 1-2
                        If risp_ut = "inizio" Then
                            ' parte : spiegazioni iniziali
                            nota = "Esegui 6 meno 3 e poi 13-5."
                            ' The units need no exchange (6 − 3 = 3), then the tens need one (13 −
                            ' 5 = 8).
                            Call prep_cons.p_cons8(nota, 100, 20, 12, 2, True, prep_testo.spieg_operaz, 1)

                            Dim nota_a, nota_b As String
                            nota_a = "Remember that the zero became 9 after the exchange."
                            nota_b = "Remember that the 3 became 2 after the exchange."
                            ' 3036 − 1453 = 1583 read right to left; has_3 {2, 3} points at the
                            ' hundreds digit 5 (zero became 9, 9 − 4) and the thousands digit 1 (3
                            ' became 2, 2 − 1), matching nota_a and nota_b.
                            uaa = New String() {"3", "8", "5", "1"}
                            uab = New Integer() {5, 4, 3, 2}
                            effetto = New Integer() {4, 4, 4, 4}
                            uac = New Integer(0) {}
                            nota_2 = New Object() {nota_a, nota_b}
                            Dim has_3 As Integer() = New Integer() {2, 3}
                            Dim x, y As Integer
                            x = 7 : y = 5
                            Call attiva.att_operaz_2(uaa, uab, effetto, uac, nota_2, has_3, x, y, 1)
                        End If
                        ' end : spiegazioni iniziali

                    Case Is > 1
                        Call attiva.att_operaz_2(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select

        End Select

    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''' FINE ESERCIZIO 2 '''''''''''''''''''''''''''''''''''''''''''''''''

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '''''''''''''''''''''''''''''''''''''''''''''''''' ESERCIZIO 3 ''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub esercizio03()

        Dim risp_ut, nota, nota_2, has, has_2, sviluppo, uaa, uab, effetto As Object

        risp_ut = ExerciseSession.memorizza(, , , , , , , , , , , True)

        Select Case [Variant]

            Case 1

                Select Case sotto_es

                    Case 1 '---------------------------------------------------------------------------------------------- es / 1-1
                        If risp_ut = "inizio" Then
                            Call ExerciseSession.scarica_es()

                            nota = "Perform this subtraction using the exchange: above the 6 tenths of the second addend there are no tenths, that is there are zero tenths which after the exchange become 10. Then perform 10−6."
                            Call prep_cons.p_cons8(nota, 90, 14, 12, 2, True, prep_testo.spieg_operaz, 1)

                            ' 143 − 23.6: the minus and equals signs sit at position 6 and the
                            ' second operand starts at 3, so its 6 tenths at position 5 have no
                            ' digit above them, which is the case the message describes.
                            has = New String() {"1", "4", "3", "-", "2", "3.", "6", "="}
                            has_2 = New Integer() {2, 3, 4, 6, 3, 4, 5, 6}
                            sviluppo = New Integer() {2, 2, 2, 2, 3, 3, 3, 3}
                            uaa = New Integer() {2}
                            uab = New Integer() {4}
                            effetto = New Integer() {5}
                            Dim grand As Integer = 20
                            Dim x, y As Integer
                            x = 7 : y = 5
                            Call prep_operaz.p_operaz(150, 200, 40, 40, x, y, has, has_2, sviluppo, uaa, uab, effetto, grand, 1)

                            ' parte : spiegazioni iniziali
                            Dim nota_a, nota_b As String
                            nota_a = "Remember that the 3 became 2 after the exchange; now you must perform another exchange and the 2 becomes 12. So calculate 12−3 and place the decimal point."
                            nota_b = "Remember that the 4 became 3 after the exchange."
                            ' The answer 119.4 is stored right to left with the decimal point as
                            ' its own entry: 4 at 5, 9 and the point at 4, then 1 at 3 and 1 at 2;
                            ' sviluppo is 4 for every entry, one above the second operand's 3.
                            has = New String() {"4", "9", ".", "1", "1"}
                            has_2 = New Integer() {5, 4, 4, 3, 2}
                            sviluppo = New Integer() {4, 4, 4, 4, 4}
                            uaa = New Integer(0) {}
                            nota_2 = New Object() {nota_a, nota_b}
                            ' Index 1 picks the units 9 (12 − 3, nota_a) and index 3 the tens 1 (3
                            ' − 2 after the 4 became 3, nota_b).
                            Dim has_3 As Integer() = New Integer() {1, 3}
                            x = 7 : y = 5
                            ' Unlike exercises 1 and 2, the guided answer starts in the same setup
                            ' pass of variant 1, so this exercise needs no second variant.
                            Call attiva.att_operaz_virgola(has, has_2, sviluppo, uaa, nota_2, has_3, x, y, 1)

                            ' end : spiegazioni iniziali

                        End If

                    Case Is > 1
                        ' Zeros in every argument again; the decimal answer data is passed only on
                        ' the "inizio" pass.
                        Call attiva.att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)

                End Select 'sotto_es
        End Select 'ne

    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''' FINE ESERCIZIO 3 '''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub esercizio04()

        Dim risp_ut, nota, nota_2, has, has_2, sviluppo, uaa, uab, effetto As Object

        risp_ut = ExerciseSession.memorizza(, , , , , , , , , , , True)

        Select Case [Variant]

            Case 1

                Select Case sotto_es

                    Case 1 '---------------------------------------------------------------------------------------------- es 1 / 1-1
                        If risp_ut = "inizio" Then
                            Call ExerciseSession.scarica_es()

                            nota = "Perform this subtraction using the double exchange: perform 11−7."
                            Call prep_cons.p_cons8(nota, 90, 14, 12, 2, True, prep_testo.spieg_operaz, 1)

                            ' 47.01 − 23.67: the decimal point travels inside the entries "7." and
                            ' "3.", so both operands still fit positions 2 to 5.
                            has = New String() {"4", "7.", "0", "1", "-", "2", "3.", "6", "7", "="}
                            has_2 = New Integer() {2, 3, 4, 5, 6, 2, 3, 4, 5, 6}
                            sviluppo = New Integer() {2, 2, 2, 2, 2, 3, 3, 3, 3, 3}
                            uaa = New Integer() {2}
                            uab = New Integer() {4}
                            effetto = New Integer() {5}
                            Dim grand As Integer = 20
                            Dim x, y As Integer
                            x = 7 : y = 5
                            Call prep_operaz.p_operaz(150, 200, 40, 40, x, y, has, has_2, sviluppo, uaa, uab, effetto, grand, 1)

                            ' parte : spiegazioni iniziali
                            Dim nota_a, nota_b As String
                            nota_a = "Remember that the zero became 9 after the exchange."
                            nota_b = "Remember that the 7 became 6 after the exchange."
                            ' 23.34 right to left: 4 at 5, 3 at 4, 3 and the point at 3, 2 at 2;
                            ' has_3 {1, 2} picks the tenths 3 (9 − 6 after the zero became 9) and
                            ' the units 3 (6 − 3 after the 7 became 6).
                            has = New String() {"4", "3", "3", ".", "2"}
                            has_2 = New Integer() {5, 4, 3, 3, 2}
                            sviluppo = New Integer() {4, 4, 4, 4, 4}
                            uaa = New Integer(0) {}
                            nota_2 = New Object() {nota_a, nota_b}
                            Dim has_3 As Integer() = New Integer() {1, 2}
                            x = 7 : y = 5
                            Call attiva.att_operaz_virgola(has, has_2, sviluppo, uaa, nota_2, has_3, x, y, 1)

                            ' end : spiegazioni iniziali

                        End If
                    Case Is > 1
                        Call attiva.att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select 'sotto_es

        End Select 'ne

    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''' FINE ESERCIZIO 4 '''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub esercizio05()
    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''' FINE ESERCIZIO 5 '''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub esercizio06()
    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''' FINE ESERCIZIO 6 '''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub esercizio07()
    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''' FINE ESERCIZIO 7 '''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub esercizio08()
    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''' FINE ESERCIZIO 8 '''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub esercizio09()
    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''' FINE ESERCIZIO 9 '''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub esercizio10()
    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''' FINE ESERCIZIO 10 '''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub esercizio11()
    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''' FINE ESERCIZIO 11 '''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub esercizio12()
    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''' FINE ESERCIZIO 12 '''''''''''''''''''''''''''''''''''''''''''''''''

    Public Sub inizio() '-------------------------------------------------------------------------[inizio INT 4-2]----

        ' Same rule as the other lesson: a visible return button replays the current exercise
        ' after unloading everything, otherwise the screen is prepared.
        Select Case MainForm.ReturnButton.Visible

            Case True          ' visibilità attivata
                n_intervento = 0
                Call ExerciseSession.scarica_tutto()
                Call ritorno()

            Case False         ' nessun Intervento
                Call Preparation.p_schermo()

        End Select

    End Sub

    '---------------------------------------------------------------------------[prep_int 4-2]----

    Sub prep_int()

        ' The non-zero entries match the Variant branches written in each exercise: 2 for
        ' exercises 1 and 2, 1 for 3 and 4; entries 5 to 12 are zero and ult_eserc = 4 is the last
        ' non-zero index.
        eserc(1) = 2
        eserc(2) = 2
        eserc(3) = 1
        eserc(4) = 1
        eserc(5) = 0
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0

        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0

        ult_eserc = 4

        ' Counters restart before prep_intervento so the routines begin at exercise 1, variant 1,
        ' sub-step 1.
        esercx = 1
        [Variant] = 1
        sotto_es = 1
        sotto_sotto_es = 1
        Counter = 0

        Call Preparation.prep_intervento()

    End Sub

    Sub ritorno_int()

        Call ritorno()

    End Sub

    Private Sub ritorno()

        ' Exercises left after the current one: 4 − 1 = 3 on the first, 0 on the fourth.
        MainForm.conta_es.text = ult_eserc - esercx

        Select Case esercx

            Case 1
                Call esercizio01()

            Case 2
                Call esercizio02()

            Case 3
                Call esercizio03()

            Case 4
                Call esercizio04()

            ' Cases 5 to 12 call routines whose bodies are empty.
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
