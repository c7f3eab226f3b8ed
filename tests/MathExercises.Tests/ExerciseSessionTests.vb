''' <summary>
''' Checks ExerciseSession's bookkeeping: memorizza as the one store of the last event, fine and
''' att_niente as the steps from one variant or exercise to the next, and calc_posx and calc_posy as
''' the layout of a grid. The session tests work on the shared globals eserc, esercx, [Variant] and
''' sotto_es inside Programma.Su, which is why they share the "programma" collection with the other
''' classes.
''' </summary>
<Collection("programma")>
Public Class ExerciseSessionTests

    <Fact>
    Public Sub MemorizzaReadsTheFieldsOfTheLastEventWithoutChangingThem()
        Programma.Su(Sub()
                         ExerciseSession.memorizza(, , , , , , , MouseButtons.Left, "l2_t5", , , "f", , "mousemove")
                         ' Passing True in a field's place reads that field back: the twelfth is
                         ' the event code, the fourteenth the mouse action, the ninth the name and
                         ' the eighth the button.
                         Assert.Equal("f", ExerciseSession.memorizza(, , , , , , , , , , , True))
                         Assert.Equal("f", ExerciseSession.memorizza(No, No, No, No, No, No, No, No, No, No, No, Si, No, No, No, No, No, No, No))
                         Assert.Equal("mousemove", ExerciseSession.memorizza(, , , , , , , , , , , , , True))
                         Assert.Equal("l2_t5", ExerciseSession.memorizza(, , , , , , , , True))
                         Assert.Equal(MouseButtons.Left, ExerciseSession.memorizza(, , , , , , , True))
                         ExerciseSession.memorizza(, , , , , , , , , , , "ok")
                         Assert.Equal("ok", ExerciseSession.memorizza(, , , , , , , , , , , True))
                         ' Storing "ok" alone replaces the whole event, so the name stored before
                         ' it is gone.
                         Assert.Null(ExerciseSession.memorizza(, , , , , , , , True))
                     End Sub)
    End Sub

    <Fact>
    Public Sub FineRunsTheVariantsAndSkipsExercisesWithNone()
        Programma.Su(Sub()
                         n_intervento = -4
                         ' eserc(k) is the number of variants of exercise k; exercise 2 has none
                         ' and is skipped, so fine goes from exercise 1 straight to 3.
                         eserc(1) = 1 : eserc(2) = 0 : eserc(3) = 2
                         ult_eserc = 3 : esercx = 1 : [Variant] = 1 : sotto_es = 3
                         ExerciseSession.esatto()
                         ExerciseSession.fine()
                         Assert.Equal(Color.LightYellow, Forma.t_spieg.BackColor)
                         Assert.DoesNotContain("Right", Forma.t_spieg.Text)
                         Assert.Equal({3, 1, 1}, {esercx, [Variant], sotto_es})
                         Assert.Equal("inizio", ExerciseSession.memorizza(, , , , , , , , , , , True))
                         ' The second variant of exercise 3, then past the last one: sotto_es 0
                         ' and the end message.
                         ExerciseSession.fine()
                         Assert.Equal({3, 2}, {esercx, [Variant]})
                         ExerciseSession.fine()
                         Assert.Equal(0, sotto_es)
                         Assert.StartsWith("The lesson is over", Forma.Controls("cons").Text)
                     End Sub)
    End Sub

    <Fact>
    Public Sub AttNienteGoesOnOnlyWithContinue()
        Programma.Su(Sub()
                         n_intervento = -4
                         eserc(1) = 2 : ult_eserc = 1 : esercx = 1 : [Variant] = 1 : sotto_es = 1
                         ' A click on the "cons" label does not advance; only the "inizio" event
                         ' moves on to variant 2.
                         attiva.att_niente()
                         Assert.Equal("Continue", Forma.inizio.Text)
                         ExerciseSession.memorizza(, , , , , , , MouseButtons.Left, "cons", , , "f", , "mousedown")
                         attiva.att_niente()
                         Assert.Equal(1, [Variant])
                         ExerciseSession.memorizza(, , , , , , , , , , , "inizio")
                         attiva.att_niente()
                         Assert.Equal(2, [Variant])
                     End Sub)
    End Sub

    <Fact>
    Public Sub GridPositionsRunRowByRow()
        ' Three rows of two: x alternates 10 and 10 + 280 = 290, while y repeats each row's top,
        ' 50, 90 and 130, for both cells of the row.
        Assert.Equal({10, 290, 10, 290, 10, 290}, ExerciseSession.calc_posx(10, 280, 3, 2))
        Assert.Equal({50, 50, 90, 90, 130, 130}, ExerciseSession.calc_posy(50, 40, 3, 2))
    End Sub

End Class
