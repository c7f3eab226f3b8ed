' Runs a sequence of timed drills on the 6 and 7 times tables, with three drills per table.
' prep_int sets the shared module-level state (exercise flags, esercx, [Variant], sotto_es,
' counters) and then calls Preparation.prep_intervento. ritorno updates the remaining-exercises
' label and dispatches on esercx to the matching esercizioNN routine. When an active drill is on
' its first sub-step and ExerciseSession.memorizza returns "inizio", it calls scarica_es, passes
' instruction text, lays out ten prompts and starts att_calc_vel with a time limit and the
' expected answers. Slots 7 to 12 are empty.
Imports System.Resources
Module TimesTableExercises
    ''' <summary>
    ''' Only [Variant] 1 is handled. A sotto_es of 1 starts the drill, any value above 1 calls
    ''' att_calc_vel(0, 0), and a sotto_es of 0 or below does nothing.
    ''' </summary>
    Private Sub esercizio01()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        ' Only the twelfth argument is set, to True. Setup runs only when the call
                        ' returns "inizio", so any other result skips the whole block.
                        If ExerciseSession.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            ExerciseSession.scarica_es()
                            prep_cons.p_cons8("Do the 6 times table within 20 seconds (read the explanations beside it).", 80, 18, 10, 1, True, prep_testo.spieg_cal_vel, 5)
                            ' Prompts and answers are matched by position, so the two arrays must
                            ' stay the same length and in the same order. Here prompt "6x3=" sits
                            ' at index 2 and pairs with answer "18" at index 2.
                            Preparation.p_calc_vel(New String() {"6x1=", "6x2=", "6x3=", "6x4=", "6x5=", "6x6=", "6x7=", "6x8=", "6x9=", "6x10="}, 120)
                            ' The first argument, 20, is the same number of seconds stated in the
                            ' instruction text above. Changing one without the other makes them
                            ' disagree.
                            attiva.att_calc_vel(20, New String() {"6", "12", "18", "24", "30", "36", "42", "48", "54", "60"})
                        End If
                    Case Is > 1
                        ' Every sub-step after the first takes this path with both arguments set
                        ' to zero.
                        attiva.att_calc_vel(0, 0)
                End Select
        End Select
    End Sub
    Private Sub esercizio02()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        If ExerciseSession.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            ExerciseSession.scarica_es()
                            prep_cons.p_cons8("Do the skipped 6 times table within 45 seconds (read the explanations beside it).", 80, 18, 10, 1, True, prep_testo.spieg_cal_vel, 5)
                            ' Holds the same ten products as esercizio01 in a shuffled order. The
                            ' answer array follows that same order: "6x4=" comes first and pairs
                            ' with "24".
                            Preparation.p_calc_vel(New String() {"6x4=", "6x2=", "6x5=", "6x9=", "6x8=", "6x6=", "6x7=", "6x3=", "6x1=", "6x10="}, 120)
                            ' The limit is 45 seconds here. It is looser than the 20 seconds of
                            ' the ordered table because the prompts are out of sequence.
                            attiva.att_calc_vel(45, New String() {"24", "12", "30", "54", "48", "36", "42", "18", "6", "60"})
                        End If
                    Case Is > 1
                        attiva.att_calc_vel(0, 0)
                End Select
        End Select
    End Sub
    Private Sub esercizio03()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        If ExerciseSession.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            ExerciseSession.scarica_es()
                            prep_cons.p_cons8("Do the skipped 6 times table within 35 seconds (read the explanations beside it).", 80, 18, 10, 1, True, prep_testo.spieg_cal_vel, 5)
                            ' Uses a second shuffled order with a tighter 35-second limit, which
                            ' matches the instruction text. "6x8=" comes first and pairs with
                            ' "48".
                            Preparation.p_calc_vel(New String() {"6x8=", "6x4=", "6x5=", "6x1=", "6x3=", "6x6=", "6x2=", "6x10=", "6x7=", "6x9="}, 120)
                            attiva.att_calc_vel(35, New String() {"48", "24", "30", "6", "18", "36", "12", "60", "42", "54"})
                        End If
                    Case Is > 1
                        attiva.att_calc_vel(0, 0)
                End Select
        End Select
    End Sub
    Private Sub esercizio04()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        If ExerciseSession.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            ExerciseSession.scarica_es()
                            prep_cons.p_cons8("Do the 7 times table within 20 seconds (read the explanations beside it).", 80, 18, 10, 1, True, prep_testo.spieg_cal_vel, 5)
                            ' Repeats the esercizio01 pattern for 7, with the products 7 to 70 in
                            ' order and a limit of 20 seconds.
                            Preparation.p_calc_vel(New String() {"7x1=", "7x2=", "7x3=", "7x4=", "7x5=", "7x6=", "7x7=", "7x8=", "7x9=", "7x10="}, 120)
                            attiva.att_calc_vel(20, New String() {"7", "14", "21", "28", "35", "42", "49", "56", "63", "70"})
                        End If
                    Case Is > 1
                        attiva.att_calc_vel(0, 0)
                End Select
        End Select
    End Sub
    Private Sub esercizio05()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        If ExerciseSession.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            ExerciseSession.scarica_es()
                            prep_cons.p_cons8("Do the skipped 7 times table within 45 seconds (read the explanations beside it).", 80, 18, 10, 1, True, prep_testo.spieg_cal_vel, 5)
                            ' Uses the same shuffle positions as esercizio02, applied to the 7
                            ' times table. "7x4=" pairs with "28".
                            Preparation.p_calc_vel(New String() {"7x4=", "7x2=", "7x5=", "7x9=", "7x8=", "7x6=", "7x7=", "7x3=", "7x1=", "7x10="}, 120)
                            attiva.att_calc_vel(45, New String() {"28", "14", "35", "63", "56", "42", "49", "21", "7", "70"})
                        End If
                    Case Is > 1
                        attiva.att_calc_vel(0, 0)
                End Select
        End Select
    End Sub
    Private Sub esercizio06()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        If ExerciseSession.memorizza(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, True, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing) = "inizio" Then
                            ExerciseSession.scarica_es()
                            prep_cons.p_cons8("Do the skipped 7 times table within 35 seconds (read the explanations beside it).", 80, 18, 10, 1, True, prep_testo.spieg_cal_vel, 5)
                            ' Uses the same shuffle positions as esercizio03, with a limit of 35
                            ' seconds. "7x8=" pairs with "56".
                            Preparation.p_calc_vel(New String() {"7x8=", "7x4=", "7x5=", "7x1=", "7x3=", "7x6=", "7x2=", "7x10=", "7x7=", "7x9="}, 120)
                            attiva.att_calc_vel(35, New String() {"56", "28", "35", "7", "21", "42", "14", "70", "49", "63"})
                        End If
                    Case Is > 1
                        attiva.att_calc_vel(0, 0)
                End Select
        End Select
    End Sub
    ''' <summary>
    ''' This slot and esercizio08 to esercizio12 have empty bodies. prep_int sets their eserc flags
    ''' to 0 and ult_eserc to 6, so the last active slot is 6.
    ''' </summary>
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
        ' The visibility of ReturnButton decides the path. If it is hidden, the screen is
        ' prepared. If it is shown, n_intervento is reset, scarica_tutto is called and ritorno
        ' resumes at the current esercx.
        Select Case MainForm.ReturnButton.Visible
            Case False '        se è la prima volta
                Preparation.p_schermo()
            Case True '         se è già stato visto
                n_intervento = 0
                ExerciseSession.scarica_tutto()
                ritorno()
        End Select
    End Sub
    Public Sub prep_int()
        ' Flags 1 to 6 are set to 1 and flags 7 to 12 to 0, which matches the six drills that have
        ' bodies.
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
        ' With ult_eserc at 6 and esercx at 1, ritorno first shows 5 in conta_es.
        ult_eserc = 6
        esercx = 1
        [Variant] = 1
        sotto_es = 1
        sotto_sotto_es = 1
        Counter = 0
        ' This runs last, after every counter and index has been set, so the preparation step sees
        ' the reset state.
        Preparation.prep_intervento()
    End Sub
    ''' <summary>
    ''' A public entry point into the private ritorno, so code outside the module can redisplay the
    ''' exercise at the current esercx.
    ''' </summary>
    Public Sub ritorno_int()
        ritorno()
    End Sub
    Private Sub ritorno()
        ' Shows ult_eserc minus esercx, which is the number of exercises left after the current
        ' one. For example, when esercx is 4 the label reads 6 - 4 = 2.
        MainForm.conta_es.text = ult_eserc - esercx
        ' An esercx outside 1 to 12 matches no case, so after the label update nothing runs.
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
