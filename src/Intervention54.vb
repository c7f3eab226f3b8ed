''' <summary>
''' Lesson 54, multiplications with decimals: worked in columns with the decimal point placed,
''' the decimal point placed in a result, and results written.
''' </summary>
Module Intervention54

    ''' <summary>
    ''' Both variants build a column multiplication on sub-step 1, then pass nine zeros to
    ''' att_operaz_virgola on later sub-steps.
    ''' </summary>
    Private Sub esercizio01()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Perform the multiplication in columns: write the result digit by digit where the red cursor is, from right to left, and follow the messages." & vbCrLf & "4 x 5 = 20: write 0 and carry 2.", 120, 14, 12, 9, True, spieg_operaz, 1)
                            ' The cells pair with the column and row arrays by position. "2.", "3"
                            ' and "5" sit on row 2 at columns 2 to 4 to form 2.35, "x" at column
                            ' 5, and "4" and "=" on row 3.
                            p_operaz(150, 150, 40, 40, 6, 5, {"2.", "3", "5", "x", "4", "="}, {2, 3, 4, 5, 4, 5}, {2, 2, 2, 2, 3, 3}, {2}, {4}, {4}, 20, 1)
                            ' the result from right to left; the decimal point reaches the units digit
                            att_operaz_virgola({"0", "4", "9", "."}, {4, 3, 2, 2}, {4, 4, 4, 4}, {0}, New Object() {"4 x 3 + 2 = 14: write 4 and carry 1.", "4 x 2 + 1 = 9: write 9.", "Place the decimal point: the result has as many decimal digits as the factors, that is two."}, {1, 2, 3}, 6, 5, 1)
                        End If
                    Case Is > 1
                        att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            scarica_es()
                            p_cons8("Perform this multiplication in columns in the same way." & vbCrLf & "3 x 6 = 18: write 8 and carry 1.", 90, 14, 12, 9, True, spieg_operaz, 1)
                            ' Five cells: "1." and "6" on row 2 at columns 2 and 3 form 1.6, and
                            ' "3" with "=" on row 3.
                            p_operaz(150, 150, 40, 40, 5, 5, {"1.", "6", "x", "3", "="}, {2, 3, 4, 3, 4}, {2, 2, 2, 3, 3}, {2}, {4}, {3}, 20, 1)
                            ' the result from right to left; the decimal point reaches the units digit
                            att_operaz_virgola({"8", "4", "."}, {3, 2, 2}, {4, 4, 4}, {0}, New Object() {"3 x 1 + 1 = 4: write 4.", "Place the decimal point: the result has one decimal digit, like the factor 1.6."}, {1, 2}, 5, 5, 1)
                        End If
                    Case Is > 1
                        att_operaz_virgola(0, 0, 0, 0, 0, 0, 0, 0, 0)
                End Select
        End Select
    End Sub

    Private Sub esercizio02()
        Select Case [Variant]
            Case 1
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons8("3.25 x 3 gives the digits 975. Where does the decimal point go? Choose the correct result.", 90, 14, 12, 1, True, "", 3)
                            ' This exercise calls no scarica_es. It hides card tiles 1 to 80
                            ' itself before the choices appear.
                            For CardIndex = 1 To 80
                                CardTiles(CardIndex).Visible = False
                            Next
                            SetupChoices({50}, {200}, calc_posx(130, 0, 3, 1), calc_posy(330, 60, 3, 1), 16, {"97.5", "9.75", "0.975"})
                            ' 3.25 has two decimal digits, so the digits 975 become 9.75, choice
                            ' 2.
                            att_risposte_c({2}, True)
                        End If
                    Case Is > 1
                        att_risposte_c(0, 0)
                End Select
            Case 2
                Select Case sotto_es
                    Case 1
                        If memorizza(, , , , , , , , , , , True) = "inizio" Then
                            p_cons8("0.4 x 6 gives the digits 24. Where does the decimal point go?", 90, 14, 12, 1, True, "", 3)
                            For CardIndex = 1 To 80
                                CardTiles(CardIndex).Visible = False
                            Next
                            SetupChoices({50}, {200}, calc_posx(130, 0, 3, 1), calc_posy(330, 60, 3, 1), 16, {"2.4", "0.24", "24"})
                            ' 0.4 has one decimal digit, so 24 becomes 2.4, choice 1.
                            att_risposte_c({1}, True)
                        End If
                    Case Is > 1
                        att_risposte_c(0, 0)
                End Select
        End Select
    End Sub

    Private Sub esercizio03()
        Select Case sotto_es
            Case 1
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    scarica_es()
                    p_cons8("Work out the multiplications and write the results.", 90, 14, 12, 1, True, spieg_scrivi_tab_t_3, 1)
                    p_t({40}, {320}, {"2.5 x 3 = ", "0.5 x 7 = ", "1.2 x 4 = ", "3.05 x 3 = "}, calc_posx(100, 0, 4, 1), calc_posy(130, 60, 4, 1), {Color.Yellow}, {Color.Black}, {New Font("arial", 18 * rsh, FontStyle.Bold)})
                    ' Answers pair with boxes 1 to 4 by position. 3.05 x 3 keeps two decimal
                    ' digits, so 915 becomes "9.15".
                    att_scrivi_tab_t_3({"7.5", "3.5", "4.8", "9.15"}, {1, 2, 3, 4}, tt, True)
                End If
            Case Is > 1
                att_scrivi_tab_t_3(0, 0, 0, 0)
        End Select
    End Sub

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

    Private Sub esercizio12()
    End Sub

    Public Sub inizio()
        Select Case MainForm.ReturnButton.Visible
            Case False
                Preparation.p_schermo()
            Case True
                n_intervento = 0
                ExerciseSession.scarica_tutto()
                ritorno()
        End Select
    End Sub

    ''' <summary>
    ''' The eserc values 2, 2 and 1 match the Variant branches written in exercises 1 to 3.
    ''' </summary>
    Public Sub prep_int()
        eserc(1) = 2
        eserc(2) = 2
        eserc(3) = 1
        eserc(4) = 0
        eserc(5) = 0
        eserc(6) = 0
        eserc(7) = 0
        eserc(8) = 0
        eserc(9) = 0
        eserc(10) = 0
        eserc(11) = 0
        eserc(12) = 0
        ult_eserc = 3
        esercx = 1
        [Variant] = 1
        sotto_es = 1
        sotto_sotto_es = 1
        Counter = 0
        Preparation.prep_intervento()
    End Sub

    Public Sub ritorno_int()
        ritorno()
    End Sub

    Private Sub ritorno()
        ' Reads 2 on the first exercise and 0 on the last, as ult_eserc is 3.
        MainForm.conta_es.Text = ult_eserc - esercx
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
