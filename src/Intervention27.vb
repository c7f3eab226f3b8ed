''' <summary>
''' Lesson 27, word problems with two operations using diagrams: the data dragged into the
''' diagram's boxes, then the operations worked out.
''' </summary>
Module Intervention27

    Private Sub esercizio01()
        ' 56 - 19 = 37 cars remain after some leave, then 37 + 27 = 64. posto {2, 3, 1} finds "56"
        ' on card 5, "19" on card 6 and "27" on card 4.
        Intervention17.diagramma("probl_114", {"56", "19", "27"}, {"27", "56", "19"}, {"cars at first", "cars that leave", "cars that arrive"}, {"-", "+"}, {2, 3, 1})
    End Sub

    Private Sub esercizio02()
        Intervention17.risultati("probl_114", {"37", "64"})
    End Sub

    Private Sub esercizio03()
        ' 2 x 3 = 6 euros for the kilograms, plus 4 for the melon, makes 10. posto {3, 1, 2} maps
        ' boxes 1 to 3 to cards 6, 4 and 5.
        Intervention17.diagramma("probl_115", {"2", "3", "4"}, {"3", "4", "2"}, {"kilograms", "euros per kilogram", "euros for the melon"}, {"x", "+"}, {3, 1, 2})
    End Sub

    Private Sub esercizio04()
        Intervention17.risultati("probl_115", {"6", "10"})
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
        ' With the return button shown, n_intervento is cleared and the current exercise is run
        ' again through ritorno.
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
        ' Exercises 1 to 4 have one variant each, so ult_eserc is 4.
        eserc(1) = 1
        eserc(2) = 1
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
        ' With ult_eserc 4, exercise 4 shows 0 exercises left.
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
