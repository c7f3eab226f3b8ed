Imports System.Reflection

''' <summary>
''' Shares the "programma" collection with the other test classes, so these lesson runs never
''' overlap theirs.
''' </summary>
<Collection("programma")>
Public Class LessonTests

    ''' <summary>
    ''' The answers of the 6 times table, 6x1 to 6x10, in the order the drill boxes ask for them.
    ''' </summary>
    Private Shared ReadOnly tabella6() As String = {"6", "12", "18", "24", "30", "36", "42", "48", "54", "60"}

    <Fact>
    Public Sub Lesson18RightDrillPassesToTheNextOne()
        Programma.Su(Sub()
                         ApriLezione(18)
                         Forma.inizio.PerformClick()
                         Assert.Equal("6x1=", tt(1).Text)
                         Scrivi(1, tabella6)
                         ' After a full drill the start button reads "Continue" and the counter
                         ' shows 5; Enter lowers it to 4, and the next drill starts at 6x4.
                         Assert.Equal("Continue", Forma.inizio.Text)
                         Assert.Equal("5", Forma.conta_es.Text)
                         Invio()
                         Assert.Equal("4", Forma.conta_es.Text)
                         Assert.Equal("6x4=", tt(1).Text)
                     End Sub)
    End Sub

    <Fact>
    Public Sub Lesson18WrongAnswerIsReportedAndCanBeCorrected()
        Programma.Su(Sub()
                         ApriLezione(18)
                         Forma.inizio.PerformClick()
                         ' 13 for 6x2 is wrong: the message starts with "Wrong" and tt(2) keeps
                         ' the typed text and stays editable.
                         Scrivi(1, "6", "13")
                         Assert.StartsWith("Wrong", Forma.t_spieg.Text)
                         Assert.Equal("6x2=13", tt(2).Text)
                         Assert.False(tt(2).ReadOnly)
                         ' The box is put back to its prompt before the right answer is typed; the
                         ' box then locks and the message goes away.
                         tt(2).Text = "6x2="
                         Scrivi(2, "12")
                         Assert.True(tt(2).ReadOnly)
                         Assert.DoesNotContain("Wrong", Forma.t_spieg.Text)
                         Assert.Equal(2, sotto_es)
                     End Sub)
    End Sub

    <Fact>
    Public Sub TooSlowRestartsTheDrill()
        Programma.Su(Sub()
                         ApriLezione(18)
                         Forma.inizio.PerformClick()
                         Scrivi(1, "6", "12")
                         ' Moves the private start time avvio 21 seconds back through reflection,
                         ' so the next entry finds the time already run out without waiting.
                         GetType(attiva).GetField("avvio", BindingFlags.Static Or BindingFlags.NonPublic).SetValue(Nothing, Now.AddSeconds(-21))
                         Scrivi(3, "18")
                         Assert.StartsWith("Too slow", Forma.t_spieg.Text)
                         ' After "Too slow" the boxes are back to their prompts, and the whole
                         ' table has to be typed again from the first box.
                         Assert.Equal("6x1=", tt(1).Text)
                         Assert.Equal("6x3=", tt(3).Text)
                         Scrivi(1, tabella6)
                         Assert.Equal(3, sotto_es)
                     End Sub)
    End Sub

    <Fact>
    Public Sub Lesson38RunsItsSixColumnsAndEnds()
        Programma.Su(Sub()
                         ApriLezione(38)
                         Forma.inizio.PerformClick()
                         ' Each pair is (start, step): tt(1) shows the start, read-only, and the
                         ' next nine boxes take start + k * step for k = 1 to 9, so (35, 35) asks
                         ' 70, 105, up to 350.
                         For Each colonna In {({35, 35}), ({100, 60}), ({800, 100}), ({120, 120}), ({800, 200}), ({1200, 240})}
                             Assert.Equal(CStr(colonna(0)), tt(1).Text)
                             Assert.True(tt(1).ReadOnly)
                             Scrivi(2, Enumerable.Range(1, 9).Select(Function(k) CStr(colonna(0) + k * colonna(1))).ToArray())
                             Assert.Equal(3, sotto_es)
                             Invio()
                         Next
                         Assert.StartsWith("The lesson is over", Forma.Controls("cons").Text)
                         Assert.False(Forma.inizio.Visible)
                         ' Return after the end brings n_intervento back to 0.
                         Forma.ReturnButton.PerformClick()
                         Assert.Equal(0, n_intervento)
                     End Sub)
    End Sub

    ''' <summary>
    ''' Every lesson from 1 to 60 except 18, 38 and 41, which have their own tests in this class.
    ''' </summary>
    <Theory>
    <InlineData(1)>
    <InlineData(2)>
    <InlineData(3)>
    <InlineData(4)>
    <InlineData(5)>
    <InlineData(6)>
    <InlineData(7)>
    <InlineData(8)>
    <InlineData(9)>
    <InlineData(10)>
    <InlineData(11)>
    <InlineData(12)>
    <InlineData(13)>
    <InlineData(14)>
    <InlineData(15)>
    <InlineData(16)>
    <InlineData(17)>
    <InlineData(19)>
    <InlineData(20)>
    <InlineData(21)>
    <InlineData(22)>
    <InlineData(23)>
    <InlineData(24)>
    <InlineData(25)>
    <InlineData(26)>
    <InlineData(27)>
    <InlineData(28)>
    <InlineData(29)>
    <InlineData(30)>
    <InlineData(31)>
    <InlineData(32)>
    <InlineData(33)>
    <InlineData(34)>
    <InlineData(35)>
    <InlineData(36)>
    <InlineData(37)>
    <InlineData(39)>
    <InlineData(40)>
    <InlineData(42)>
    <InlineData(43)>
    <InlineData(44)>
    <InlineData(45)>
    <InlineData(46)>
    <InlineData(47)>
    <InlineData(48)>
    <InlineData(49)>
    <InlineData(50)>
    <InlineData(51)>
    <InlineData(52)>
    <InlineData(53)>
    <InlineData(54)>
    <InlineData(55)>
    <InlineData(56)>
    <InlineData(57)>
    <InlineData(58)>
    <InlineData(59)>
    <InlineData(60)>
    Public Sub LessonRunsToItsEndWithOneWrongAnswerRefused(n As Integer)
        Programma.Su(Sub()
                         ApriLezione(n)
                         ' Once Risolvi has finished, the console must show the end message and
                         ' Return must bring n_intervento back to 0.
                         Risolvi(True)
                         Assert.StartsWith("The lesson is over", Forma.Controls("cons").Text)
                         Forma.ReturnButton.PerformClick()
                         Assert.Equal(0, n_intervento)
                     End Sub)
    End Sub

    <Fact>
    Public Sub Lesson19RefusesAnOpenLineForAConcavePolygon()
        Programma.Su(Sub()
                         ' Salta takes lesson, exercise and variant; Lesson59 below shows the
                         ' third argument is the variant, as fine then moves [Variant] from 1 to
                         ' 2.
                         Salta(19, 3, 4)
                         ' Three vertices and no closing click make an open line, which Enter must
                         ' not accept.
                         For Each v In {New Point(100, 400), New Point(250, 200), New Point(400, 400)}
                             Clic(Forma.p, New Point(v.X * rs, v.Y * rsh))
                         Next
                         Invio()
                         Respinta()
                     End Sub)
    End Sub

    <Fact>
    Public Sub Lesson59SecondSetOfTilesShowsOnlyItsOwnCentred()
        Programma.Su(Sub()
                         Salta(59, 3, 1)
                         Assert.True(CardTiles(10).Visible)
                         ' fine moves on to the second variant, whose tiles differ from the first
                         ' one's and are centred.
                         ExerciseSession.fine()
                         Assert.Equal(2, [Variant])
                         Assert.True(CardTiles(2).Visible)
                         Assert.False(CardTiles(3).Visible)
                         Assert.Equal(ContentAlignment.MiddleCenter, CardTiles(1).TextAlign)
                     End Sub)
    End Sub

    <Theory>
    <InlineData(15, 1)>
    <InlineData(24, 3)>
    <InlineData(29, 1)>
    <InlineData(37, 1)>
    <InlineData(40, 2)>
    <InlineData(56, 1)>
    Public Sub CardsShowTheirTextsWholeInTheExerciseArea(n As Integer, e As Integer)
        Programma.Su(Sub()
                         Salta(n, e, 1)
                         For Each c As Control In Forma.Controls
                             ' The five fixed controls of the form are left out; every other
                             ' visible control must end within 565 across, times rs, and within
                             ' the client height.
                             If Not c.Visible Or {Forma.inizio, Forma.ok, Forma.conta_es, Forma.t_spieg, Forma.ReturnButton}.Contains(c) Then Continue For
                             Assert.True(c.Right <= 565 * rs And c.Bottom <= Forma.ClientSize.Height, c.Name & " lies outside the exercise area")
                             ' Labels and buttons must also pass Intero, whose failure message
                             ' reports the card as cut.
                             If TypeOf c Is Label Or TypeOf c Is Button Then Assert.True(Intero(c), "The card is cut: " & c.Text)
                         Next
                     End Sub)
    End Sub

    <Fact>
    Public Sub Lesson54ShowsItsInstructionFirstAndProductsWithAllTheirDecimals()
        Programma.Su(Sub()
                         Salta(54, 1, 1)
                         Assert.StartsWith("Perform the multiplication", Forma.Controls("cons").Text)
                         Salta(54, 3, 1)
                         ' The private risp of attiva_scrivi must hold, for each of the boxes
                         ' tt(1) to tt(4), the product of the two factors shown in it.
                         Dim risp = Campo(GetType(attiva_scrivi), "risp")
                         For k = 1 To 4
                             Dim f() As String = Split(Replace(tt(k).Text, " =", ""), " x ")
                             ' Decimal keeps the scale of both factors, so 1.5 * 2.0 gives 3.00
                             ' and the expected text carries every decimal; InvariantCulture makes
                             ' the point the separator.
                             Dim prodotto As Decimal = Decimal.Parse(f(0), Globalization.CultureInfo.InvariantCulture) * Decimal.Parse(f(1), Globalization.CultureInfo.InvariantCulture)
                             Assert.Equal(prodotto.ToString(Globalization.CultureInfo.InvariantCulture), risp(k - 1))
                         Next
                     End Sub)
    End Sub

    <Fact>
    Public Sub Lesson4CardsAreGreenAndDecompositionsWrittenAsInTheExample()
        Programma.Su(Sub()
                         Salta(4, 1, 1)
                         Assert.Equal(Color.LawnGreen, l2_t(31).BackColor)
                         Salta(4, 3, 1)
                         ' tt(2) already starts with "3521 = ", and the typed decomposition goes
                         ' after it.
                         Batti("3000+500+20+1")
                         Assert.Equal("3521 = 3000+500+20+1", tt(2).Text)
                     End Sub)
    End Sub

    <Fact>
    Public Sub SlotsLabelsAndOperationsStandAsTheirExercisesDescribe()
        Programma.Su(Sub()
                         ' lesson 50, exercise 9: a yellow slot for each of the four green cards
                         Salta(50, 9, 1)
                         ' Skip(1).Take(30) covers l2_t(1) to l2_t(30), passing over entries that
                         ' are Nothing.
                         Assert.Equal(4, l2_t.Skip(1).Take(30).Count(Function(c) c IsNot Nothing AndAlso c.Visible))
                         ' lesson 57, exercise 3: the Operations label below the problem
                         Salta(57, 3, 1)
                         Assert.True(l2_t(1).Top >= Forma.Controls("rtb").Bottom, "The label lies on the problem")
                         ' lesson 53, exercise 6: the line under the factors starts at their first column
                         Salta(53, 6, 1)
                         ' op_t(3) is the third square of the grid's first row.
                         Assert.Equal(op_t(3).Left, lin_t(1).Left)
                         ' lesson 32, exercise 7: the first addend is 7.8
                         Salta(32, 7, 1)
                         Assert.Equal("7.8", op_t(10).Text & op_t(11).Text)
                     End Sub)
    End Sub

    <Fact>
    Public Sub Lesson41ShowsItsMessageAndReturnLeadsBack()
        Programma.Su(Sub()
                         ApriLezione(41)
                         Forma.inizio.PerformClick()
                         Assert.StartsWith("This exercise has been deleted", Forma.Controls("cons").Text)
                         Forma.ReturnButton.PerformClick()
                         ' Return leads back: n_intervento is 0 and tile 41 is visible again.
                         Assert.Equal(0, n_intervento)
                         Assert.True(CardTiles(41).Visible)
                     End Sub)
    End Sub

End Class
