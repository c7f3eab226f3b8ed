''' <summary>
''' Drives the answer checkers the way the form would: each test builds a screen, either by opening
''' a lesson and pressing the start button or by calling the prep_ routines directly, then feeds in
''' keys, clicks or drags and reads colours, texts, pixels and sotto_es back. Where a test calls a
''' checker itself, the first call passes the exercise's real arguments, and each later call comes
''' right after an event has been recorded with ExerciseSession.memorizza, so that record-then-check
''' order must be kept. The "programma" collection stops these tests from running in parallel with
''' the other classes that use the same global controls.
''' </summary>
<Collection("programma")>
Public Class CheckerTests

    <Fact>
    Public Sub TypingTakesTheCommaForThePointAndEnterOnlyOnAFinishedBox()
        Programma.Su(Sub()
                         ApriLezione(21)
                         Forma.inizio.PerformClick()
                         ' The comma is taken as a decimal point: typing "0,9" leaves "0.9" in
                         ' tt(7).
                         Batti("0,9")
                         Assert.Equal("0.9", tt(7).Text)
                         ' Enter on "0.9" is refused; after one more digit the same Enter is
                         ' taken, tt(7) turns light green and tt(8) is still white.
                         Invio()
                         Respinta()
                         Batti("9")
                         Invio()
                         Assert.Equal(Color.LightGreen, tt(7).BackColor)
                         Assert.Equal(Color.White, tt(8).BackColor)
                     End Sub)
    End Sub

    <Fact>
    Public Sub EveryRightTileMustBeFoundOnceAndAWrongOneTurnsRed()
        Programma.Su(Sub()
                         ' Set to -4 before every checker that these test classes call directly.
                         n_intervento = -4
                         sotto_es = 1
                         ' calc_posy(150, 50, 3, 1) gives the tops {150, 200, 250}: three rows 50
                         ' apart in a single column, one for each tile text.
                         prep_cb.SetupChoices({40}, {200}, {10}, calc_posy(150, 50, 3, 1), 14, {"8 km = 8000 m", "13 dam = 1300 m", "5 dam = 50 m"})
                         ' Tiles 1 and 3 are the right ones; this first call takes the real
                         ' arguments, and each later call with zeros acts on the event just stored
                         ' by memorizza.
                         att_risp.att_risposte_c({1, 3}, True)
                         ' Clicks tile 2, which is wrong, then tile 1 twice; tile 3 is never
                         ' clicked, so the "ok" below is refused and sotto_es stays at 2 until
                         ' tile 3 is found.
                         For Each k In {2, 1, 1}
                             ' In memorizza the eighth argument is the mouse button, the ninth the
                             ' control's name, the twelfth the event code ("f", "ok") and the
                             ' fourteenth the mouse action.
                             ExerciseSession.memorizza(, , , , , , , MouseButtons.Left, CardTiles(k).Name, , , "f", , "mousedown")
                             att_risp.att_risposte_c(0, 0)
                         Next
                         Assert.Equal(Color.LightPink, CardTiles(2).BackColor)
                         Assert.Equal(2, sotto_es)
                         ExerciseSession.memorizza(, , , , , , , , , , , "ok")
                         att_risp.att_risposte_c(0, 0)
                         Respinta()
                         ExerciseSession.memorizza(, , , , , , , MouseButtons.Left, CardTiles(3).Name, , , "f", , "mousedown")
                         att_risp.att_risposte_c(0, 0)
                         Assert.Equal(3, sotto_es)
                     End Sub)
    End Sub

    <Fact>
    Public Sub AnOperationTakesItsEntriesInOrderAndTheCommaJoinsTheDigit()
        Programma.Su(Sub()
                         ApriLezione(32)
                         Forma.inizio.PerformClick()
                         Invio()
                         Batti("4,")
                         ' op_t(2 * 7 + 3) is row 3, column 3 of a seven-column grid, by op_t((r -
                         ' 1) * ncol + c); the comma lands in the same square as the 4.
                         Assert.Equal("4.", op_t(2 * 7 + 3).Text)
                         Batti("9")
                         ' A 9 is refused in the next square to the left, row 3 column 2, which
                         ' stays empty until the 5 is typed.
                         Respinta()
                         Assert.Equal("", op_t(2 * 7 + 2).Text)
                         Batti("5")
                         Assert.Equal("5", op_t(2 * 7 + 2).Text)
                     End Sub)
    End Sub

    <Fact>
    Public Sub TheAbacusReadsADecimalCommaAndItsBeadsFollowTheButtons()
        Programma.Su(Sub()
                         n_intervento = -4
                         ' "22,6" is read with a decimal comma and shown in lt(7) as "22.60".
                         p_abaco(540, 350, 10, 450, 4, 2, "22,6")
                         Assert.Equal("22.60", lt(7).Text)
                         sotto_es = 1
                         ' Target 22.61 from 22.60: the right click on pt(5) leaves a different
                         ' value, so that "ok" is refused; the left click on pt(5) puts the bead
                         ' back and the one on pt(6) is the only net change, reaching 22.61, so
                         ' the last "ok" is taken.
                         attiva.att_abaco_mod_ok(22.61, 4, 2)
                         For Each tasto In {(5, MouseButtons.Right), (5, MouseButtons.Left), (6, MouseButtons.Left)}
                             ExerciseSession.memorizza(, , , , , , , tasto.Item2, pt(tasto.Item1).Name, , , "f", , "mousedown")
                             attiva.att_abaco_mod_ok(0, 0, 0)
                             If tasto.Item2 = MouseButtons.Right Then
                                 ExerciseSession.memorizza(, , , , , , , , , , , "ok")
                                 attiva.att_abaco_mod_ok(0, 0, 0)
                                 Respinta()
                             End If
                         Next
                         ExerciseSession.memorizza(, , , , , , , , , , , "ok")
                         attiva.att_abaco_mod_ok(0, 0, 0)
                         Assert.Equal(3, sotto_es)
                     End Sub)
    End Sub

    <Fact>
    Public Sub TabletsColourExactlyTheirValueInTheColourGiven()
        Programma.Su(Sub()
                         prep_fraz.p_tavolette_dec(10, 120, 3, 2, 150, 15, 180, 180, 1.7, Color.Cyan)
                         ' Skip(1) leaves out index 0, since the series are used from index 1; 1.7
                         ' units colour 17 tenths among the 60 visible squares.
                         Assert.Equal(17, l2_t.Skip(1).Count(Function(c) c.BackColor = Color.Cyan))
                         Assert.Equal(60, l2_t.Skip(1).Count(Function(c) c.Visible))
                         prep_fraz.p_tavolette_cent(10, 120, 3, 2, 15, 15, 180, 180, 1.66, Color.Yellow)
                         ' In hundredths the same kind of value, 1.66, colours 166 squares of
                         ' l3_t.
                         Assert.Equal(166, l3_t.Skip(1).Count(Function(c) c.BackColor = Color.Yellow))
                     End Sub)
    End Sub

    <Fact>
    Public Sub AClickColoursTheSectorUnderItAndASecondClickClearsIt()
        Programma.Su(Sub()
                         n_intervento = -4
                         p_foglio_dis_6(360, 560, 0, 110, Color.White, True)
                         p_cerchio_sett_2(270, 160, 110, 4, 0)
                         sotto_es = 1
                         attiva.att_cerchi_sett({270}, {160}, 110, 4, 1, 0, True)
                         Dim clic = Sub(x As Integer, y As Integer)
                                        ' Clicks are given in the units of the exercise, then
                                        ' offset by Forma.p's corner and multiplied by rs and rsh,
                                        ' the same way the prep_ modules place their controls.
                                        ExerciseSession.memorizza(, , , , , , , MouseButtons.Left, "p", , , "f", , "mousedown", Forma.p.Left + x * rs, Forma.p.Top + y * rsh)
                                        attiva.att_cerchi_sett(0, 0, 0, 0, 0, 0, 0)
                                    End Sub
                         Dim conferma = Sub()
                                            ExerciseSession.memorizza(, , , , , , , , , , , "ok")
                                            attiva.att_cerchi_sett(0, 0, 0, 0, 0, 0, 0)
                                        End Sub
                         ' top right, then bottom left: two sectors where one is asked
                         clic(320, 110)
                         clic(220, 210)
                         ' Two sectors coloured where one is asked: refused; clicking the
                         ' bottom-left one again clears it, and the next confirm is taken.
                         conferma()
                         Respinta()
                         clic(220, 210)
                         conferma()
                         Assert.Equal(3, sotto_es)
                         ' The point 40 right of and 40 above the centre (270, 160) lies in the
                         ' top-right sector, which must still be orange.
                         Assert.Equal(Color.Orange.ToArgb(), CType(Forma.p.Image, Bitmap).GetPixel((270 + 40) * rs, (160 - 40) * rsh).ToArgb())
                     End Sub)
    End Sub

    <Fact>
    Public Sub ACardBelongsToEachSetWhoseEllipseHoldsItsCentre()
        Programma.Su(Sub()
                         n_intervento = -4
                         ' scarica_es resets n_l1, so the four cards fill l1_t(1) to l1_t(4).
                         scarica_es()
                         p_2elliss(10, 190, 100, 100, 260, 260, 360, 360, Color.Red, Color.DeepSkyBlue, 4)
                         ' Cards are 44 wide and 30 high, so card 2 placed at x = 258, y = 215 has
                         ' its centre at (280, 230).
                         p_l1_11({30}, {44}, {"1", "2", "3", "4"}, {0}, {0}, {New Font("arial", 18 * rsh)}, {2}, {0}, {Color.Black}, {Color.Transparent})
                         sotto_es = 1
                         ' Set A holds cards 1 and 2, set B holds cards 2 and 3.
                         attiva.att_spost_cart_ins1_ins2_ok({1, 2}, {2, 3}, True)
                         ' 1 only in A, 2 in both, 3 only in B, 4 outside
                         For Each carta In {(1, 60), (2, 258), (3, 460), (4, 600)}
                             l1_t(carta.Item1).Location = New Point(carta.Item2 * rs, 215 * rsh)
                         Next
                         ExerciseSession.memorizza(, , , , , , , , , , , "ok")
                         attiva.att_spost_cart_ins1_ins2_ok(0, 0, 0)
                         Assert.Equal(3, sotto_es)
                         ' memorizza still holds the "ok" event, so calling the checker again
                         ' checks the cards once more, now with card 2 moved into A only, and the
                         ' test expects a refusal.
                         sotto_es = 2
                         l1_t(2).Left = 60 * rs
                         attiva.att_spost_cart_ins1_ins2_ok(0, 0, 0)
                         Respinta()
                     End Sub)
    End Sub

    <Fact>
    Public Sub ABarIsRightWithinFourTenthsOfAUnit()
        Programma.Su(Sub()
                         n_intervento = -4
                         scarica_es()
                         prep_cons.p_cons1("")
                         p_graf(90, {0.5, 0.5}, 50, 50, 400, {Color.Red, Color.Cyan}, {"Ortles", "Etna"}, 10, 28, 0, 12, 12, 500)
                         sotto_es = 1
                         ' The value asked for is 3269 / 500 = 6.538.
                         attiva.att_graf_ok(50, 400, 2, 2, 10, 3269 / 500, 28, False, 90)
                         For Each valore In {3269 / 500 + 0.5, 3269 / 500 + 0.3}
                             ' The y of a value reverses the chart's scale: up from base_g by
                             ' valore * unita_g, less cima_g, times rsh, plus the top of Forma.p.
                             ExerciseSession.memorizza(, , , , , , , MouseButtons.Left, "p", , , "f", , "mousedown", 0, Forma.p.Top + (prep_fig.base_g - valore * prep_fig.unita_g - prep_fig.cima_g) * rsh)
                             attiva.att_graf_ok(0, 0, 0, 0, 0, 0, 0, 0, 0)
                             ExerciseSession.memorizza(, , , , , , , , , , , "ok")
                             attiva.att_graf_ok(0, 0, 0, 0, 0, 0, 0, 0, 0)
                             ' 6.538 + 0.5 = 7.038 is off by more than four tenths and refused;
                             ' 6.538 + 0.3 = 6.838 is close enough and accepted.
                             If valore > 7 Then Respinta()
                         Next
                         Assert.Equal(3, sotto_es)
                         Assert.Equal(0.5, prep_fig.valori_g(0))
                     End Sub)
    End Sub

    <Fact>
    Public Sub TheFigureAndTheGridShareTwentyUnitsToTheCentimetre()
        Programma.Su(Sub()
                         ApriLezione(30)
                         Forma.inizio.PerformClick()
                         Dim foglio = CType(Forma.p.Image, Bitmap)
                         ' AC, from (160, 300) to (360, 300): 10 cm; a grid line every 20
                         Assert.Equal(Color.Red.ToArgb(), foglio.GetPixel(260 * rs, 300 * rsh).ToArgb())
                         ' 400 is a multiple of 20, so a grid line passes there and the pixel is
                         ' opaque; 410 falls between lines and has alpha 0.
                         Assert.NotEqual(0, foglio.GetPixel(400 * rs, 310 * rsh).A)
                         Assert.Equal(0, foglio.GetPixel(410 * rs, 310 * rsh).A)
                     End Sub)
    End Sub

    <Fact>
    Public Sub TheDrawnLineIsToldConvexConcaveOrNoPolygon()
        ' Rebuilds punti_linea from flat x, y pairs; a figure is closed by repeating its first
        ' pair at the end.
        Dim linea = Sub(punti() As Integer)
                        prep_fig.punti_linea.Clear()
                        For k = 0 To UBound(punti) Step 2
                            prep_fig.punti_linea.Add(New PointF(punti(k), punti(k + 1)))
                        Next
                    End Sub
        ' a square, clockwise, closed on its first point
        linea({0, 0, 100, 0, 100, 100, 0, 100, 0, 0})
        Assert.True(prep_fig.val_fig_polig(5) And prep_fig.val_fig_polig_conv(5))
        Assert.Equal({90.0, 90.0, 90.0, 90.0}, prep_fig.calc_fig_ang())
        ' an arrowhead, clockwise: a single reflex angle, of 270 degrees
        linea({0, 0, 50, 50, 100, 0, 50, 100, 0, 0})
        Assert.True(prep_fig.val_fig_polig(5))
        Assert.False(prep_fig.val_fig_polig_conv(5))
        ' Arrowhead angles: 270 at (50, 50), about 18.43 at (0, 0) and at (100, 0), about 53.13 at
        ' (50, 100); together they make 360, as in any quadrilateral.
        Assert.Equal(270, CType(prep_fig.calc_fig_ang(), Double()).Max(), 6)
        Assert.Equal(1, CType(prep_fig.calc_fig_ang(), Double()).Count(Function(a) a >= 180))
        Assert.Equal(360, prep_fig.calc_fig_somma_ang(), 6)
        ' an open line and a bow tie are not polygons
        linea({0, 0, 100, 0, 100, 100, 0, 100})
        Assert.False(prep_fig.val_fig_polig(5))
        linea({0, 0, 100, 100, 100, 0, 0, 100, 0, 0})
        ' The sides (0, 0)-(100, 100) and (100, 0)-(0, 100) cross at (50, 50), so the bow tie is
        ' not taken for a polygon.
        Assert.False(prep_fig.val_fig_polig(5))
    End Sub

    <Fact>
    Public Sub AProblemTextIsReadFromItsKeyToItsEndMarker()
        ' The lines between the key line and the end marker, joined with CrLf; the key and marker
        ' lines themselves are left out.
        Assert.Equal("A newsagent buys a pen for €0.3 and sells it for €0.4." & vbCrLf & "What are the revenue, the expense and the profit?", prep_rtbox.testo_problema("probl_87", "f.i.n.e.87"))
        ' An empty result, which is what testo_problema returns when the key line is not in the
        ' file.
        Assert.Equal("", prep_rtbox.testo_problema("probl_99", "f.i.n.e.99"))
    End Sub

    <Fact>
    Public Sub ACardLeftNearItsOwnPlaceGoesBackWithNoError()
        Programma.Su(Sub()
                         ApriLezione(9)
                         Forma.inizio.PerformClick()
                         ' The drag ends 30 pixels left of and 120 below the card's own place; the
                         ' card must return there with no "Wrong" message.
                         Dim casa = l2_t(31).Location
                         Trascina(l2_t(31), casa + New Size(-30, 120))
                         Assert.Equal(casa, l2_t(31).Location)
                         Assert.DoesNotContain("Wrong", Forma.t_spieg.Text)
                     End Sub)
    End Sub

End Class
