Imports MathExercises

Public Class ScreensTests

    <Fact>
    Public Sub StartsOnScreenMinus1()
        Programma.Avvia()
        Programma.Su(Sub()
                         Assert.Equal(-1, n_intervento)
                         Assert.True(CardTiles(1).Visible)
                         Assert.Equal("Lessons", CardTiles(1).Text)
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
                         Assert.StartsWith("1. Whole numbers", CardTiles(1).Text)
                         Assert.False(CardTiles(21).Visible)
                         Clic(CardTiles(61))
                         Clic(CardTiles(38))
                         Assert.Equal(38, n_intervento)
                         Assert.False(CardTiles(38).Visible)
                         Assert.Equal("Start", Forma.inizio.Text)
                         Assert.Equal("5", Forma.conta_es.Text)
                         Assert.True(Forma.ReturnButton.Visible)
                         Forma.ReturnButton.PerformClick()
                         Assert.Equal(0, n_intervento)
                         Assert.True(CardTiles(38).Visible)
                         Assert.False(Forma.inizio.Visible)
                         Forma.ReturnButton.PerformClick()
                         Assert.Equal(-1, n_intervento)
                     End Sub)
    End Sub

End Class
