''' <summary>
''' Tests the program's opening screens by running each step on the program's own UI thread through
''' Programma.Su, so controls are only touched from the thread that owns them. Most tests first
''' bring the program back to screen -1, by setting n_intervento to -1 and calling comincia or
''' partenza. They then drive it with Clic and Invio and check n_intervento, the texts and
''' visibility of the card tiles, and the form's buttons. All tests share the one started program in
''' the "programma" collection and run one after another, and that collection's fixture closes the
''' program at the end.
''' </summary>
<Collection("programma")>
Public Class ScreensTests

    <Fact>
    Public Sub StartsOnScreenMinus1()
        ' Su goes through Invoke, so an assertion that fails inside the lambda is thrown back out
        ' of Invoke and fails the test.
        Programma.Su(Sub()
                         partenza()
                         Assert.Equal(-1, n_intervento)
                         Assert.True(CardTiles(1).Visible)
                         Assert.Equal("Lessons", CardTiles(1).Text)
                         ' Tile 6 is the same tile Avvia waits to see before it treats the program
                         ' as started.
                         Assert.Equal("Cards", CardTiles(6).Text)
                         Assert.False(Forma.ReturnButton.Visible)
                     End Sub)
    End Sub

    <Fact>
    Public Sub MenuOpensTheLessonAndReturnBringsItBack()
        Programma.Su(Sub()
                         n_intervento = -1
                         comincia()
                         Clic(CardTiles(1))
                         Assert.Equal(0, n_intervento)
                         ' Each click on tile 61 moves the menu on, until tile 1 is on screen
                         ' again with the first lesson.
                         Do Until CardTiles(1).Visible
                             Clic(CardTiles(61))
                         Loop
                         Assert.StartsWith("1. Whole numbers", CardTiles(1).Text)
                         Assert.False(CardTiles(21).Visible)
                         ' One more page is needed before tile 38 can be clicked.
                         Clic(CardTiles(61))
                         Clic(CardTiles(38))
                         Assert.Equal(38, n_intervento)
                         Assert.False(CardTiles(38).Visible)
                         Assert.Equal("Start", Forma.inizio.Text)
                         Assert.Equal("5", Forma.conta_es.Text)
                         Assert.True(Forma.ReturnButton.Visible)
                         ' Return goes back one level each time: from lesson 38 to the menu (0),
                         ' then from the menu to screen -1.
                         Forma.ReturnButton.PerformClick()
                         Assert.Equal(0, n_intervento)
                         Assert.True(CardTiles(38).Visible)
                         Assert.False(Forma.inizio.Visible)
                         Forma.ReturnButton.PerformClick()
                         Assert.Equal(-1, n_intervento)
                     End Sub)
    End Sub

    ' from screen -1 to that of button k
    Private Sub ApriSchermata(k As Integer)
        ' The reset makes the screen that tile k opens independent of where the previous test left
        ' the program.
        n_intervento = -1
        comincia()
        Clic(CardTiles(k))
    End Sub

    <Fact>
    Public Sub ObjectivesAndInstructionsShowTheirTextsAndReturnLeadsBack()
        Programma.Su(Sub()
                         ApriSchermata(2)
                         Assert.Equal(-2, n_intervento)
                         Assert.Contains("60. " & contenuto(60), Forma.Controls("rtb").Text)
                         Forma.ReturnButton.PerformClick()
                         Assert.Equal(-1, n_intervento)
                         ApriSchermata(5)
                         Assert.Contains("Return: leaves the lesson", Forma.Controls("rtb").Text)
                         Assert.Contains(spieg_linea_spezz, Forma.Controls("rtb").Text)
                     End Sub)
    End Sub

    <Fact>
    Public Sub ReviewListsTheLessonsOpenedAndReopensOne()
        Programma.Su(Sub()
                         ' Clearing the list first makes "No lesson" the expected text; after
                         ' lesson 18 is opened, it shows as tile 1.
                         ReviewIntervention.aperte.Clear()
                         ApriSchermata(3)
                         Assert.Contains("No lesson", Forma.Controls("cons").Text)
                         ApriLezione(18)
                         ApriSchermata(3)
                         Assert.Equal("18. " & contenuto(18), CardTiles(1).Text)
                         Clic(CardTiles(1))
                         Assert.Equal(18, n_intervento)
                     End Sub)
    End Sub

    <Fact>
    Public Sub CodeOpensTheLessonTypedAndRefusesAnEmptyEntryOrNoLesson()
        Programma.Su(Sub()
                         ApriSchermata(4)
                         ' Enter with the entry still empty is refused.
                         Invio()
                         Assert.Contains("first", Forma.Controls("cons").Text)
                         t2_t(1).Text = "61"
                         Invio()
                         Assert.Contains("There is no lesson 61", Forma.Controls("cons").Text)
                         ' A refused number keeps the program on the code screen, -5.
                         Assert.Equal(-5, n_intervento)
                         t2_t(1).Text = "38"
                         Invio()
                         Assert.Equal(38, n_intervento)
                     End Sub)
    End Sub

    <Fact>
    Public Sub CardsListTheLessonsOfTheAreaChosen()
        Programma.Su(Sub()
                         ApriSchermata(6)
                         ' The Tables area is found by its text among tiles 1 to 80; First throws
                         ' if no tile has that text.
                         Dim tabelle = Enumerable.Range(1, 80).First(Function(k) CardTiles(k).Text = "Tables")
                         Clic(CardTiles(tabelle))
                         Assert.Equal("18. " & contenuto(18), CardTiles(1).Text)
                         Assert.True(Enumerable.Range(1, 3).All(Function(k) CardTiles(k).Text.Contains("Tables")))
                         ' Only tiles 1 to 3 are filled, so tile 4 stays hidden.
                         Assert.False(CardTiles(4).Visible)
                         Clic(CardTiles(1))
                         Assert.Equal(18, n_intervento)
                     End Sub)
    End Sub

    <Fact>
    Public Sub MouseIsRecordedWithTheControlUnderThePointerDisabledOrNot()
        Programma.Su(Sub()
                         n_intervento = -4
                         ExerciseSession.scarica_es()
                         ' The point (20, 210) lies inside these bounds (x 10 to 60, y 200 to
                         ' 250), so the disabled l2_t(1) is the control under the pointer.
                         l2_t(1).Bounds = New Rectangle(10, 200, 50, 50)
                         l2_t(1).Enabled = False
                         l2_t(1).Visible = True
                         l2_t(1).BringToFront()
                         Forma.mouse_muove(Forma, New MouseEventArgs(MouseButtons.Left, 0, 20, 210, 0))
                         Assert.Equal("f", ExerciseSession.memorizza(, , , , , , , , , , , True))
                         Assert.Equal("mousemove", ExerciseSession.memorizza(, , , , , , , , , , , , , True))
                         Assert.Equal("l2_t1", ExerciseSession.memorizza(, , , , , , , , True))
                         Assert.Equal(MouseButtons.Left, ExerciseSession.memorizza(, , , , , , , True))
                         ' The press at x = 100 falls outside l2_t(1), and the asserted kind stays
                         ' "mousemove".
                         Forma.mouse_giu(Forma, New MouseEventArgs(MouseButtons.Left, 1, 100, 210, 0))
                         Assert.Equal("mousemove", ExerciseSession.memorizza(, , , , , , , , , , , , , True))
                     End Sub)
    End Sub

End Class
