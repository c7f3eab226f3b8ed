''' <summary>
''' Lesson 3, counting by 1, 10 and 100 forwards and backwards beyond 1000: rows of five boxes
''' that go on from the number given at the start of each row.
''' </summary>
Module Intervention03

    Private Sub esercizio01()
        ' Only variant 1 is handled. Any other [Variant] builds and checks nothing.
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        ' The setup runs only when memorizza reports "inizio".
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            prep_cons.p_cons8("Complete the rows by always adding 1 to the starting numbers, as you can see in the example already completed in the first row.", 90, 18, 12, 1, Si, prep_testo.spieg_scrivi, 1)
                            ' five rows of five boxes: the first is the example, and each row starts
                            ' from the number in the cyan box
                            prep_tx.p_t({45}, {95}, {"997", "998", "999", "1000", "1001", "1998", "", "", "", "", "2997", "", "", "", "", "4096", "", "", "", "", "9998", "", "", "", ""}, ExerciseSession.calc_posx(10, 105, 5, 5), ExerciseSession.calc_posy(110, 105, 5, 5), {Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow, Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow, Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow, Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow, Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow}, {Color.Black}, {New Font("arial", 18 * rsh, FontStyle.Bold)})
                            ' Boxes are numbered 1 to 25 row by row. So 7-10, 12-15, 17-20 and
                            ' 22-25 are the blank boxes of rows 2 to 5, and answer j fills the
                            ' j-th listed box. Row 2 starts at 1998 and expects 1999, 2000, 2001,
                            ' 2002. Row 5 crosses into five digits: 9999, 10000, 10001, 10002.
                            att_scrivi_tab_t_3({"1999", "2000", "2001", "2002", "2998", "2999", "3000", "3001", "4097", "4098", "4099", "4100", "9999", "10000", "10001", "10002"}, {7, 8, 9, 10, 12, 13, 14, 15, 17, 18, 19, 20, 22, 23, 24, 25}, tt, True)
                        End If
                    Case > 1
                        ' After the first sub-step, zeros are passed in place of the answer list
                        ' and the box list.
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub

    Private Sub esercizio02()
        ' As in esercizio01, only variant 1 is handled.
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            ' The example row 1003 to 999 shows the crossing below one thousand
                            ' before the pupil works alone.
                            prep_cons.p_cons8("Complete the rows by always subtracting 1 from the starting numbers, as you can see in the example already completed in the first row.", 90, 18, 12, 1, Si, prep_testo.spieg_scrivi, 1)
                            ' five rows of five boxes: the first is the example, and each row starts
                            ' from the number in the cyan box
                            prep_tx.p_t({45}, {95}, {"1003", "1002", "1001", "1000", "999", "2002", "", "", "", "", "5001", "", "", "", "", "3000", "", "", "", "", "10002", "", "", "", ""}, ExerciseSession.calc_posx(10, 105, 5, 5), ExerciseSession.calc_posy(110, 105, 5, 5), {Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow, Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow, Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow, Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow, Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow}, {Color.Black}, {New Font("arial", 18 * rsh, FontStyle.Bold)})
                            ' The box layout is the same as in esercizio01, and each row goes down
                            ' by 1. 2002 gives 2001, 2000, 1999, 1998, and 10002 drops below ten
                            ' thousand at its second answer, 9999.
                            att_scrivi_tab_t_3({"2001", "2000", "1999", "1998", "5000", "4999", "4998", "4997", "2999", "2998", "2997", "2996", "10001", "10000", "9999", "9998"}, {7, 8, 9, 10, 12, 13, 14, 15, 17, 18, 19, 20, 22, 23, 24, 25}, tt, True)
                        End If
                    Case > 1
                        ' Later sub-steps carry no answers of their own. Only the zeros are
                        ' passed.
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub

    Private Sub esercizio03()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        ' The setup happens once, on the "inizio" report, like the exercises
                        ' above.
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            prep_cons.p_cons8("Complete the rows by always adding 10 to the starting numbers, as you can see in the example already completed in the first row.", 90, 18, 12, 1, Si, prep_testo.spieg_scrivi, 1)
                            ' five rows of five boxes: the first is the example, and each row starts
                            ' from the number in the cyan box
                            prep_tx.p_t({45}, {95}, {"970", "980", "990", "1000", "1010", "1960", "", "", "", "", "2985", "", "", "", "", "4070", "", "", "", "", "9970", "", "", "", ""}, ExerciseSession.calc_posx(10, 105, 5, 5), ExerciseSession.calc_posy(110, 105, 5, 5), {Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow, Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow, Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow, Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow, Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow}, {Color.Black}, {New Font("arial", 18 * rsh, FontStyle.Bold)})
                            ' Steps of 10 cross hundreds and thousands. 2985 gives 2995, 3005,
                            ' 3015, 3025. 9970 reaches 10000 at its third answer and ends at
                            ' 10010.
                            att_scrivi_tab_t_3({"1970", "1980", "1990", "2000", "2995", "3005", "3015", "3025", "4080", "4090", "4100", "4110", "9980", "9990", "10000", "10010"}, {7, 8, 9, 10, 12, 13, 14, 15, 17, 18, 19, 20, 22, 23, 24, 25}, tt, True)
                        End If
                    Case > 1
                        ' Sub-steps after the first only reach the answer check, with zeros.
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub

    Private Sub esercizio04()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        ' The same setup guard and box numbering as the exercises above apply
                        ' here.
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            prep_cons.p_cons8("Complete the rows by always subtracting 10 from the starting numbers, as you can see in the example already completed in the first row.", 90, 18, 12, 1, Si, prep_testo.spieg_scrivi, 1)
                            ' five rows of five boxes: the first is the example, and each row starts
                            ' from the number in the cyan box
                            prep_tx.p_t({45}, {95}, {"1030", "1020", "1010", "1000", "990", "2020", "", "", "", "", "3005", "", "", "", "", "6040", "", "", "", "", "10010", "", "", "", ""}, ExerciseSession.calc_posx(10, 105, 5, 5), ExerciseSession.calc_posy(110, 105, 5, 5), {Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow, Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow, Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow, Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow, Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow}, {Color.Black}, {New Font("arial", 18 * rsh, FontStyle.Bold)})
                            ' Each row goes down by 10. 3005 gives 2995, 2985, 2975, 2965. 10010
                            ' gives 10000, 9990, 9980, 9970. The answer list and the box list are
                            ' paired by position, so both must keep sixteen entries in the same
                            ' order.
                            att_scrivi_tab_t_3({"2010", "2000", "1990", "1980", "2995", "2985", "2975", "2965", "6030", "6020", "6010", "6000", "10000", "9990", "9980", "9970"}, {7, 8, 9, 10, 12, 13, 14, 15, 17, 18, 19, 20, 22, 23, 24, 25}, tt, True)
                        End If
                    Case > 1
                        ' Later sub-steps pass zeros, as in the other exercises of this lesson.
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub

    Private Sub esercizio05()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        ' The boxes are built only on the "inizio" report.
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            prep_cons.p_cons8("Complete the rows by always adding 100 to the starting numbers, as you can see in the example already completed in the first row.", 90, 18, 12, 1, Si, prep_testo.spieg_scrivi, 1)
                            ' five rows of five boxes: the first is the example, and each row starts
                            ' from the number in the cyan box
                            prep_tx.p_t({45}, {95}, {"800", "900", "1000", "1100", "1200", "1750", "", "", "", "", "2900", "", "", "", "", "4850", "", "", "", "", "9800", "", "", "", ""}, ExerciseSession.calc_posx(10, 105, 5, 5), ExerciseSession.calc_posy(110, 105, 5, 5), {Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow, Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow, Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow, Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow, Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow}, {Color.Black}, {New Font("arial", 18 * rsh, FontStyle.Bold)})
                            ' Steps of 100 cross the thousands. 1750 gives 1850, 1950, 2050, 2150.
                            ' 9800 gives 9900, 10000, 10100, 10200. The starting numbers in boxes
                            ' 6, 11, 16 and 21 are not among the checked boxes.
                            att_scrivi_tab_t_3({"1850", "1950", "2050", "2150", "3000", "3100", "3200", "3300", "4950", "5050", "5150", "5250", "9900", "10000", "10100", "10200"}, {7, 8, 9, 10, 12, 13, 14, 15, 17, 18, 19, 20, 22, 23, 24, 25}, tt, True)
                        End If
                    Case > 1
                        ' Zeros stand for the answers after the first sub-step.
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
    End Sub

    Private Sub esercizio06()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        ' The setup guard is the same as in every exercise of this module.
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            prep_cons.p_cons8("Complete the rows by always subtracting 100 from the starting numbers, as you can see in the example already completed in the first row.", 90, 18, 12, 1, Si, prep_testo.spieg_scrivi, 1)
                            ' five rows of five boxes: the first is the example, and each row starts
                            ' from the number in the cyan box
                            prep_tx.p_t({45}, {95}, {"1300", "1200", "1100", "1000", "900", "2100", "", "", "", "", "3250", "", "", "", "", "5000", "", "", "", "", "10200", "", "", "", ""}, ExerciseSession.calc_posx(10, 105, 5, 5), ExerciseSession.calc_posy(110, 105, 5, 5), {Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow, Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow, Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow, Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow, Color.Cyan, Color.Yellow, Color.Yellow, Color.Yellow, Color.Yellow}, {Color.Black}, {New Font("arial", 18 * rsh, FontStyle.Bold)})
                            ' Each row goes down by 100. 3250 gives 3150, 3050, 2950, 2850. 10200
                            ' gives 10100, 10000, 9900, 9800, crossing ten thousand twice in one
                            ' row.
                            att_scrivi_tab_t_3({"2000", "1900", "1800", "1700", "3150", "3050", "2950", "2850", "4900", "4800", "4700", "4600", "10100", "10000", "9900", "9800"}, {7, 8, 9, 10, 12, 13, 14, 15, 17, 18, 19, 20, 22, 23, 24, 25}, tt, True)
                        End If
                    Case > 1
                        ' After the first sub-step only zeros are passed on.
                        att_scrivi_tab_t_3(0, 0, 0, 0)
                End Select
        End Select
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

    Public Sub inizio()
        ' With Return on screen, n_intervento goes to 0, everything is unloaded and ritorno
        ' dispatches again on esercx. Otherwise p_schermo is called.
        Select Case MainForm.ReturnButton.Visible
            Case False
                Preparation.p_schermo()
            Case True
                n_intervento = 0
                ExerciseSession.scarica_tutto()
                ritorno()
        End Select
    End Sub

    Public Sub prep_int()
        ' Exercises 1 to 6 each get eserc 1 and the rest 0. ult_eserc = 6 matches the six filled
        ' exercises.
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
        ult_eserc = 6
        esercx = 1
        [Variant] = 1
        sotto_es = 1
        sotto_sotto_es = 1
        Counter = 0
        ' prep_intervento is called only after the session state is reset.
        Preparation.prep_intervento()
    End Sub

    Public Sub ritorno_int()
        ritorno()
    End Sub

    Private Sub ritorno()
        ' The counter shows the exercises left: esercx 2 with ult_eserc 6 shows 4.
        MainForm.conta_es.Text = ult_eserc - esercx
        ' An esercx from 7 to 12 lands on an empty exercise, which does nothing.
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
