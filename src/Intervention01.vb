''' <summary>
''' Lesson 1, whole numbers over 1000 with the arithmetic blocks: thousands as blue cubes,
''' hundreds as yellow squares, tens as green bars and units as orange squares, built of cards.
''' </summary>
Module Intervention01

    Private Sub esercizio01()
        ' At sub-step 1 the exercise is built. Every later sub-step only goes on to the answer
        ' check, without new data.
        Select Case sotto_es
            Case 1
                ' The setup runs only when memorizza reports "inizio".
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    scarica_es()
                    ' Choose is 1-based on [Variant], so variant 3 gives 1205.
                    Dim numero As Integer = Choose([Variant], 2314, 3042, 1205, 4130)
                    ' Only variant 1 explains the colours of the blocks. Later variants get the
                    ' short prompt of the next line.
                    If [Variant] = 1 Then p_cons8("Each blue cube is a thousand, each yellow square a hundred, each green bar a ten and each orange square a unit. Write the number represented by the blocks and then press 'Enter'.", 110, 14, 12, 1, True, "", 2)
                    If [Variant] > 1 Then p_cons8("Write the number represented by the blocks and then press 'Enter'.", 110, 14, 12, 1, True, "", 2)
                    blocchi(numero)
                    p_t1_10({40}, {100}, {""}, {200}, {540}, {Color.White}, {Color.Black}, {New Font("arial", 18 * rsh, FontStyle.Bold)})
                    ' numero is handed over as the answer for the single text box t1_t(1). Later
                    ' sub-steps pass Nothing in its place.
                    att_scrivi_etich_t_3(numero, False, t1_t(1))
                End If
            Case Is > 1
                att_scrivi_etich_t_3(Nothing, False, t1_t(1))
        End Select
    End Sub

    Private Sub esercizio02()
        Select Case sotto_es
            Case 1
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    scarica_es()
                    p_cons8("Which number do the blocks represent? Choose the right answer.", 110, 14, 12, 1, True, "", 2)
                    ' the right answer is the second, first and third tile
                    blocchi(Choose([Variant], 3052, 2407, 1111))
                    ' The wrong options of variants 1 and 2 reuse the shown digits in other
                    ' places, such as 3520 and 3502 for 3052. Those of variant 3 turn one 1 of
                    ' 1111 into 0.
                    SetupChoices({40}, {150}, calc_posx(50, 170, 1, 3), calc_posy(540, 40, 1, 3), 16, Choose([Variant], {"3520", "3052", "3502"}, {"2407", "2470", "2047"}, {"1110", "1011", "1111"}))
                    ' Choose gives the index 2, 1 or 3 of the right tile, so the option lists and
                    ' this index must change together.
                    att_risposta_c(Choose([Variant], 2, 1, 3), True)
                End If
            Case Is > 1
                att_risposta_c(0, 0)
        End Select
    End Sub

    Private Sub esercizio03()
        Select Case sotto_es
            Case 1
                If memorizza(, , , , , , , , , , , True) = "inizio" Then
                    scarica_es()
                    ' The two variants differ only in the number in the prompt and in the answer
                    ' digits of the next call.
                    p_cons8(Choose([Variant], "How many blocks of each kind are needed to represent 4253? Write them on the cards.", "How many blocks of each kind are needed to represent 6108? Write them on the cards."), 110, 14, 12, 1, True, spieg_scrivi_tab_mezzo_t_6, 1)
                    p_t_7({35}, {400}, calc_posx(30, 0, 4, 1), calc_posy(150, 60, 4, 1), {"Blue cubes (thousands) = ..", "Yellow squares (hundreds) = ..", "Green bars (tens) = ..", "Orange squares (units) = .."}, 14, {Color.Yellow})
                    ' The cards run from thousands to units with one digit each: 6108 gives "6",
                    ' "1", "0", "8", so an empty hundreds place is answered with 0.
                    att_scrivi_tab_mezzo_t_6(Choose([Variant], {"4", "2", "5", "3"}, {"6", "1", "0", "8"}), {1, 2, 3, 4}, tt, {"", "", "", ""}, {2, 2, 2, 2}, True)
                End If
            Case Is > 1
                att_scrivi_tab_mezzo_t_6()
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

    ' the number's blocks, made of labels: a row of cubes, of squares, of bars and of units
    Private Sub blocchi(numero As Integer)
        ' Six parallel lists with one entry per label are filled block by block and passed
        ' together to p_l1_11.
        Dim alt, larg, x, y As New List(Of Integer)
        Dim testi As New List(Of String)
        Dim colori As New List(Of Color)
        ' \ binds tighter than Mod, so 2314 gives {2, 3, 1, 4}: 2314\100 = 23, and 23 Mod 10 = 3.
        Dim cifre = {numero \ 1000, numero \ 100 Mod 10, numero \ 10 Mod 10, numero Mod 10}
        ' Each row holds height, width, horizontal step, top and caption for one kind of block.
        ' Cubes are 60 by 60, every 65, at 130, with "1000". Tens are 45 high and 12 wide, every
        ' 17, at 275. Units are 12 by 12, every 17, at 340.
        Dim forme = {({60, 60, 65, 130, "1000"}), ({45, 45, 50, 210, "100"}), ({45, 12, 17, 275, ""}), ({12, 12, 17, 340, ""})}
        Dim tinte = {Color.DeepSkyBlue, Color.Yellow, Color.LawnGreen, Color.Orange}
        For k = 0 To 3
            ' A zero digit adds no labels, so 3042 shows no row of yellow squares.
            For i = 0 To cifre(k) - 1
                alt.Add(forme(k)(0))
                larg.Add(forme(k)(1))
                ' Block i of a row starts at 20 + i*step, so the third cube starts at 20 + 2*65 =
                ' 150.
                x.Add(20 + i * forme(k)(2))
                y.Add(forme(k)(3))
                testi.Add(forme(k)(4))
                colori.Add(tinte(k))
            Next
        Next
        p_l1_11(alt.ToArray(), larg.ToArray(), testi.ToArray(), x.ToArray(), y.ToArray(), {New Font("arial", 9 * rsh, FontStyle.Bold)}, {32}, {1}, {Color.Black}, colori.ToArray())
    End Sub

    Public Sub inizio()
        ' With Return on screen, n_intervento goes to 0, all controls are unloaded and ritorno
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
        ' eserc(k) belongs to exercise k. Only exercises 1 to 3 get nonzero values, and ult_eserc
        ' = 3 matches them.
        eserc(1) = 4
        eserc(2) = 3
        eserc(3) = 2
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
        ' All of the session state above is set before prep_intervento is called.
        Preparation.prep_intervento()
    End Sub

    Public Sub ritorno_int()
        ritorno()
    End Sub

    Private Sub ritorno()
        ' The counter shows the exercises left after the current one: esercx 1 with ult_eserc 3
        ' shows 2.
        MainForm.conta_es.Text = ult_eserc - esercx
        ' An esercx from 4 to 12 reaches one of the empty exercises, which does nothing.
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
