''' <summary>
''' Steps a lesson through its exercises using shared counters: prep_int fills the eserc table, sets
''' ult_eserc and resets esercx, [Variant], sotto_es, sotto_sotto_es and Counter before handing over
''' to Preparation.prep_intervento, while inizio and ritorno_int both reach ritorno, which writes
''' the remaining count and dispatches on esercx. Inside an exercise the code branches on [Variant],
''' then on sotto_es, and acts only when ExerciseSession.memorizza returns "inizio".
''' </summary>
Module SubtractionLessonOne

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '''''''''''''''''''''''''''''''''''''''''''''''''' ESERCIZIO 1 ''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub esercizio01()
        ' The eserc(1) = 2 set in prep_int matches the two Variant cases written here.
        Select Case [Variant]

            Case 1

                Select Case sotto_es

                    Case 1 'addizione /inizio
                        Dim risp_ut, testo_msg, e_audio
                        ' Only the twelfth argument is given; the setup below runs only on the
                        ' pass whose result is "inizio".
                        risp_ut = ExerciseSession.memorizza(, , , , , , , , , , , True)

                        If risp_ut = "inizio" Then
                            ' The current exercise is cleared before the message is shown.
                            Call ExerciseSession.scarica_es()
                            testo_msg = "This exercise has been deleted. Press the 'Return' button to exit."
                            Call prep_cons.p_cons8(testo_msg, 110, 12, 12, 1, True, e_audio, 2)
                        End If

                    ' Later sub-steps of variant 1, and all of variant 2, match a case but run
                    ' nothing.
                    Case Is > 1
                End Select

            Case 2
        End Select
    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''' FINE ESERCIZIO 1 '''''''''''''''''''''''''''''''''''''''''''''''''

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '''''''''''''''''''''''''''''''''''''''''''''''''' ESERCIZIO 9 ''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub esercizio09()
    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''' FINE ESERCIZIO 9 '''''''''''''''''''''''''''''''''''''''''''''''''

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '''''''''''''''''''''''''''''''''''''''''''''''''' ESERCIZIO 10 ''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub esercizio10()
    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''' FINE ESERCIZIO 10 '''''''''''''''''''''''''''''''''''''''''''''''''

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '''''''''''''''''''''''''''''''''''''''''''''''''' ESERCIZIO 11 ''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub esercizio11()
    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''' FINE ESERCIZIO 11 '''''''''''''''''''''''''''''''''''''''''''''''''

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    '''''''''''''''''''''''''''''''''''''''''''''''''' ESERCIZIO 12 ''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Private Sub esercizio12()
    End Sub
    '''''''''''''''''''''''''''''''''''''''''''''''''' FINE ESERCIZIO 12 '''''''''''''''''''''''''''''''''''''''''''''''''

    Public Sub inizio() '-------------------------------------------------------------------------[inizio INT 4-1]----

        ' A visible return button sends control back into the current exercise after resetting
        ' n_intervento and unloading everything; otherwise the screen is prepared.
        Select Case MainForm.ReturnButton.Visible

            Case True          ' visibilità attivata
                n_intervento = 0
                Call ExerciseSession.scarica_tutto()
                Call ritorno()

            Case False         ' nessun Intervento
                Call Preparation.p_schermo()

        End Select

    End Sub

    '---------------------------------------------------------------------------[prep_int 4-1]----

    Sub prep_int()

        ' Entries 1 to 8 are non-zero and entries 9 to 12 are zero, and ult_eserc below equals the
        ' last non-zero index.
        eserc(1) = 2
        eserc(2) = 2
        eserc(3) = 2
        eserc(4) = 2
        eserc(5) = 4
        eserc(6) = 1
        eserc(7) = 3
        eserc(8) = 3

        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0

        ult_eserc = 8

        ' Counters restart at exercise 1, variant 1 and the first sub-steps before prep_intervento
        ' runs, because ritorno and the exercise routines read them.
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

        ' Exercises left after the current one: 8 − 1 = 7 on the first, 0 on the eighth.
        MainForm.conta_es.text = ult_eserc - esercx

        Select Case esercx

            Case 1
                Call esercizio01()

            ' Exercises 2 to 8 match here but run nothing, so only the counter text changes.
            Case 2
            Case 3
            Case 4
            Case 5
            Case 6
            Case 7
            Case 8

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
